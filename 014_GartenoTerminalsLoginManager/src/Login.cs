/*
 * Logs into a device over a serial wrapper: LoginToDevice writes '^', waits for a 'v' or 'V'
 * reply, then hands the port to an IMode to finish entering its mode. BeginLogin and
 * BeginLoginWithoutReset run the synchronous methods on a thread-pool thread, store any exception
 * on the async state and then invoke the callback. Reset and TryReset send the same '^' and wait
 * through TryReadTo, which repeats short timed reads until the value arrives, stopReading is set,
 * or Dispose sets Disposing. Those two flags are what other threads use to end a read that is
 * still waiting.
 */
using System;
using System.IO;
using System.Threading;
using Garteno.Utilities;
using Garteno.Utilities.ByteArrays;
using log4net;

namespace Garteno.Terminals.LoginManager
{
    public class Login : ILogin
    {
        public static readonly int DefaultSerialPortReadTimeout = 500;
        private static readonly int ResetSleepTime = 1000;
        private static readonly int WaitForLogonInviteTime = 2000;
        private static readonly int WaitForResetTime = 10000;
        /// <summary>
        /// Volatile because TryReset sets it on the caller's thread while a pool thread polls it in
        /// TryReadTo; TryReset clears it again so later reads are not cut short.
        /// </summary>
        private volatile bool stopReading;

        public Login(Garteno.Utilities.IO.Serial.ISerialWrapper serialPort, IMode mode)
        {
            Guard.ArgumentNotNull(serialPort, "serialPort");
            Guard.ArgumentNotNull(mode, "mode");

            SerialPort = serialPort;
            Mode = mode;
            Log = LogManager.GetLogger(typeof(Login));
            SerialPortReadTimeout = DefaultSerialPortReadTimeout;
            Disposing = false;
        }

        private ILog Log { get; set; }

        /// <summary>
        /// Length of a single ReadTo attempt inside TryReadTo, not the overall wait; 500 ms unless
        /// changed.
        /// </summary>
        public int SerialPortReadTimeout { get; set; }

        /// <summary>
        /// This method trys to read serial port until required value is read or we are disposing of this class!
        /// </summary>
        /// <param name="value">The value we wich to read to.</param>
        /// <returns>True if the value was read.</returns>
        private bool TryReadTo(string value)
        {
            string ignore;
            return TryReadTo(value, out ignore);
        }

        /// <summary>
        /// This method trys to read serial port until required value is read, the read is stopped or we are disposing of this class.
        /// </summary>
        /// <param name="value">The value we wich to read to.</param>
        /// <param name="valueRead">The value we read.</param>
        /// <returns>returns true if the value specified is read or false if we are disposing or the read was stopped!</returns>
        private bool TryReadTo(string value, out string valueRead)
        {
            // The port's own timeout is saved because other code, such as LoginToDevice, sets and
            // relies on it.
            int orginalReadTimeout = SerialPort.ReadTimeout;
            SerialPort.ReadTimeout = SerialPortReadTimeout;
            bool valueRecieved = false;
            valueRead = string.Empty;
            while(!Disposing && !stopReading)
            {
                try
                {
                    valueRead = SerialPort.ReadTo(value);
                    valueRecieved = true;
                }
                catch (TimeoutException)
                {
                    // A timeout only ends one short read; the loop keeps waiting until the value
                    // arrives, the read is stopped or Dispose sets Disposing.
                    continue;
                }
                catch(IOException)
                {
                    // An IOException after Dispose has begun ends the read with false; at any
                    // other time it reaches the caller.
                    if(Disposing)
                    {
                        break;
                    }
                    throw;
                }
                break;
            }
            // Dispose sets Disposing before it disposes the port, so the timeout is not written
            // back once disposal has begun.
            if(!Disposing)
            {
                SerialPort.ReadTimeout = orginalReadTimeout;
            }
            return valueRecieved;
        }

        /// <summary>
        /// Blocks with no overall limit until 'v' arrives or the object is disposed; the 1000 ms
        /// pause happens only after a 'v'.
        /// </summary>
        public void Reset()
        {
            Log.Debug("Resetting");
            SerialPort.Write("^");
            if(TryReadTo("v"))
            {
                Thread.Sleep(ResetSleepTime);
            }
        }

        /// <summary>
        /// Returns false if no 'v' arrives within timeout ms. The queued read is stopped and has
        /// finished before a false return.
        /// </summary>
        public bool TryReset(int timeout)
        {
            bool didntTimeOut = false;
            var finishedRead = new ManualResetEvent(false);
            var workerDone = new ManualResetEvent(false);

            SerialPort.Write("^");

            // The read runs on a pool thread so this thread can bound the wait on finishedRead;
            // workerDone is set in finally, so it is signalled even if TryReadTo throws.
            ThreadPool.QueueUserWorkItem(_ =>
            {
                try
                {
                    if(TryReadTo("v"))
                    {
                        finishedRead.Set();
                    }
                }
                finally
                {
                    workerDone.Set();
                }
            });

            if(finishedRead.WaitOne(timeout, false))
            {
                didntTimeOut = true;
                Thread.Sleep(ResetSleepTime);
            }
            else
            {
                // stopReading makes the worker's loop exit after its current short read, so
                // waiting on workerDone adds up to about SerialPortReadTimeout; with timeout 3000
                // and the default 500, false comes back after roughly 3000 to 3500 ms. A 'v' read
                // in that gap is consumed and false is still returned.
                stopReading = true;
                workerDone.WaitOne();
                stopReading = false;
            }

            return didntTimeOut;
        }

        public Garteno.Utilities.IO.Serial.ISerialWrapper SerialPort { get; private set; }

        public IMode Mode { get; private set; }

        /// <summary>
        /// Returns at once; LoginWorker runs LoginToDevice on a pool thread and records any
        /// exception instead of letting it escape that thread.
        /// </summary>
        public IAsyncResult BeginLogin(AsyncCallback callback, object callersState)
        {
            var asyncState = new AsyncState<object, object>(callback, callersState, null);
            ThreadPool.QueueUserWorkItem(LoginWorker, asyncState);
            return asyncState.AsyncResult;
        }

        private void LoginWorker(object state)
        {
            var asyncState = (state as AsyncState<object, object>);
            try
            {
                LoginToDevice();
            }
            catch (Exception exception)
            {
                asyncState.Exception = exception;
            }
            // The callback runs after both success and failure; the async path carries no response
            // bytes, only the exception if there was one.
            asyncState.InvokeCallback();
        }

        /// <summary>
        /// Opens the port, then asks Mode whether it is already active; if so, nothing is sent and
        /// an empty array is returned. Otherwise the result holds every byte read up to the reply,
        /// followed by whatever Mode.ActivateMode returns.
        /// </summary>
        public byte[] LoginToDevice()
        {
            Log.Debug("Logging in to device.");

            SerialPort.Open();

            var response = new System.Collections.Generic.List<byte>();

            if (!Mode.IsModeAreadyActive(SerialPort))
            {

                // Overall limit is 2000 ms at 9600 baud and 10000 ms at other rates; the timer
                // below uses the same value.
                SerialPort.ReadTimeout = SerialPort.BaudRate == 9600 ? WaitForLogonInviteTime : WaitForResetTime;

                // Pending input is discarded first so that a stale 'v' cannot end the loop early.
                int bytesToRead = SerialPort.BytesToRead;

                if (bytesToRead != 0)
                {
                    byte[] bytesRead = new byte[bytesToRead];
                    SerialPort.Read(bytesRead, 0, bytesToRead);
                }

                Log.Debug("\tSend '^'");
                SerialPort.Write("^");

                Log.Debug("\tRead to 'v'");
                var reading = true;
                bool timedOut = false;
                // The one-shot timer sets timedOut after ReadTimeout ms; the flag is checked only
                // between bytes, never during a ReadByte.
                using(var readTimer = new Timer(s => timedOut = true, null, SerialPort.ReadTimeout, Timeout.Infinite))
                {
                    while(reading && !timedOut)
                    {
                        var byteRead = (byte)SerialPort.ReadByte();
                        response.Add(byteRead);

                        // 's' or 'k' ends the loop without activating a mode, and those bytes stay
                        // in the result; for input "xs" the method returns 'x','s'.
                        if(byteRead == 's' || byteRead == 'k')
                        {
                            break;
                        }

                        if(byteRead == 'v' ||
                           byteRead == 'V')
                        {
                            // Stopping the timer keeps a late tick from setting timedOut after the
                            // reply has been seen.
                            readTimer.Change(Timeout.Infinite, Timeout.Infinite);
                            // At 9600 baud only the reply bytes are returned; at other rates the
                            // received 'v' or 'V' is passed on, because UpgradeMode branches on
                            // which of the two it is.
                            if(SerialPort.BaudRate != 9600)
                            {
                                response.AddRange(Mode.ActivateMode(SerialPort, byteRead));
                            }
                            reading = false;
                        }
                    }
                }
                // This throws whenever the timer fired before the loop ended, even if the last
                // byte read was the reply.
                if(timedOut)
                {
                    throw new TimeoutException();
                }
            }
            return response.ToArray();
        }

        /// <summary>
        /// The result must be the one returned by BeginLogin; it is passed to FinishCall.
        /// </summary>
        public void EndLogin(IAsyncResult result)
        {
            var asyncResult = result as AsyncResult;
            asyncResult.FinishCall();
        }

        public IAsyncResult BeginLoginWithoutReset(AsyncCallback callback, object callersState)
        {
            var asyncState = new AsyncState<object, object>(callback, callersState, null);
            ThreadPool.QueueUserWorkItem(LoginWithoutReset, asyncState);
            return asyncState.AsyncResult;
        }

        private void LoginWithoutReset(object state)
        {
            var asyncState = (state as AsyncState<object, object>);
            try
            {
                LoginWithoutReset();
            }
            catch (Exception exception)
            {
                asyncState.Exception = exception;
            }
            asyncState.InvokeCallback();
        }

        /// <summary>
        /// Skips the '^' exchange and acts as if the device had replied 'v'; the port is not opened
        /// here and the mode's bytes are not kept.
        /// </summary>
        public void LoginWithoutReset()
        {
            Log.Debug("Logging in without reset.");

            Mode.ActivateMode(SerialPort, Convert.ToByte('v'));
        }

        public void EndLoginWithoutReset(IAsyncResult result)
        {
            var asyncResult = result as AsyncResult;
            asyncResult.FinishCall();
        }

        /// <summary>
        /// Disposing is set before the port is disposed, so TryReadTo loops on other threads treat
        /// the resulting IOException as an end rather than as an error.
        /// </summary>
        public void Dispose()
        {
            Log.DebugFormat("{0}: Disposing", ToString());

            Disposing = true;
            Dispose(true);

            GC.SuppressFinalize(this);
        }

        protected bool Disposed { get; private set; }

        protected bool Disposing { get; private set; }

        /// <summary>
        /// The Disposed flag makes repeated calls dispose the port only once.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (!Disposed)
            {
                if (disposing && SerialPort != null)
                {
                    SerialPort.Dispose();
                }
                Disposed = true;
            }
        }
    }
}
