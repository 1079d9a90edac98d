/*
 * Declares a disposable packet timer that can be started, stopped and reset, with a timeout period
 * and a TimedOut event.
 */
using System;

namespace Garteno.Protocols.UpgradeApplication.Commander
{
    public interface IPacketTimer : IDisposable
    {
        bool HasStarted { get; }
        void StartTimer();
        void StopTimer();
        void ResetTimer();
        event EventHandler<EventArgs> TimedOut;
        int TimeoutPeriod { get; }
        string ToString();
    }
}
