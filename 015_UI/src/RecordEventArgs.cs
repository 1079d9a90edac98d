using System;

namespace UI
{
    public class RecordEventArgs : EventArgs
    {
        public RecordEventArgs(int number)
        {
            RecordNumber = number;
        }

        /// <summary>
        /// Result stays False unless a handler sets it.
        /// </summary>
        public int RecordNumber { get; set; }

        public bool Result { get; set; }
    }
}
