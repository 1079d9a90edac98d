/*
 * Holds immutable progress data, a task name and a percentage, set only through the constructor,
 * which does not range-check the percentage.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication.Commander.Commands
{
    public class WorkDoneEventArgs : EventArgs
    {
        public WorkDoneEventArgs(string task, int percentageWorkDone)
        {
            Task = task;
            PercentageWorkDone = percentageWorkDone;
        }

        public string Task { get; private set; }
        public int PercentageWorkDone { get; private set; }
    }
}
