/*
 * Waits for a device to answer on a serial port. BeginConnecting subscribes to DataReceived, opens
 * the port and starts a timer that writes '^' every 200 ms. When a received chunk contains 'v',
 * the handler unsubscribes, runs DetectionAction.ActivateMode if one was given, and completes the
 * async result, storing any exception. _portLock serialises the timer's writes with the handler's
 * reads and with Dispose setting _disposing, so no '^' is written once detection or disposal has
 * begun.
 */
using System;
using System.Linq;
using System.Threading;
using Garteno.Utilities;
using Garteno.Utilities.IO.Serial;

namespace Garteno.Terminals.LoginManager
{
    public class RadioDetector : IRadioDetector
    {
        private ISerialWrapper _serialPort;
        private readonly object _portLock = new object();
        private readonly object _eventLock = new object();
        private bool _vRecieved;
        private Timer _timer;
        private bool _disposing;
        /// <summary>
        /// Set by BeginConnecting and read by OnDeviceDetected and EndConnecting; only the state
        /// from the latest BeginConnecting is held.
        /// </summary>
        private AsyncState<object> _asyncState;

        public RadioDetector(ISerialWrapper serialPort)
        {
            Guard.ArgumentNotNull(serialPort, "serialPort");
            _serialPort = serialPort;
        }

        public RadioDetector(ISerialWrapper serialPort, IMode detectionAction)
            : this(serialPort)
        {
            DetectionAction = detectionAction;
        }

        public IAsyncResult BeginConnecting(object callersState, AsyncCallback callback)
        {
            // The state exists before the port opens, so a reply that arrives at once can complete
            // it.
            _asyncState = new AsyncState<object>(callback, callersState);
            StartTryingToConnect();
            return _asyncState.AsyncResult;
        }

        private void OnDeviceDetected()
        {
            try
            {
                if(DetectionAction != null)
                {
                    // The mode runs inside the handler's lock, so the timer cannot write a '^' in
                    // the middle of the mode's exchange.
                    DetectionAction.ActivateMode(_serialPort);
                }
            }
            catch (Exception ex)
            {
                // A failing mode still completes the call; the exception is left on the async
                // state.
                _asyncState.Exception = ex;
            }

            _asyncState.InvokeCallback();
        }

        private void StartTryingToConnect()
        {
            _serialPort.DataReceived += SerialPort_DataReceived;
            _serialPort.Open();
            // Due time 0 sends the first '^' at once; the timer keeps ticking after detection,
            // doing nothing, until Dispose disposes it.
            _timer = new Timer(SendReset, null, 0, 200);
        }
        
        public void EndConnecting(IAsyncResult result)
        {
            // Waits with no limit for the handler to complete the call; the state used is
            // _asyncState, not the result passed in.
            result.AsyncWaitHandle.WaitOne();

            _asyncState.AsyncResult.FinishCall();
        }

        public ISerialWrapper SerialPort
        {
            get { return _serialPort; }
        }

        private IMode DetectionAction { get; set; }

        private void SerialPort_DataReceived(object sender, EventArgs e)
        {
            lock (_portLock)
            {
                // The whole pending chunk is read, and a 'v' anywhere in it counts; a chunk "xxv"
                // triggers detection.
                var numberOfBytesToRead = _serialPort.BytesToRead;
                var response = new byte[numberOfBytesToRead];

                _serialPort.Read(response, 0, numberOfBytesToRead);

                if (response.Contains(Convert.ToByte('v')))
                {
                    _vRecieved = true;
                    // Unsubscribing first keeps this handler from taking bytes the mode's exchange
                    // is waiting to read.
                    _serialPort.DataReceived -= SerialPort_DataReceived;
                    OnDeviceDetected();
                }
            }
        }

        private void SendReset(object state)
        {
            // The outer check skips the lock on ticks after detection; the inner check repeats it
            // because the flags can change while waiting for the lock.
            if (!_vRecieved && !_disposing)
            {
                lock (_portLock)
                {
                    if(!_vRecieved && !_disposing)
                    {
                        _serialPort.Write("^");
                    }
                }
            }
        }

        public void Dispose()
        {
            Dispose(true);
            System.GC.SuppressFinalize(this);
        }

        protected bool Disposed { get; private set; }

        protected virtual void Dispose(bool disposing)
        {
            if (!Disposed)
            {
                if (disposing)
                {
                    // Setting the flag under the lock lets a tick already writing finish before
                    // the port is disposed, and later ticks then write nothing.
                    lock (_portLock) { _disposing = true; }
                    if (_timer != null)
                    {
                        _timer.Dispose();
                    }
                    if (_serialPort != null)
                    {
                        _serialPort.Dispose();
                    }
                }
                Disposed = true;
            }
        }
    }
}
