using Garteno.Utilities;

namespace CommandLineInterface
{
    /// <summary>
    /// Simple EventArgs class that can be used to notify the interface
    /// of a status update message.
    /// </summary>
    public class StatusUpdateEventArgs<T> : EventArgs<T>
    {
        public StatusUpdateEventArgs(T data)
        {
            Data = data;
            // Status messages print only in verbose mode unless a sender sets this flag.
            ForcePrint = false;
        }

        public bool ForcePrint { get; set; }
    }
}
