using System;
using System.Collections.Generic;
using System.Linq;
using log4net;
using System.Text;
using Garteno.Utilities.IO.Serial;
using System.Timers;
using System.Diagnostics;
using System.Configuration;
using System.Threading.Tasks;

namespace Garteno.XPASerial {
    /// <summary>
    /// Drives one serial port: queued and scheduled ASCII commands, binary commands with byte
    /// escaping, and reply matching under a scaled timeout.
    /// </summary>
    public class clsWorker : IDisposable {

        #region private variable declarations

        //Registry Key for Port timeout issues
        private const string mcstrREG_TIMEOUT_FACTOR = "TimeoutFactor";
        /// <summary>
        /// Both keys are read from appSettings in the constructor; a missing key falls back to the
        /// defaults below.
        /// </summary>
        private const string mcstrQUEUE_TIMER_INTERVAL = "QTimerInterval";
        /// <summary>
        /// A command equal to this string gets a shorter read timeout, at most half of
        /// mclngDefTimeOut.
        /// </summary>
        const string RESET_CHAR = "^";

        //default queue timer interval, used unless an app.config key specifies one.
        private const int mclngTimerInterval = 20;
        /// <summary>
        /// Interval of the command timeout timer until a send sets it from mlngTimeOut.
        /// </summary>
        private const int mclngDefTimeOut = 1000;

        private QueueErrorEventHandler mobjQueueErrorEvent;
        private CommandCompleteEventHandler mobjCommandCompleteEvent;
        private BinaryDataEventHandler mobjBinaryDataEvent;

        private Dictionary<string, colCmdQueue> mcolQueues;
        /// <summary>
        /// Cleared when the queue timer is enabled; set again only when a tick finds no queues
        /// left.
        /// </summary>
        private volatile bool mblnReady;
        private List<clsReturn> mcolReturn;
        private Timer _queueTimer;
        private Timer _commandTimeoutTimer;

        private volatile bool mblnTimedOut;
        /// <summary>
        /// Already scaled by mdblTimeoutFactor. Starts at 0, and 0 means no command timer is
        /// started.
        /// </summary>
        private volatile int mlngTimeOut;
        private volatile bool mblnRetFound;
        /// <summary>
        /// True while a send owns the port; queue ticks and scheduled commands skip their work
        /// while it is set.
        /// </summary>
        private volatile bool mblnCritical;
        private Task _task;
        private volatile bool mblnCancelAsyncCmd;
        private double mdblTimeoutFactor;
        /// <summary>
        /// Set when a queued command times out, so the queue tick leaves the queue timer stopped.
        /// </summary>
        private volatile bool mblnQueueHalted;

        IEnumerable<SerialCommand> _asyncCommands;
        /// <summary>
        /// Set when a byte arrives in binary mode or a reply matches in ASCII mode, and cleared by
        /// each timeout tick that finds it set.
        /// </summary>
        volatile bool mblnRadioAlive;

        int mlngQueueTimerInterval;

        enum pendingCmdType { pctAscii, pctBinary };

        object _taskLock = new object();
        int _baudRate = 19200;
        /// <summary>
        /// The constructor opens the port in ASCII mode; ChangeMode reopens it when switching.
        /// </summary>
        bool _isBinaryMode = false;

        /// <summary>
        /// current pending binary mode command
        /// </summary>
        private BinCmd mPendingBinCmd;

        /// <summary>
        /// Indicates whether a command is pending
        /// </summary>
        private pendingCmdType mpctCommandType;

        #endregion private variable declarations


        #region private, struct, BinCmd
        /// <summary>
        /// Binary command stored by PostBinaryCommand and sent by RunScheduledCommand.
        /// </summary>
        private struct BinCmd {
            public byte bytTerminator;
            public byte[] arrCmd;
        };
        #endregion // private, struct, BinCmd

        #region public events

        public delegate void QueueErrorEventHandler(int lngErrCode, string strErrorDesc, string strErrSource);
        public event QueueErrorEventHandler QueueError {
            add {
                QueueErrorEventHandler handler = mobjQueueErrorEvent;
                QueueErrorEventHandler assumed;
                // Retries the swap until no concurrent add or remove changed the delegate between
                // the read and the exchange; the same loop guards every event accessor here.
                do {
                    assumed = handler;
                    QueueErrorEventHandler newHandler = (QueueErrorEventHandler)Delegate.Combine((Delegate)assumed, value);
                    handler = System.Threading.Interlocked.CompareExchange(ref mobjQueueErrorEvent, newHandler, assumed);
                } while (handler != assumed);
            }
            remove {
                QueueErrorEventHandler handler = mobjQueueErrorEvent;
                QueueErrorEventHandler assumed;
                do {
                    assumed = handler;
                    QueueErrorEventHandler newHandler = (QueueErrorEventHandler)Delegate.Remove((Delegate)assumed, value);
                    handler = System.Threading.Interlocked.CompareExchange(ref mobjQueueErrorEvent, newHandler, assumed);
                } while (handler != assumed);
            }
        }

        public delegate void CommandCompleteEventHandler();
        public event CommandCompleteEventHandler CommandComplete {
            add {
                CommandCompleteEventHandler handler = mobjCommandCompleteEvent;
                CommandCompleteEventHandler assumed;
                do {
                    assumed = handler;
                    CommandCompleteEventHandler newHandler = (CommandCompleteEventHandler)Delegate.Combine((Delegate)assumed, value);
                    handler = System.Threading.Interlocked.CompareExchange(ref mobjCommandCompleteEvent, newHandler, assumed);
                } while (handler != assumed);
            }
            remove {
                CommandCompleteEventHandler handler = mobjCommandCompleteEvent;
                CommandCompleteEventHandler assumed;
                do {
                    assumed = handler;
                    CommandCompleteEventHandler newHandler = (CommandCompleteEventHandler)Delegate.Remove((Delegate)assumed, value);
                    handler = System.Threading.Interlocked.CompareExchange(ref mobjCommandCompleteEvent, newHandler, assumed);
                } while (handler != assumed);
            }
        }

        public delegate void BinaryDataEventHandler(byte[] data);
        public event BinaryDataEventHandler BinaryData {
            add {
                BinaryDataEventHandler handler = mobjBinaryDataEvent;
                BinaryDataEventHandler assumed;
                do {
                    assumed = handler;
                    BinaryDataEventHandler newHandler = (BinaryDataEventHandler)Delegate.Combine((Delegate)assumed, value);
                    handler = System.Threading.Interlocked.CompareExchange(ref mobjBinaryDataEvent, newHandler, assumed);
                } while (handler != assumed);
            }
            remove {
                BinaryDataEventHandler handler = mobjBinaryDataEvent;
                BinaryDataEventHandler assumed;
                do {
                    assumed = handler;
                    BinaryDataEventHandler newHandler = (BinaryDataEventHandler)Delegate.Remove((Delegate)assumed, value);
                    handler = System.Threading.Interlocked.CompareExchange(ref mobjBinaryDataEvent, newHandler, assumed);
                } while (handler != assumed);
            }
        }
        #endregion public events

        #region public properties
        bool _enforceTimeout = false;
        public bool EnforceTimeout {
            get { return _enforceTimeout; }
            set { _enforceTimeout = value; }
        }

        #endregion // public properties

        #region public method declarations

        /// <summary>
        /// Starts a queue
        /// </summary>
        /// <remarks>Only one queue of commands can be processed at a time</remarks>
        public void StartQueue(string queueName) {
            // Dictionary.Add throws ArgumentException if a queue with this name already exists.
            // Enabling the timer starts ticks even while the queue is empty.
            DoDisposedCheck();

            //create a new list
            colCmdQueue objQueue = new colCmdQueue();
            //add it to the queue
            lock(mcolQueues) mcolQueues.Add(queueName, objQueue);
            //start the timer
            _queueTimer.Enabled = true;
        }

        public void AddQueueCmd(string queueName, string command, char returnCode) {
            DoDisposedCheck();

            lock(mcolQueues) {
                //make sure the queue exists!
                if(!mcolQueues.ContainsKey(queueName)) StartQueue(queueName);

                // Once EndQueue has closed a queue, adding to it throws until the queue has been
                // removed and is started again.
                if(!mcolQueues[queueName].QueueOpen) throw new InvalidOperationException();

                List<byte[]> possibleCodes = new List<byte[]>();
                // The char is narrowed to one byte, so only its low eight bits are matched: U+20AC
                // becomes 0xAC.
                possibleCodes.Add(new byte[] { (byte) returnCode });
                mcolQueues[queueName].Add(new SerialCommand(command, possibleCodes));
            }
        }

        public void EndQueue(string queueName) {
            DoDisposedCheck();

            // A null or empty name closes every queue. Closed queues are removed only once all
            // queues are empty.
            lock(mcolQueues) {
                if(!string.IsNullOrEmpty(queueName)) {
                    //only close the queue passed
                    if(mcolQueues.ContainsKey(queueName)) mcolQueues[queueName].QueueOpen = false;
                } else {
                    //close ALL the queues
                    foreach(var queue in mcolQueues.Values) queue.QueueOpen = false;
                }
            }
        }

        /// <summary>
        /// gets the next available return
        /// </summary>
        public string Value {
            get {
                DoDisposedCheck();
                // Removes and returns the oldest reply; an empty string when none is stored.
                if(mcolReturn.Count > 0) {
                    clsReturn clsRtn = GetReturn();
                    if(clsRtn != null) {
                        return clsRtn.Value;
                    }
                }
                return string.Empty;
            }
        }

        public bool Ready {
            get {
                DoDisposedCheck();

                return mblnReady;
            }
        }

        public bool Enabled {
            get {
                DoDisposedCheck();

                return _queueTimer.Enabled;
            }
            set {
                DoDisposedCheck();

                try {
                    //after this enabling, the queue will not be ready until it gets turned off
                    if(value) mblnReady = false;

                    _queueTimer.Enabled = value;

                    //turning this off, we might as well cancel any running process
                    if(!value) {
                        // Disabling also stops the command timer and cancels, then blocks until a
                        // running task ends.
                        _commandTimeoutTimer.Enabled = false;
                        mblnCancelAsyncCmd = true;

                        // An exception from the waited task is reported through QueueError, not
                        // thrown to the caller.
                        WaitForTask();
                    }
                } catch(Exception ex) {
                    if(mobjQueueErrorEvent != null) {
                        mobjQueueErrorEvent(0, ex.Message, "clsWorker.Enabled [set]");
                    }
                }
            }
        }

        /// <summary>
        /// gets the number of return values available
        /// </summary>
        public int InBufferCount {
            get {
                DoDisposedCheck();

                return mcolReturn.Count;
            }
        }

        public virtual bool Timedout {
            get {
                DoDisposedCheck();

                return mblnTimedOut;
            }
        }

        public bool QueueReady(string queueName) {
            DoDisposedCheck();

            lock(mcolQueues) {
                if(mcolQueues.ContainsKey(queueName)) {
                    // A queue is ready only when it is empty and closed; an unknown name counts as
                    // ready.
                    return (mcolQueues[queueName].Count == 0 && !mcolQueues[queueName].QueueOpen);
                } else return true;
            }
        }


        public bool FoundReturnCode {
            get {
                DoDisposedCheck();

                return mblnRetFound;
            }
        }

        /// <summary>
        /// set the timeout period for the timeout operation
        /// </summary>
        internal int TimeoutPeriod {
            set {
                DoDisposedCheck();

                // Stored scaled and truncated, and the getter returns the scaled value: 1000 with
                // factor 1.5 reads back 1500, and writing that back gives 2250.
                mlngTimeOut = (int) (value * mdblTimeoutFactor);
            }

            get {
                DoDisposedCheck();

                return mlngTimeOut;
            }
        }

        public int CommandTimeout {
            get {
                DoDisposedCheck();
                return TimeoutPeriod;
            }
            set {
                DoDisposedCheck();
                TimeoutPeriod = value;
            }
        }

        string _commPort;
        public string CommPort {
            get {
                return _commPort;
            }
            private set {
                _commPort = value;
            }
        }

        public int BaudRate
        {
            get
            {
                return _baudRate;
            }
            set
            {
                DoDisposedCheck();
                // OpenPort applies the rate only to a closed port, so the port is closed first;
                // ClosePort also cancels and waits for a running task.
                ClosePort();
                _baudRate = value;
                OpenPort();
            }
        }

        public bool IsBaudRateSupported ( int baudrate ) 
        {
            // Tests by reopening the port at the candidate rate. The previous rate is restored in
            // finally, and an exception there replaces the result.
            int prevRate = BaudRate;
            try {
                this.BaudRate = baudrate;
                return true;
            } catch(ArgumentOutOfRangeException) {
                return false;
            } catch(System.IO.IOException) {
                return false;
            } catch(UnauthorizedAccessException) {
                return false;
            } finally {
                this.BaudRate = prevRate;
            }
        }

        /// <summary>
        /// sends a comma delimited list of queued commands to a radio
        /// </summary>
        /// <param name="commands"></param>
        public void SendCommands(IEnumerable<SerialCommand> commands) {
            DoDisposedCheck();

            // AsyncCommand returns once the task is scheduled; WaitForTask makes this call block
            // until all commands are done.
            AsyncCommand(commands);
            WaitForTask();
        }

        /// <summary>
        /// Processes a sequence of ASCII commands to send to the radio.  
        /// </summary>
        /// <param name="commands">The sequence of ASCII commands to send</param>
        /// <returns>True if all commands were sucessfully processed</returns>
        private bool SendMultipleAsciiCommands(IEnumerable<SerialCommand> commands) {
            DoDisposedCheck();

            foreach(SerialCommand command in commands) {
                // The cancel flag is reset per command. A cancel or timeout stops the loop, and
                // later commands are not sent.
                mblnCancelAsyncCmd = false;
                if(!this.SendAsciiData(command)) {
                    return false;
                }
                if(mblnTimedOut) {
                    return false;
                }
                if(mblnCancelAsyncCmd) {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// CommandCompleteEvent
        /// </summary>
        /// <remarks>CALL ONLY VIA 'SendCommands'</remarks>
        public virtual void AsyncCommand(IEnumerable<SerialCommand> commands) {
            DoDisposedCheck();

            try {
                WaitForTask();
                mpctCommandType = pendingCmdType.pctAscii;
                _asyncCommands = commands;
                // Replies left from earlier commands are discarded before the new run.
                mcolReturn.Clear();

                mblnCancelAsyncCmd = false;
                ScheduleAsync();
            } catch(Exception ex) {
                if(mobjQueueErrorEvent != null) {
                    mobjQueueErrorEvent(0, ex.Message, "clsWorker.AsnycCommand");
                }
            }
        }

        /// <summary>
        /// clears the buffer of returned responses from the radio
        /// </summary>
        public void ClearInBuffer() {
            DoDisposedCheck();

            mcolReturn.Clear();
            // Also asks a running command to stop; a reply read after this is not stored.
            mblnCancelAsyncCmd = true;
        }

        /// <summary>
        /// retrieves the complete contents of the buffer and clears it
        /// </summary>
        public string GetCompleteBuffer() {
            DoDisposedCheck();

            StringBuilder sb = new StringBuilder();

            // Concatenates replies in arrival order.
            mcolReturn.ForEach(x => sb.Append(x.Value));

            mcolReturn.Clear();

            return sb.ToString();
        }


        public void CancelAsyncCmd() {
            DoDisposedCheck();

            mblnCancelAsyncCmd = true;
            WaitForTask();
        }

        #endregion public method declarations

        #region Constructor

        public clsWorker(ISerialWrapper wrapper, string commPort) {
            this.CommPort = commPort;
            this.SerialPort = wrapper;
            // 32 * 1024 - 2 gives 32766 bytes.
            SerialPort.ReadBufferSize = 32 * 1024 - 2; //Largest binary mode response to read

            mcolQueues = new Dictionary<string, colCmdQueue>();

            mcolReturn = new List<clsReturn>();

            mdblTimeoutFactor = 1;

            //read the timeout factor from the config, defaulting to "1" if it is not set.
            string timeOutFactorString = ConfigurationManager.AppSettings[mcstrREG_TIMEOUT_FACTOR] ?? "1";
            // Parsed with the current culture; a non-numeric value throws from the constructor.
            mdblTimeoutFactor = double.Parse(timeOutFactorString);
            
            string strTimerInterval = ConfigurationManager.AppSettings[mcstrQUEUE_TIMER_INTERVAL];
            if(strTimerInterval == null) {
                strTimerInterval = mclngTimerInterval.ToString();
            }
            // Milliseconds; the default of 20 is used only when the key is absent.
            mlngQueueTimerInterval = Int32.Parse(strTimerInterval);

            //Main timer for sending queue commands
            _queueTimer = new Timer();
            _queueTimer.Enabled = false;
            _queueTimer.Interval = mlngQueueTimerInterval;

            //timer used to determine command timeout in continuus mode
            mblnReady = true;

            _commandTimeoutTimer = new Timer();
            _commandTimeoutTimer.Enabled = false;
            // Replaced by mlngTimeOut on each send that has a nonzero timeout.
            _commandTimeoutTimer.Interval = mclngDefTimeOut;
            _commandTimeoutTimer.Elapsed += new ElapsedEventHandler(mobjTimeOut_Elapsed);

            _queueTimer.Elapsed += new ElapsedEventHandler(mobjTimer_Elapsed);

            OpenPort();
        }

        private void mobjTimer_Elapsed(object sender, ElapsedEventArgs e) {
            QueueTimerTick();
        }

        private void mobjTimeOut_Elapsed(object sender, ElapsedEventArgs e) {
            mobjTimeOut_Tick();
        }

        #endregion Constructor

        #region IDisposable Members

        public void Dispose() {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected bool Disposed { get; private set; }

        protected virtual void Dispose(bool disposing) {
            if(!Disposed) {
                if(disposing) {

                    // Timers stop first so no tick touches the port while the task is cancelled
                    // and the port disposed.
                    _queueTimer.Enabled = false;
                    _queueTimer.Stop();
                    _queueTimer.Dispose();

                    _commandTimeoutTimer.Enabled = false;
                    _commandTimeoutTimer.Stop();
                    _commandTimeoutTimer.Dispose();

                    mblnCancelAsyncCmd = true;
                    WaitForTask();

                    if(SerialPort != null) {
                        SerialPort.Dispose();
                        SerialPort = null;
                    }
                }

                // With disposing false only the flag is set.
                Disposed = true;
            }
        }
        #endregion

        #region private method declarations

        static readonly ILog _log = LogManager.GetLogger(typeof(clsWorker));


        /// <summary>
        /// Process a single entry from the queue.  
        /// </summary>
        /// <remarks>called by the TimeTick subroutine.</remarks>
        private void ProcessQueueItem() {
            _log.Info("enter ProcessQueueItem");

            if(!CheckQueueStatus()) {
                // Backs off to ten times the interval, 200 ms with the default of 20 ms.
                _log.Info("exit ProcessQueueItem - NO WORK LEFT [backing off]");
                //just wait a little longer so that we don't use too much cpu
                _queueTimer.Interval = mlngQueueTimerInterval * 10;
                return;
            } else {
                //reset the timer to be ready for next time
                _queueTimer.Interval = mlngQueueTimerInterval;
            }

            KeyValuePair<string, colCmdQueue> queue;
            SerialCommand command;
            lock(mcolQueues) {
                //pick the first queue that has commands
                queue = mcolQueues.First(q => q.Value.Count > 0);
                //get the top command on the queue
                command = queue.Value.First();
            }

            //if it's already hit the radio, get out of here
            if(command.Sent) {
                // A command already marked Sent is dropped without resending; this is where a
                // timed-out or cancelled command leaves its queue.
                lock(mcolQueues) queue.Value.Remove(command);
                return;
            }

            // Clears an earlier cancel so it does not stop this command. The command came from the
            // first queue, in Dictionary enumeration order, that holds any.
            mblnCancelAsyncCmd = false;

            //if we succeded
            if(SendAsciiData(command) && !mblnTimedOut) {
                lock(mcolQueues) if(mcolQueues.Count != 0) {
                    if(queue.Value.Count != 0) queue.Value.Remove(command);
                }
            } else {
                // Only a timeout raises QueueError here.
                if(this.mblnTimedOut) {
                    if(mobjQueueErrorEvent != null) {
                        mobjQueueErrorEvent((int) eError.eQUEUE_ASYN_COMMAND_TIMEOUT,
                                    "Asynchronous queued command has timed out.",
                                    "GartenoCommsLib.clsWorker.ProcessQueueItem");
                    }

                    mblnQueueHalted = true;
                    _queueTimer.Enabled = false;
                }
            }
        }

        private void ChangeMode(bool binary) {
            if(_isBinaryMode == binary) {
                //nothing to do
                return;
            }

            // Switching between ASCII and binary reopens the port. _isBinaryMode changes only
            // after Open succeeds, so a failed reopen is tried again on the next call.
            SerialPort.Close();
            SerialPort.Open();
            _isBinaryMode = binary;
        }

        internal string ReadToOneOf(IEnumerable<IEnumerable<byte>> possibleResponses) {
            bool found = false;
            List<byte> buffer = new List<byte>();

            byte currByte;
            int tmpIndex;

            do {
                // ReadByte throws TimeoutException after ReadTimeout; the read goes on with the
                // bytes gathered so far until the command times out or is cancelled.
                try {
                    currByte = (byte) SerialPort.ReadByte();
                } catch(TimeoutException) {
                    if(mblnTimedOut || mblnCancelAsyncCmd) throw;
                    continue;
                }
                buffer.Add(currByte);

                // Matching is against the tail of everything read, so text before the code stays
                // in the reply.
                foreach(var response in possibleResponses) {
                    //compute start index
                    tmpIndex = buffer.Count() - response.Count();
                    // A code longer than the bytes read so far cannot match yet: a 2-byte code
                    // after 1 byte gives -1.
                    if(tmpIndex < 0) continue;  //we've not found these codes

                    //if the response matches
                    if(buffer.Skip(tmpIndex).SequenceEqual(response)) {
                        found = true;
                    }
                }
            } while(!found && !mblnTimedOut);

            var retString = new StringBuilder();

            foreach(byte b in buffer) {
                // Encoding.ASCII turns bytes above 0x7F into '?'.
                retString.Append(Encoding.ASCII.GetString(new byte[] { b }, 0, 1));
            }

            return retString.ToString();
        }

        /// <summary>
        /// Sends ASCII data
        /// </summary>
        /// <param name="command"></param>
        /// <remarks>Blocks until return code or timeout reached.
        /// CALL ONLY VIA 'SendCommand'
        /// </remarks>
        private bool SendAsciiData(SerialCommand command) {

            // Any switch out of binary mode reopens the port before this send.
            ChangeMode(false);
            // Held until finally so queue ticks and scheduled commands stay off the port during
            // this exchange.
            mblnCritical = true;

            mblnTimedOut = false;
            try {
                mblnTimedOut = false;

                //(999): enables the commandtimeouttimer if not set to zero
                if(mlngTimeOut > 0) {
                    //(mlngTimeOut == 0) means infinite timer wait: 
                    //(999) means commandtimeouttimer will be disabled from now on
                    _commandTimeoutTimer.Interval = mlngTimeOut;
                    _commandTimeoutTimer.Enabled = true;
                }

                // Bytes left from an earlier exchange would otherwise be matched as this command's
                // reply.
                SerialPort.DiscardInBuffer();

                mblnRadioAlive = false;

                // A command already marked Sent is not written again; only its reply is awaited.
                if(!command.Sent) {
                    if(SerialPort.BytesToRead > 0) {
                        SerialPort.DiscardInBuffer();
                    }

                    SerialPort.Write(command.Command);
                }

                command.Sent = true;

                mblnRetFound = false;
                // The loop ends on a match, on the timer setting mblnTimedOut, or on cancellation;
                // with mlngTimeOut at 0 no timer runs.
                do {
                    //for the reset char, don't read for as long as the normal wait
                    if(command.Command != RESET_CHAR) {
                        SerialPort.ReadTimeout = mlngTimeOut;
                    } else {
                        SerialPort.ReadTimeout = Math.Min(mclngDefTimeOut / 2, mlngTimeOut);
                    }

                    //iterate  over each return code, trying to find a match
                    try {
                        // A read timeout here only restarts the wait; the overall limit comes from
                        // the command timer.
                        string strRetValue = ReadToOneOf(command.PossibleReturnCodes);

                        // A reply read after a cancel is not stored, leaving mblnRetFound false.
                        if(mblnCancelAsyncCmd == false) {
                            mblnRadioAlive = true;
                            //the response was found
                            mcolReturn.Add(new clsReturn() { Value = strRetValue });
                            mblnRetFound = true;
                        }
                    } catch(TimeoutException) { }
                } while(!mblnRetFound && !this.mblnTimedOut && !mblnCancelAsyncCmd);

                // Restores blocking reads for later users of the port.
                SerialPort.ReadTimeout = System.IO.Ports.SerialPort.InfiniteTimeout;

                //turn off the timer, since now we have a response
                _commandTimeoutTimer.Enabled = false;

                //clear the rest of the buffer, since there might still be
                //some items in it and there might be
                //waiting incoming transmissions
                SerialPort.DiscardInBuffer();

                // Returns true even after a timeout or cancel; callers check mblnTimedOut and
                // mblnCancelAsyncCmd.
                return true;

            } finally {
                mblnCritical = false;
            }
        }

        private void RunScheduledCommand() {
            try {
                // Another send holds the port. Nothing is sent, but CommandComplete is still
                // raised by finally.
                if(mblnCritical) return;

                switch(mpctCommandType) {
                    case pendingCmdType.pctAscii:
                        mblnCancelAsyncCmd = false;
                        SendMultipleAsciiCommands(_asyncCommands);
                        break;
                    case pendingCmdType.pctBinary:
                        // BinaryData receives null when no byte was kept.
                        byte[] data = SendBinaryDataImpl(mPendingBinCmd.arrCmd, mPendingBinCmd.bytTerminator);
                        if(mobjBinaryDataEvent != null) {
                            mobjBinaryDataEvent(data);
                        }
                        break;
                }
            } catch(Exception ex) {
                _log.Error(ex);

                mblnCritical = false;
                if(mobjQueueErrorEvent != null) {
                    mobjQueueErrorEvent(0, ex.Message, "mobjTimeOut_Tick");
                    // The finally block still raises CommandComplete. Without a QueueError handler
                    // the error is only logged.
                    return;
                }
            } finally {
                if(mobjCommandCompleteEvent != null) mobjCommandCompleteEvent();
            }
        }

        /// <summary>
        /// timeouttimer tick event 
        /// </summary>
        private void mobjTimeOut_Tick() {
            try {
                // && binds tighter than ||, so unless EnforceTimeout is set, the timeout fires
                // only when no bytes wait and none arrived since the last tick. Otherwise the flag
                // is cleared, and each tick with traffic extends the wait by one interval.
                if(this.EnforceTimeout || SerialPort.BytesToRead == 0 && !this.mblnRadioAlive) {
                    _commandTimeoutTimer.Enabled = false;
                    mblnTimedOut = true;
                } else mblnRadioAlive = false;
            } catch(Exception ex) {
                _log.Error(ex);

                if(mobjQueueErrorEvent != null) {
                    mobjQueueErrorEvent(0, ex.Message, "mobjTimeOut_Tick");
                    return;
                }
            }
        }

        /// <summary>
        /// processes the queued commands on a timer basis
        /// </summary>
        private void QueueTimerTick() {
            try {
                // System.Timers.Timer can still raise Elapsed after being disabled, so a late tick
                // is ignored.
                if(_queueTimer.Enabled == false) return;
                if(mblnCritical == true) return;

                // Disabled while the item runs so ticks do not overlap on pool threads.
                _queueTimer.Enabled = false;
                mblnQueueHalted = false;

                //call the mobjTick subroutine
                ProcessQueueItem();

                // No queues remain only after all were closed and drained, which is when Ready
                // turns true.
                if(mcolQueues.Count == 0) {
                    _queueTimer.Enabled = false;

                    mblnReady = true;
                } else if(!mblnQueueHalted) {
                    _queueTimer.Enabled = true;
                }
            } catch(Exception ex) {
                _log.Error(ex);

                if(mobjQueueErrorEvent != null) {
                    mobjQueueErrorEvent(0, ex.Message, "mobjTimeOut_Tick");
                    return;
                }
            }
        }

        /// <summary>
        /// Gets the next available return code returned from the radio command
        /// </summary>
        /// <returns>Next available return code</returns>
        private clsReturn GetReturn() {
            if(mcolReturn.Count == 0) return null;

            clsReturn objRet;
            objRet = mcolReturn.First();
            mcolReturn.Remove(objRet);
            return objRet;
        }

        /// <summary>
        /// Checks whether any queue holds commands; if none does,
        /// removes the queues that have been closed.
        /// </summary>
        private bool CheckQueueStatus() {
            lock(mcolQueues) {
                if(mcolQueues.Count == 0) return false;
                if(mcolQueues.Values.Any(q => q.Count > 0)) {
                    return true;
                } else {
                    // Open empty queues stay, keeping the timer ticking at the back-off interval.
                    var queuesToClose = mcolQueues.Where(queue => !queue.Value.QueueOpen).ToArray();

                    foreach(var queue in queuesToClose) {
                        mcolQueues.Remove(queue.Key);
                    }

                    return false;
                }
            }
        }

        ISerialWrapper SerialPort { get; set; }

        private bool OpenPort() {
            if(!SerialPort.IsOpen) {
                SerialPort.PortName = CommPort;
                SerialPort.BaudRate = BaudRate;
                SerialPort.Open();
            }

            return true;
        }

        private bool ClosePort() {
            if(SerialPort.IsOpen) {
                mblnCancelAsyncCmd = true;
                WaitForTask();

                SerialPort.Close();
                mblnCancelAsyncCmd = false;
            }

            return true;
        }

        /// <summary>
        /// If an async task is still running, wait for it to stop.
        /// </summary>
        /// <remarks>
        /// This prevents one task from writing to the COM port 
        /// in the middle of another.
        /// </remarks>
        private void WaitForTask() {
            // Monitor locks are reentrant, so SendBinaryData can call this while holding
            // _taskLock.
            lock(_taskLock) {
                if(_task != null) {
                    //if this async task errored out,
                    //re-throw the error in this thread
                    try {
                        _task.Wait();
                        if(_task.Exception != null)
                            throw _task.Exception;
                    } finally {
                        _task.Dispose();
                        _task = null;
                    }
                }
            }
        }

        /// <summary>
        /// Blocks and sends any bytes of data and waits for the response 
        /// ending with a given terminating byte. 
        /// </summary>
        /// <returns>Response</returns>
        public byte[] SendBinaryData(byte[] data, byte term) {
            lock(_taskLock) {
                WaitForTask();
                // Runs on a pool thread while this thread blocks with _taskLock held, so other
                // callers of WaitForTask wait until it finishes.
                _task = new Task<byte[]>(() => SendBinaryDataImpl(data, term));
                _task.Start();
                _task.Wait();
                // Result is null when no byte was kept.
                return ((Task<byte[]>) _task).Result;
            }
        }

        /// <summary>
        /// Sends any bytes of data and waits for the response ending with a given 
        /// terminating byte. 
        /// </summary>
        /// <returns>Response</returns>
        private byte[] SendBinaryDataImpl(byte[] data, byte term) {
            DoDisposedCheck();

            ChangeMode(true);

            bool escaped = false;
            byte[] ret = null;
            List<byte> buf = new List<byte>();
            buf.Capacity = 1024;
            // Held until finally, as in SendAsciiData.
            mblnCritical = true;

            //already checked this, but to be safe
            mblnTimedOut = false;
            // A cancel set before this point is cleared.
            mblnCancelAsyncCmd = false;

            try {
                mblnTimedOut = false;

                //(999): enables the commandtimeouttimer if not set to zero
                if(mlngTimeOut > 0) {
                    //(mlngTimeOut == 0) means infinite timer wait: 
                    //(999) means commandtimeouttimer will be disabled from now on
                    _commandTimeoutTimer.Interval = mlngTimeOut;
                    _commandTimeoutTimer.Enabled = true;
                }

                //clear the serial port
                SerialPort.DiscardInBuffer();
                mblnRadioAlive = false;

                //write out the data
                byte[] esc = escape(data);
                // Written escaped; escape holds the byte rules.
                SerialPort.Write(esc, 0, esc.Length);

                mblnRetFound = false;

                //just in case we're on this infinite port
                SerialPort.ReadTimeout = Math.Min(mclngDefTimeOut / 2, mlngTimeOut);
                // Outer loop: after a terminator it keeps reading further frames while bytes are
                // waiting, appending them to the same result. Each ReadByte waits at most 500 ms,
                // or mlngTimeOut if smaller, so the loop sees the timeout flag.
                do {//continue reading bytes until timeout
                    // Inner loop: reads until an unescaped terminator or a timeout.
                    do {//keep reading until the response is complete
                        try {
                            //read individual bytes
                            byte Datum = (byte) SerialPort.ReadByte();
                            mblnRadioAlive = true;
                            // 0x10 is the escape byte; it is dropped unless it follows another
                            // 0x10.
                            switch(Datum) {
                                case 0x10:
                                    //only an escaped escape byte is data
                                    if(escaped) buf.Add(Datum);
                                    break;
                                default:
                                    buf.Add(Datum);
                                    break;
                            }

                            // An escaped byte never ends the frame, even if it equals term.
                            if(!escaped) mblnRetFound = Datum == term;
                            // With term 0x0D, the pair 0x10 0x0D keeps 0x0D as data. The pair 0x10
                            // 0x10 keeps one 0x10 and clears escaping.
                            escaped = (Datum == 0x10) & !escaped;
                        } catch(TimeoutException) {
                        } catch(InvalidOperationException) {
                            //reset char closes the port
                            throw;
                        }
                    } while(mblnRetFound == false && this.mblnTimedOut == false);
                } while(SerialPort.BytesToRead != 0 && !this.mblnTimedOut);
                //turn off the timer, since now we have a response
                if(buf.Count != 0) {
                    // ret stays null when nothing was kept.
                    ret = buf.ToArray();
                }

                _commandTimeoutTimer.Enabled = false;

                //looks like if we read timeout is infinite the mobjIOStream doesn't SetEvent, and 
                //hence mblnRetFound isn't set so no way of detecting whether response received or not!
                //so if we're doing a asynch reset, abort the read blocking!
                if(mblnCancelAsyncCmd) SerialPort.DiscardInBuffer();

            } finally {
                mblnCritical = false;

                // Restores blocking reads even when reading throws.
                SerialPort.ReadTimeout = System.IO.Ports.SerialPort.InfiniteTimeout;
            }

            return ret;
        }

        private byte[] escape(byte[] data) {
            //this is a bit stupid the way we do it, but you can't use any..
            //and we don't know how long we wont be
            int len = data.Length;

            byte[] esc;
            // Empty input is returned as it is; null input throws on data.Length.
            if(len > 0) {
                //create a list that's bigger than what we need, ehh?
                List<byte> escaped = new List<byte>();
                // Only a starting size: 10 bytes reserve 12, and the list grows if more escapes
                // are needed.
                escaped.Capacity = (int) (len * 1.2);

                //iterate over every entry, but keep the terminating character
                //it's bad to find it embedded here!
                foreach(byte b in Enumerable.Take(data, Enumerable.Count(data) - 1)) {
                    // Every byte but the last is copied, with 0x0D, 0x10, 0x3E and 0x5E each
                    // prefixed by 0x10. The last byte is not written, and an unescaped 0x0D ends
                    // the frame. {0x41, 0x10, 0x42} becomes {0x41, 0x10, 0x10, 0x0D}.
                    switch(b) {
                        case 0x0D:
                        case 0x10:
                        case 0x3E:
                        case 0x5E:
                            escaped.Add(0x10);
                            break;
                    }

                    escaped.Add(b);
                }

                escaped.Add(0x0D);

                len = escaped.Count;
                esc = escaped.ToArray();
            } else esc = data;

            return esc;
        }

        /// <summary>
        /// Schedules a binary mode command to be sent
        /// </summary>
        /// <param name="command">Bytes of command to send</param>
        /// <param name="terminator">Terminator byte to signal end of recv</param>
        public void PostBinaryCommand(byte[] command, byte terminator) {
            DoDisposedCheck();
            WaitForTask();

            // These fields are read by RunScheduledCommand on the task thread.
            mpctCommandType = pendingCmdType.pctBinary;
            mPendingBinCmd.arrCmd = command;
            mPendingBinCmd.bytTerminator = terminator;

            mblnCancelAsyncCmd = false;
            ScheduleAsync();
        }

        /// <summary>
        /// Schedules a new task that will handle the command and return event.
        /// </summary>
        private void ScheduleAsync() {
            // Waits for the previous task, so at most one scheduled task is held in _task.
            WaitForTask();

            lock(_taskLock) {
                // StartNew returns immediately; completion is reported through CommandComplete and
                // BinaryData.
                _task = Task.Factory.StartNew(RunScheduledCommand);
            }
        }

        #endregion private method declarations

        /// <summary>
        /// Called first by most public members; SendBinaryData checks inside its task.
        /// </summary>
        private void DoDisposedCheck() {
            if(Disposed) {
                throw new ObjectDisposedException("clsWorker");
            }
        }


    }
}
