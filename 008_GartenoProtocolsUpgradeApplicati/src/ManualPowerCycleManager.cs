/*
 * Coordinates a manual radio reset between the code waiting for it and the code performing it. A
 * single ManualResetEvent is signalled by either ResetComplete or Cancel, each of which first
 * raises its own event. WaitForAction blocks on that signal and reports whether the reset finished
 * rather than being cancelled. Nothing here resets the event, so after the first signal every
 * later WaitForAction returns at once.
 */
using System;
using System.Threading;
using Garteno.Utilities;

namespace Garteno.Protocols.UpgradeApplication
{
    /// <summary>
    /// Allows custom user connection logic during the reset phase of the upgradeApplication/SelfProgrammingProcedure.
    /// 
    /// This is most useful when the user is manually resetting the radio and doesn't want to time out the whole
    /// operation before they are finished manually resetting the radio
    /// </summary>
    public class ManualPowerCycleManager : IDisposable
    {
        private EventHandler<EventArgs> _radioResetOccured;
        private EventHandler<EventArgs> _radioResetCancelled;
        /// <summary>
        /// Created unsignalled; set by ResetComplete, Cancel and Dispose.
        /// </summary>
        private ManualResetEvent _actionOccured;
        /// <summary>
        /// Read by WaitForAction after the wait, so a signal that came from Cancel counts as
        /// failure.
        /// </summary>
        private bool _wasCancelled;

        /// <summary>
        /// Defaults to waiting for the login prompt.
        /// </summary>
        public ManualPowerCycleManager()
            : this(ManualPowerCycleType.WaitForLoginPrompt)
        {
        }

        object _eventLock = new object();

        public ManualPowerCycleManager(ManualPowerCycleType powerCycleType)
        {
            PowerCycleType = powerCycleType;
            _actionOccured = new ManualResetEvent(false);
        }

        public event EventHandler<EventArgs> RadioResetOccured
        {
            add
            {
                lock (_eventLock)
                {
                    _radioResetOccured += value;
                }
            }
            remove
            {
                lock (_eventLock)
                {
                    _radioResetOccured -= value;
                }
            }
        }

        public event EventHandler<EventArgs> RadioResetCancelled
        {
            add
            {
                lock (_eventLock)
                {
                    _radioResetCancelled += value;
                }
            }
            remove
            {
                lock (_eventLock)
                {
                    _radioResetCancelled -= value;
                }
            }
        }

        /// <summary>
        /// Raises RadioResetCancelled before setting the flag and the event. Subscribers therefore
        /// learn of the cancel before a waiter wakes, and the flag is already true when the waiter
        /// does wake.
        /// </summary>
        public void Cancel()
        {
            EventFiringProxy.Fire(_radioResetCancelled, this, EventArgs.Empty);
            _wasCancelled = true;
            _actionOccured.Set();
        }

        public void ResetComplete()
        {
            EventFiringProxy.Fire(_radioResetOccured, this, EventArgs.Empty);
            _actionOccured.Set();
        }

        /// <summary>
        /// Returns false on a timeout or after any Cancel. For example, a Cancel followed by
        /// ResetComplete still returns false, because the flag stays set.
        /// </summary>
        public bool WaitForAction(int timeout)
        {
            return _actionOccured.WaitOne(timeout, false) && !_wasCancelled;
        }

        public ManualPowerCycleType PowerCycleType { get; private set; }

        #region IDisposable Members

        bool Disposed { get; set; }

        protected virtual void Dispose(bool disposing)
        {
            if (!Disposed)
            {
                if (disposing)
                {
                    if (_actionOccured != null)
                    {
                        // Set before Close so that a thread blocked in WaitForAction is released
                        // rather than left waiting on a closed handle.
                        _actionOccured.Set();
                        _actionOccured.Close();
                    }
                }
                Disposed = true;
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        #endregion
    }


}
