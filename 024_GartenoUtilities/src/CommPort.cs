/*
 * Pairs a port name with an availability flag that can change after construction, and derives
 * display text from both.
 */
using System;
using Garteno.Utilities.Properties;

namespace Garteno.Utilities
{
    /// <summary>
    /// A representation of a comm port.
    /// </summary>
    public class CommPort
    {
        public CommPort(string portName, bool available)
        {
            PortName = portName;
            IsAvailable = available;
        }

        public string PortName
        {
            get;
            private set;
        }

        public string DisplayName
        {
            get
            {
                // Recomputed on each read, so flipping IsAvailable later changes the text;
                // available ports show the bare name.
                return PortName + (IsAvailable ? String.Empty : Resources.Unavailable);
            }
        }

        public bool IsAvailable
        {
            get;
            set;
        }
    }
}
