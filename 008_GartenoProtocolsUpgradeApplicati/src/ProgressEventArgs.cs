using System;

namespace Garteno.Protocols.UpgradeApplication
{
    /// <summary>
    /// Progress and an optional firmware id, reported to the upgrade tool.
    /// </summary>
    public class ProgressEventArgs : EventArgs
    {
        public ProgressEventArgs(string task, float progress)
        {
            Task = task;
            Progress = progress;
            // Set to an empty string rather than null, so handlers can use FirmwareId without a
            // null check.
            FirmwareId = "";
        }

        public ProgressEventArgs(string task, float progress, string firmwareId)
        {
            Task = task;
            Progress = progress;
            FirmwareId = firmwareId;
        }

        public string Task { get; private set; }
        public string FirmwareId { get; private set; }
        public float Progress { get; private set; }

        //Note this is a float as you can't create a generics constraint for int's and there isn't a float equivalent
    }
}
