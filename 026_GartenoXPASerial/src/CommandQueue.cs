/*
 * A named list of pending serial commands, with a flag saying whether more may be appended; new
 * queues start open.
 */
using System.Collections.Generic;

namespace Garteno.XPASerial
{
    internal class CommandQueue : List<SerialCommand>
    {
        public CommandQueue()
        {
            this.QueueOpen = true;           
        }

        bool m_QueueOpen;
        public bool QueueOpen
        {
            get { return m_QueueOpen; }
            set { m_QueueOpen = value; }
        }

    }
}
