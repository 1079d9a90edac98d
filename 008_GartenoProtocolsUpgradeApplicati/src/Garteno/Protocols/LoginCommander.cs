/*
 * Drives a serial-connected radio through login, reset and reset-wait steps for the upgrade
 * application. Most operations open the serial wrapper, report its baud rate through
 * BaudRateChanged, ask the login factory for a mode-specific login object, and close the port when
 * done. The asynchronous reset wait is the exception: it leaves the port open until EndWaitOnReset
 * closes it. LoginInUpgradeMode probes two baud rates and classifies the device's reply, either
 * raising UpgradeApplicationRequired or throwing the stunned or killed exceptions. The Cancelling
 * and Disposing flags are shared with the worker thread started by BeginWaitOnReset, whose long
 * reset wait checks them between short reads.
 */
using System;
using System.Linq;
using System.Text;
using System.Threading;
using Garteno.Protocols.UpgradeApplication;
using Garteno.Protocols.UpgradeApplication.Commander;
using Garteno.Terminals.LoginManager;
using Garteno.Utilities;
using Garteno.Utilities.IO.Serial;

namespace Garteno.Protocols
{
    public class LoginCommander : IDisposableLoginCommander
    {
        /// <summary>
        /// Byte values searched for anywhere in the login response; only their presence decides the
        /// outcome, not their position.
        /// </summary>
        private const byte NOBOOTLOADER_LOGIN_PROMPT = 86;
        private const byte STUNNED_LOGIN_PROMPT = 115;
        private const byte KILLED_LOGIN_PROMPT = 107;

        /// <summary>
        /// Backing delegates for the two events, changed only under _eventLock; the firing code
        /// reads the current value without taking the lock.
        /// </summary>
        private EventHandler<EventArgs<string>> _upgradeApplicationRequired;
        private EventHandler<EventArgs<int>> _baudRateChanged;
        /// <summary>
        /// Set only by LoginInUpgradeMode, and only to true, when a login answered at 9600 baud.
        /// </summary>
        private bool _connectedToTP8100;

        /// <summary>
        /// Both dependencies are required. From here on the serial wrapper belongs to this object,
        /// which closes and disposes it in Dispose.
        /// </summary>
        public LoginCommander(ILoginFactory loginFactory, ISerialWrapper serialWrapper)
        {
            Guard.ArgumentNotNull(serialWrapper, "serialWrapper");
            Guard.ArgumentNotNull(loginFactory, "loginFactory");
            LoginFactory = loginFactory;
            SerialWrapper = serialWrapper;
        }

        /// <summary>
        /// The connected device is reporting that it does not support the upgradeApplication nor does it 
        /// have an active firmware image capable of recieving the procedure.
        /// </summary>
        public event EventHandler<EventArgs<string>> UpgradeApplicationRequired
        {
            add
            {
                // Subscribing or unsubscribing after disposal throws ObjectDisposedException.
                DoDisposeCheck();
                lock (_eventLock)
                {
                    _upgradeApplicationRequired += value;
                }
            }
            remove
            {
                DoDisposeCheck();
                lock (_eventLock)
                {
                    _upgradeApplicationRequired -= value;
                }
            }
        }
        private ISerialWrapper SerialWrapper { get; set; }
        private ILoginFactory LoginFactory { get; set; }

        /// <summary>
        /// Guards both event backing fields so that concurrent add and remove calls do not lose
        /// subscribers.
        /// </summary>
        object _eventLock = new object();

        #region ILoginCommander Members

        /// <summary>
        /// Returns false only when the reset times out. The reset runs at whatever baud rate the
        /// wrapper already holds, and that is the rate reported.
        /// </summary>
        public bool ResetRadio()
        {
            DoDisposeCheck();
            SerialWrapper.Open();
            EventFiringProxy.Fire(_baudRateChanged, this, new EventArgs<int>(SerialWrapper.BaudRate));

            var login = LoginFactory.CreateLogin<UpgradeMode>(SerialWrapper);
            var result = true;
            try
            {
                login.Reset();
            }
            catch (TimeoutException)
            {
                result = false;
            }
            SerialWrapper.Close();
            return result;
        }

        /// <summary>
        /// Tries 19200 baud first and falls back to 9600, treating a TimeoutException as no answer
        /// at that rate. Returns true once any login answers and false when both rates time out.
        /// The finally block always unsubscribes, puts the port back to 19200 and closes it, so
        /// later calls start from 19200.
        /// </summary>
        public bool LoginInUpgradeMode()
        {
            DoDisposeCheck();
            var login = LoginFactory.CreateLogin<UpgradeMode>(SerialWrapper);
            try
            {
                SerialWrapper.Open();
                // Forwards baud changes made inside the login to this object's subscribers. The
                // delegate added is the subscriber list as it stands now, and the finally block
                // removes that same combined delegate.
                login.Mode.BaudRateChanged += _baudRateChanged;
                var result = false;
                foreach (var baudRate in new[] {19200, 9600})
                {
                    // A timeout at one rate is swallowed so the loop moves on to the next rate;
                    // any other exception leaves the method.
                    try
                    {
                        SerialWrapper.BaudRate = baudRate;
                        EventFiringProxy.Fire(_baudRateChanged, this, new EventArgs<int>(SerialWrapper.BaudRate));
                        var responseBytes = login.LoginToDevice();
                        result = true;
                        // A stunned or killed marker ends the method with an exception rather than
                        // a false result; the finally block still restores and closes the port.
                        if (responseBytes.Contains(STUNNED_LOGIN_PROMPT))
                        {
                            throw new UpgradeApplication.Commander.RadioStunnedException();
                        }
                        if (responseBytes.Contains(KILLED_LOGIN_PROMPT))
                        {
                            throw new UpgradeApplication.Commander.RadioKilledException();
                        }
                       
                        // A reply that has this byte but lacks the fixed marker string is decoded
                        // as ASCII and passed to UpgradeApplicationRequired; the login still
                        // counts as successful.
                        if (responseBytes.Contains(NOBOOTLOADER_LOGIN_PROMPT))
                        {
                            string text = Encoding.ASCII.GetString(responseBytes, 0, responseBytes.Length);
                            if (!text.Contains("TMAB1*"))
                            {
                                EventFiringProxy.Fire(_upgradeApplicationRequired, this,
                                                      new EventArgs<string>(text));
                            }
                        }

                        if (SerialWrapper.BaudRate == 9600)
                        {
                            ConnectedToTP8100 = true;
                        }
                        // Stops at the first rate that answered, so 9600 is never tried once 19200
                        // succeeds.
                        break;
                    }
                    catch (TimeoutException)
                    {
                    }
                }
                return result;
            }
            finally
            {
                login.Mode.BaudRateChanged -= _baudRateChanged;
                SerialWrapper.BaudRate = 19200;
                SerialWrapper.Close();
            }
        }

        /// <summary>
        /// Logs in without resetting the device first. Like ResetRadio, it returns false only on a
        /// timeout and uses the wrapper's current baud rate.
        /// </summary>
        public bool LoginInUnprotectedUpgradeMode()
        {
            DoDisposeCheck();
            SerialWrapper.Open();
            EventFiringProxy.Fire(_baudRateChanged, this, new EventArgs<int>(SerialWrapper.BaudRate));

            var login = LoginFactory.CreateLogin<UnprotectedUpgradeMode>(SerialWrapper);
            var result = true;
            try
            {
                login.LoginWithoutReset();
            }
            catch (TimeoutException)
            {
                result = false;
            }
            SerialWrapper.Close();
            return result;
        }

        public void WaitOnReset(PacketTimer timer)
        {
            WaitOnReset(timer, "v");
        }

        /// <summary>
        /// Blocks until the characters of waitOn have arrived in order or the timer's period runs
        /// out, and closes the port on normal completion. A period up to 1000 ms uses a single
        /// ReadTo with the whole period as its read timeout. A longer period polls in 300 ms reads,
        /// so a cancel or dispose can end the wait early.
        /// </summary>
        public void WaitOnReset(PacketTimer timer, String waitOn)
        {
            DoDisposeCheck();
            this.SerialWrapper.Open();
            EventFiringProxy.Fire(_baudRateChanged, this, new EventArgs<int>(SerialWrapper.BaudRate));

            // Saved so the finally block can restore the caller's read timeout whichever branch
            // runs.
            var originalReadTimeout = SerialWrapper.ReadTimeout;
            var timeoutPeriod = timer.TimeoutPeriod;
            SerialWrapper.ReadTimeout = timeoutPeriod;
            
            try
            {
                if (timeoutPeriod > 1000)
                {
                    var totalTimeOutCounter = 0;
                    SerialWrapper.ReadTimeout = 300;
                    var TerribleIndexSoIWantToKillMyself = 0;
                    // Matches waitOn as a subsequence: a byte that does not match is skipped
                    // without resetting the match index. For waitOn "ab", the stream x a q b
                    // completes the wait.
                    while(TerribleIndexSoIWantToKillMyself < waitOn.Length)
                    {
                        try
                        {
                            var currentByte = SerialWrapper.ReadByte();
                            if (currentByte == waitOn[TerribleIndexSoIWantToKillMyself])
                            {
                                TerribleIndexSoIWantToKillMyself += 1;
                            }
                            //else eat more bytes

                        }
                        catch (TimeoutException)
                        {
                            // A cancel or dispose returns quietly, without an exception, at the
                            // next 300 ms timeout.
                            if (this.Disposing || this.Cancelling)
                            {
                                return;
                            }
                            // Counts only the time spent in timeouts, not the time spent receiving
                            // bytes. With a 5000 ms period, the 17th timeout brings the counter to
                            // 5100 and the TimeoutException is rethrown.
                            totalTimeOutCounter += 300;
                            if (totalTimeOutCounter > timeoutPeriod)
                            {
                                throw;
                            }
                        }
                    }
                }
                else
                {                  
                    // This short-period branch makes no cancel or dispose check.
                    SerialWrapper.ReadTo(waitOn);                
                }
            }
            finally
            {
                SerialWrapper.ReadTimeout = originalReadTimeout;
            }

         
            this.SerialWrapper.Close();
        }

        /// <summary>
        /// Runs the reset wait on a thread-pool thread and returns at once; the port stays open
        /// until EndWaitOnReset closes it. With a power-cycle manager, its PowerCycleType picks the
        /// string to wait for and ResetComplete is called afterwards. Without one, the default wait
        /// is used.
        /// </summary>
        public IAsyncResult BeginWaitOnReset(PacketTimer timer, ManualPowerCycleManager powerCycleManager)
        {
            DoDisposeCheck();
            this.SerialWrapper.Open();
            EventFiringProxy.Fire(_baudRateChanged, this, new EventArgs<int>(SerialWrapper.BaudRate));

            // The timer travels as the result's state.
            var result = new AsyncResult(new AsyncState<int>(null, timer));

            //We don't use EventFiringProxy for this event because we are unsubscribing from the event later in this
            //anonymous delegate and unsubscribing from EventFiringProxy wouldn't work out.

            ThreadPool.QueueUserWorkItem(o =>
            {
                try
                {
                    // Cleared here so that a cancel left over from an earlier wait does not end
                    // this one immediately.
                    Cancelling = false;
                    if (powerCycleManager != null)
                    {
                        // Lets the manager's Cancel set Cancelling, which the polling loop in
                        // WaitOnReset checks.
                        powerCycleManager.RadioResetCancelled += PowerCycleManager_RadioResetCancelled;
                        switch (powerCycleManager.PowerCycleType)
                        {
                            case ManualPowerCycleType.WaitForLoginPrompt: WaitOnReset(timer); break;
                            case ManualPowerCycleType.WaitForUpgradeMode:
                                WaitOnReset(timer, "¯¯");
                                break;
                            case ManualPowerCycleType.WaitForBigV:
                                WaitOnReset(timer, "V");
                                break;                           
                        }
                        // Reached only when the wait returns without throwing, which includes the
                        // quiet return after a cancel.
                        powerCycleManager.RadioResetCancelled -= PowerCycleManager_RadioResetCancelled;
                        powerCycleManager.ResetComplete();
                    }
                    else
                    {
                        WaitOnReset(timer);
                    }
                }
                catch (Exception ex)
                {
                    // Any failure, including a TimeoutException, is stored on the result instead
                    // of escaping the pool thread. Completed runs in every case, so a waiter is
                    // released.
                    result.Exception = ex;
                }
                finally
                {
                    result.Completed();
                }
            });

            return result;
        }

        /// <summary>
        /// Cleared when each BeginWaitOnReset worker starts, so a cancel only ends the wait that was
        /// running when it arrived.
        /// </summary>
        private bool Cancelling { get; set; }

        //We want to differentiate between the cancel command when we are in an AutoReset Cycle
        //and during a manual power cycle
        private void PowerCycleManager_RadioResetCancelled(object sender, EventArgs e)
        {
            Cancelling = true;
        }

        /// <summary>
        /// Finishes the asynchronous wait and closes the port even if FinishCall throws. Only
        /// results implementing IGartenoAsyncResult are accepted; anything else raises
        /// ArgumentException.
        /// </summary>
        public void EndWaitOnReset(IAsyncResult result)
        {
            DoDisposeCheck();
            var gartenoResult = result as IGartenoAsyncResult;
            if (gartenoResult != null)
            {
                try
                {
                    gartenoResult.FinishCall();
                }
                finally
                {
                    this.SerialWrapper.Close();
                }
            }
            else
            {
                throw new ArgumentException("Expected 'result' to be of type AsyncResult");
            }
        }

        public void EndLoginAttempt()
        {
            DoDisposeCheck();
            throw new NotImplementedException();
        }

        public event EventHandler<EventArgs<int>> BaudRateChanged
        {
            add
            {
                DoDisposeCheck();
                lock (_eventLock)
                {
                    _baudRateChanged += value;
                }
            }
            remove
            {
                DoDisposeCheck();
                lock (_eventLock)
                {
                    _baudRateChanged -= value;
                }
            }
        }

        /// <summary>
        /// If true, the login we performed is for a TP8100
        /// </summary>
        public bool ConnectedToTP8100
        {
            get
            {
                DoDisposeCheck();
                return _connectedToTP8100;
            }
            private set
            {
                DoDisposeCheck();
                _connectedToTP8100 = value;
            }
        }

        #endregion

        #region IDisposable Members

        /// <summary>
        /// Called at the top of almost every member so that use after Dispose fails with
        /// ObjectDisposedException.
        /// </summary>
        private void DoDisposeCheck()
        {
            if (Disposed)
            {
                throw new ObjectDisposedException(ToString());
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected bool Disposed { get; private set; }
        private bool Disposing { get; set; }

        /// <summary>
        /// Runs its body once. Disposing is raised first, so a worker polling in WaitOnReset
        /// returns at its next timeout instead of throwing. Then the serial wrapper is closed and
        /// disposed and both references are dropped.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!Disposed)
            {
                if (disposing)
                {
                    Disposing = true;
                    //Release managed resources
                    if (SerialWrapper != null)
                    {
                        SerialWrapper.Close();
                        SerialWrapper.Dispose();
                    }
                }
                //Release unmanaged resources
                LoginFactory = null;
                SerialWrapper = null;
                Disposed = true;
            }
        }

        #endregion
    }
}
