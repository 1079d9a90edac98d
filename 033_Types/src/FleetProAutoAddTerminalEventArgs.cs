/*
 * Carries a choice about automatically adding a radio and whether to ask again; AskAgain starts
 * from the value passed in.
 */
using System;

namespace Types
{
    public class FleetProAutoAddTerminalEventArgs : EventArgs
    {
        public FleetProAutoAddTerminalEventArgs(bool initialAskAgain)
        {
            AskAgain = initialAskAgain;
        }
        public bool AutoAddRadio { get; set; }
        public bool AskAgain { get; set; }
    }
}
