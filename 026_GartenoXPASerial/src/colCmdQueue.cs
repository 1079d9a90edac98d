/*
 * Command list that starts open; the worker removes queues that are both closed and empty.
 */
using System.Collections.Generic;


namespace Garteno.XPASerial
{
	class colCmdQueue : System.Collections.Generic.List<SerialCommand>
	{
        public colCmdQueue()
        {
            QueueOpen = true;
        }

        public bool QueueOpen { get; set; }
	}
}
