/*
 * Carries a task label and a whole-number percentage for progress events during file loading.
 */
using System;

namespace Garteno.FirmwareImageParser
{
    public class LoadFileProgressEventArgs : EventArgs
    {
        public LoadFileProgressEventArgs(string task, int percentageWorkDone)
        {
            Task = task;
            PercentageWorkDone = percentageWorkDone;
        }

        public string Task { get; private set; }
        public int PercentageWorkDone { get; private set; }
    }
}
