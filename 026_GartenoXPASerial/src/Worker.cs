/*
 * Drives a serial device through an ISerialWrapper along two paths that share the port, the
 * timeout state and the response buffer. Named command queues are drained one command per tick of
 * a System.Timers timer, through QueueTimerTick, ProcessQueueItem and SendAsciiData. AsyncCommand,
 * PostBinaryCommand and SendBinaryData instead run work on a single tracked Task, which
 * WaitForTask must clear before another is started. ASCII sends read until the received tail
 * matches one of the command's return codes and store that text in mcolReturn. Binary sends escape
 * the outgoing bytes and unescape the reply up to a terminator byte. A second timer sets
 * mblnTimedOut and mblnCancelAsyncCmd asks reads to stop; both are polled between read attempts
 * and do not interrupt them, and outcomes reach callers through the QueueError, CommandComplete
 * and BinaryData events.
 */
using System;
using System.Collections.Generic;
using System.IO.Ports;
using System.Linq;
using System.Text;
using System.Threading;
using System.Timers;
using log4net;
using Timer = System.Timers.Timer;
using Garteno.Utilities;
using Garteno.Utilities.IO.Serial;
using System.Threading.Tasks;

namespace Garteno.XPASerial
{
    /// <summary>
    /// The worker executes a queue of commands.
    /// </summary>
    public class Worker : IDisposable
    {
        /// <summary>
        /// A command equal to this string reads with a per-byte timeout capped at 500 ms instead of
        /// the full command timeout.
        /// </summary>
        private const string RESET_CHAR = "^";

        /// <summary>
        /// Occurs when an error occurs with the command queue.
        /// </summary>
        public event EventHandler<EventArgs> QueueError;

        /// <summary>
        /// Occurs when the worker has completed an asynchronous command.
        /// </summary>
        public event EventHandler<EventArgs> CommandComplete;

        /// <summary>
        /// Occurs when the worker has completed an asynchronous command with a binary response
        /// </summary>
        public event EventHandler<EventArgs<byte[]>> BinaryData;

        /// <summary>
        /// Queue timer period in milliseconds; ProcessQueueItem raises it tenfold, to 200 ms, while
        /// no queued command is waiting.
        /// </summary>
        private const int mclngTimerInterval = 20;      //20ms.

        /// <summary>
        /// Starting interval of the command timeout timer; each send replaces it with mlngTimeOut
        /// when that is positive.
        /// </summary>
        private const int mclngDefTimeOut = 1000;

        /// <summary>
        /// Queues by name, guarded by locking this dictionary; a queue leaves it only when every
        /// queue is empty and this one has been closed.
        /// </summary>
        private Dictionary<string, CommandQueue> mcolQueues;

        /// <summary>
        /// Cleared when Enabled is switched on, and set again by QueueTimerTick once no queue
        /// remains.
        /// </summary>
        private volatile bool mblnReady;

        /// <summary>
        /// One string per reply received by SendAsciiData, holding everything read for that command
        /// including its return code; cleared by AsyncCommand, ClearInBuffer and GetCompleteBuffer.
        /// </summary>
        private List<string> mcolReturn;

        private Timer _queueTimer;

        private Timer _commandTimeoutTimer;

        /// <summary>
        /// Set only by the timeout timer and reset at the start of each send; the read loops end
        /// when they see it.
        /// </summary>
        private volatile bool mblnTimedOut;

        /// <summary>
        /// Command timeout in milliseconds, already scaled by mdblTimeoutFactor; at zero or below
        /// the timer is not armed, so an ASCII send waits until its reply arrives or it is
        /// cancelled, and a binary send until its terminator arrives.
        /// </summary>
        private volatile int mlngTimeOut;

        /// <summary>
        /// Set when the expected reply or terminator has arrived, which ends the read loops.
        /// </summary>
        private volatile bool mblnRetFound;

        /// <summary>
        /// True while a send owns the port; queue ticks and scheduled runs that see it return
        /// without sending.
        /// </summary>
        private volatile bool mblnCritical;

        /// <summary>
        /// Only one background task is tracked; a new one is assigned only after WaitForTask has
        /// cleared the old one, and under _taskLock.
        /// </summary>
        private Task _task;

        /// <summary>
        /// Cancel request polled between read attempts, so it takes effect only once the current
        /// read returns or times out; it is reset to false before each new send starts.
        /// </summary>
        private volatile bool mblnCancelAsyncCmd;

        /// <summary>
        /// Multiplier applied when TimeoutPeriod is set; with the value 1 set by the constructor,
        /// setting 1500 stores 1500.
        /// </summary>
        private double mdblTimeoutFactor = 1;

        /// <summary>
        /// Commands for the pending ASCII run, read by RunScheduledCommand on the background task.
        /// </summary>
        private IEnumerable<SerialCommand> _asyncCommands;

        /// <summary>
        /// Command bytes and terminator for the pending binary run queued by PostBinaryCommand.
        /// </summary>
        private struct BinCmd
        {
            public byte bytTerminator;
            public byte[] arrCmd;
        }

        /// <summary>
        /// Marks that data arrived since the last timeout tick; the tick clears it, so unless
        /// EnforceTimeout is set, a timeout needs a whole timer interval with no sign of activity.
        /// </summary>
        private volatile bool mblnRadioAlive;

        private enum pendingCmdType
        {
            pctAscii,
            pctBinary
        }

        private int mlngQueueTimerInterval = mclngTimerInterval;

        private BinCmd mPendingBinCmd;

        /// <summary>
        /// Chooses which branch RunScheduledCommand takes; set just before ScheduleAsync.
        /// </summary>
        private pendingCmdType mpctCommandType;

        /// <summary>
        /// When true, the first timeout tick ends the command even if data is still arriving.
        /// </summary>
        private bool m_EnforceTimeout;

        public bool EnforceTimeout
        {
            get
            {
                return m_EnforceTimeout;
            }

            set
            {
                m_EnforceTimeout = value;
            }
        }

        /// <summary>
        /// Adding a name that already exists makes Dictionary.Add throw; enabling the queue timer
        /// starts draining on its next tick.
        /// </summary>
        public void StartQueue(string queueName)
        {
            DoDisposedCheck();
            CommandQueue newQueue = new CommandQueue();
            lock (mcolQueues)
            {
                mcolQueues.Add(queueName, newQueue);
            }
            _queueTimer.Enabled = true;
        }

        public void AddQueueCmd(string queueName, string command, char returnCode)
        {
            DoDisposedCheck();
            //END queue must come after ADD queue....
            lock (mcolQueues)
            {
                if (!mcolQueues.ContainsKey(queueName))
                {
                    // StartQueue takes the same lock again; Monitor locks are re-entrant on one
                    // thread, so this does not block.
                    StartQueue(queueName);
                }
                // Appending to a queue already closed by EndQueue throws.
                if (!mcolQueues[queueName].QueueOpen)
                {
                    throw new System.InvalidOperationException();
                }
                // The return code is one byte cut from the char, so only its low 8 bits are
                // matched; for example '>' becomes the single byte 62.
                var retCodeList = new List<byte[]>() { new byte[] { (byte)returnCode } };
                mcolQueues[queueName].Add(new SerialCommand(command, retCodeList));
            }
        }

        /// <summary>
        /// A null or empty name closes every queue, and an unknown name is ignored. Closed queues
        /// still drain, and they are dropped only when all queues are empty.
        /// </summary>
        public void EndQueue(string queueName)
        {
            DoDisposedCheck();
            lock (mcolQueues)
            {
                if (!string.IsNullOrEmpty(queueName))
                {
                    if (mcolQueues.ContainsKey(queueName))
                    {
                        mcolQueues[queueName].QueueOpen = false;
                    }
                }
                else
                {
                    foreach (CommandQueue queue in mcolQueues.Values)
                    {
                        queue.QueueOpen = false;        //close all command queues
                    }
                }
            }
        }

        public bool Ready
        {
            get
            {
                DoDisposedCheck();
                return mblnReady;
            }
        }

        public bool Enabled
        {
            get
            {
                DoDisposedCheck();
                return _queueTimer.Enabled;
            }

            set
            {
                DoDisposedCheck();
                // Switching off also disarms the timeout timer, asks any background command to
                // stop and blocks until its task ends. Any exception here, including a faulted
                // task rethrown by WaitForTask, becomes QueueError instead of reaching the caller.
                try
                {
                    if (value == true)
                    {
                        mblnReady = false;          //if we are turning the queue on i.e. executing queued commands then we are not ready
                    }
                    _queueTimer.Enabled = value;
                    if (value == false)             //we must be aborting operation
                    {
                        _commandTimeoutTimer.Enabled = false;
                        mblnCancelAsyncCmd = true;        //cancel any pending asynchronous commands that are executing
                        WaitForTask();
                    }
                }
                //return any errors
                catch (System.Exception)
                {
                    OnQueueError();
                }
            }
        }

        public int InBufferCount
        {
            // Counts stored replies, not bytes.
            get { DoDisposedCheck(); return mcolReturn.Count; }
        }

        public virtual bool Timedout
        {
            get
            {
                DoDisposedCheck();
                return mblnTimedOut;
            }
        }

        public bool QueueReady(string queueName)
        {
            DoDisposedCheck();
            lock (mcolQueues)
            {
                // A queue counts as ready when it is empty and closed; a name missing from the
                // dictionary, whether removed after draining or never created, also counts as
                // ready.
                if (mcolQueues.ContainsKey(queueName))
                    return mcolQueues[queueName].Count == 0 & !(mcolQueues[queueName].QueueOpen);    //queue is ready if it has no commands waiting in it and is not open for appending
                else
                    return true;    //if the queue doesn't exist and has been disposed of, then it is ready
            }
        }

        internal int TimeoutPeriod
        {
            get
            {
                DoDisposedCheck();
                return mlngTimeOut;
            }

            set
            {
                DoDisposedCheck();
                // The value is scaled by mdblTimeoutFactor and truncated to int; later sends use
                // the stored value for both the timer interval and ReadTimeout.
                mlngTimeOut = (int)(value * mdblTimeoutFactor);
            }
        }

        public int CommandTimeout
        {
            get { DoDisposedCheck(); return TimeoutPeriod; }
            set { DoDisposedCheck(); TimeoutPeriod = value; }
        }

        public string CommPort
        {
            get; private set;
        }

        /// <summary>
        /// Default rate applied by the constructor's OpenPort.
        /// </summary>
        int _baudRate = 19200;
        public int BaudRate
        {
            get
            {
                return _baudRate;
            }

            set
            {
                DoDisposedCheck();
                // ClosePort cancels and awaits background work first. OpenPort copies name and
                // rate to the port only while it is closed, so the reopen picks up the new value.
                ClosePort();
                _baudRate = value;
                OpenPort();
            }
        }

        /// <summary>
        /// Probes a rate by actually reopening the port at it, and only the three listed exception
        /// types count as unsupported. The finally block reopens at the saved rate, so an exception
        /// from that restore replaces the result.
        /// </summary>
        public bool IsBaudRateSupported(int baudrate)
        {
            int saveBaudrate = BaudRate;
            try
            {
                BaudRate = baudrate;
                return true;
            }
            catch (ArgumentOutOfRangeException)
            {
                return false;
            }
            catch (System.IO.IOException)
            {
                return false;
            }
            catch (UnauthorizedAccessException)
            {
                return false;
            }
            finally
            {
                BaudRate = saveBaudrate;
            }
        }



        /// <summary>
        /// Sends a collection of commands to the radio. Blocks until all commands are complete or any
        /// commands timeout or are cancelled.
        /// </summary>
        /// <param name="commands"></param>
        public void SendCommands(IEnumerable<SerialCommand> commands)
        {
            // Blocks until the background task ends and leaves the replies in mcolReturn; errors
            // raised while scheduling go to QueueError rather than being thrown.
            DoDisposedCheck();
            AsyncCommand(commands);
            WaitForTask();
        }

        /// <summary>
        /// Stops at the first command that times out or is cancelled. The flag is cleared before
        /// each command, so a cancel counts only while that command is being sent;
        /// RunScheduledCommand does not use the result.
        /// </summary>
        private bool SendMultipleAsciiCommands(IEnumerable<SerialCommand> commands)
        {
            DoDisposedCheck();
            foreach (var command in commands)
            {
                // reset it to false (in the event this the second time through the
                // loop
                mblnCancelAsyncCmd = false;

                if (!SendAsciiData(command))
                {
                    return false;
                }
                if (mblnTimedOut)
                {
                    return false;
                }
                if (mblnCancelAsyncCmd)
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Posts a collection of commands to be sent to the radio
        /// </summary>
        /// <param name="commands"></param>
        public virtual void AsyncCommand(IEnumerable<SerialCommand> commands)
        {
            // Waits for the earlier background task first, then drops earlier replies and
            // schedules a run of these commands; failures become QueueError.
            DoDisposedCheck();
            try
            {
                WaitForTask();
                mpctCommandType = pendingCmdType.pctAscii;
                _asyncCommands = commands;              
                mcolReturn.Clear();
                mblnCancelAsyncCmd = false;
                ScheduleAsync();
            }
            catch (System.Exception)
            {
                OnQueueError();
            }
        }

        public void ClearInBuffer()
        {
            DoDisposedCheck();
            mcolReturn.Clear();
            // Besides emptying the replies, this asks a running command to stop without waiting
            // for it.
            mblnCancelAsyncCmd = true;
        }

        public string GetCompleteBuffer()
        {
            DoDisposedCheck();
            // Replies are joined with no separator and then removed, so each reply is returned
            // once.
            var sb = new StringBuilder();
            mcolReturn.ForEach(x=> sb.Append(x));
            mcolReturn.Clear();

            return sb.ToString();
        }

        public void CancelAsyncCmd()
        {
            DoDisposedCheck();
            // The ASCII read loop sees the flag only after its current read returns or reaches
            // ReadTimeout, and this call blocks until the task ends.
            mblnCancelAsyncCmd = true;
            WaitForTask();
        }

        private object _taskLock = new object();

        /// <summary>
        /// Creates a worker on the given serial wrapper and opens the port.
        /// </summary>
        public Worker(ISerialWrapper wrapper, string commPort)
        {
            // The read buffer size is set before the port is opened at the end. Both timers start
            // disabled; the queue timer is enabled by StartQueue or Enabled.
            CommPort = commPort;
            SerialPort = wrapper;
            SerialPort.ReadBufferSize = 32766;
            mcolQueues = new Dictionary<string, CommandQueue>();
            mcolReturn = new List<string>();
            mdblTimeoutFactor = 1d;
            mlngQueueTimerInterval = mclngTimerInterval;
            _queueTimer = new Timer();
            _queueTimer.Enabled = false;
            _queueTimer.Interval = mlngQueueTimerInterval;
            mblnReady = true;
            _commandTimeoutTimer = new Timer();
            _commandTimeoutTimer.Enabled = false;
            _commandTimeoutTimer.Interval = mclngDefTimeOut;
            // Elapsed handlers run on thread-pool threads, which is why the flags they share with
            // the task and callers are volatile.
            _commandTimeoutTimer.Elapsed += mobjTimeOut_Elapsed;
            _queueTimer.Elapsed += mobjTimer_Elapsed;
            OpenPort();
        }

        void mobjTimer_Elapsed(object sender, ElapsedEventArgs e)
        {
            QueueTimerTick();
        }

        void mobjTimeOut_Elapsed(object sender, ElapsedEventArgs e)
        {
            mobjTimeOut_Tick();
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected bool Disposed { get; private set; }

        protected virtual void Dispose(bool disposing)
        {
            // Timers are stopped, then any background command is cancelled and awaited before the
            // port is disposed; Disposed is set even when disposing is false, and a second call
            // does nothing.
            if (!Disposed)
            {
                if (disposing)
                {
                    // Dispose managed resources.
                    _queueTimer.Enabled = false;
                    _queueTimer.Stop();
                    _queueTimer.Dispose();
                    _commandTimeoutTimer.Enabled = false;
                    _commandTimeoutTimer.Stop();
                    _commandTimeoutTimer.Dispose();
                    mblnCancelAsyncCmd = true;
                    WaitForTask();

                    if (SerialPort != null)
                    {
                        ((IDisposable)SerialPort).Dispose();
                        SerialPort = null;
                    }
                }

                Disposed = true;
            }
        }

        /// <summary>
        /// Sends the next command waiting in the command queues
        /// </summary>
        private void ProcessQueueItem()
        {
            // Sends at most one command per call, taken from the head of the first non-empty queue
            // in dictionary order; with nothing pending it backs off to ten times the base
            // interval.
            _log.Info("enter ProcessQueueItem");
            //make sure we have work to do....
            if (CheckQueueStatus() == false)
            {
                _log.Info("exit ProcessQueueItem - NO WORK LEFT [backing off]");
                _queueTimer.Interval = mlngQueueTimerInterval * 10;
                return;
            }
            else
            {
                _queueTimer.Interval = mlngQueueTimerInterval;
            }

            //get the next command we can send from the first command queue......
            KeyValuePair<string, CommandQueue> queue;
            SerialCommand sc;
            lock (mcolQueues)
            {
                queue = mcolQueues.First(q => q.Value.Count > 0);
                sc = queue.Value.First();
                // A head already marked Sent was written on an earlier tick that did not dequeue
                // it, for example after a timeout, and is dropped here without being sent again.
                if (sc.Sent)
                {
                    queue.Value.Remove(sc);
                    return;
                }
            }
            
            mblnCancelAsyncCmd = false;
            // A command is dequeued only if its send finished without a timeout; a cancelled send
            // still counts as done.
            if (SendAsciiData(sc) && !mblnTimedOut)       //transmit the command and wait for a response
            {
                //command was sent, dequeue command....
                lock (mcolQueues)
                {
                    if (mcolQueues.Count > 0)
                    {
                        //need to check that there are still commands after transmission
                        if (queue.Value.Count > 0)
                        {
                            queue.Value.Remove(sc);
                        }
                    }
                }
                return;
            }

            // After a timeout the command is already gone from the queue or is left with Sent set,
            // and QueueError is raised; QueueTimerTick then re-enables the timer while any queue
            // remains.
            if (mblnTimedOut)
            {
                OnQueueError();
                _queueTimer.Enabled = false;
            }
        }


        /// <summary>
        /// Closes and reopens the port only when switching between ASCII and binary, then records
        /// the new mode; the worker starts in ASCII mode.
        /// </summary>
        private void ChangeMode(bool binary)
        {
            if (_isBinaryMode == binary)
            {
                return;
            }
            SerialPort.Close();
            SerialPort.Open();
            _isBinaryMode = binary;
        }

        /// <summary>
        /// Reads one byte at a time and, after each byte, checks whether the bytes so far end with
        /// any candidate sequence. For example, with candidates '&gt;' and 'OK' followed by CR,
        /// receiving A, B, '&gt;' matches on the third byte and returns "AB&gt;". An empty
        /// candidate matches after the first byte, while an empty candidate list never matches, so
        /// only a timeout or a cancel ends the read.
        /// </summary>
        internal string ReadToOneOf(IEnumerable<IEnumerable<byte>> possibleResponses)
        {
            bool rxed = false;
            var rxedBytes = new List<byte>();
            do
            {
                byte b;
                try
                {
                    b = (byte)SerialPort.ReadByte();
                }
                catch (TimeoutException)
                {
                    // A read timeout ends the read only once the command timer has expired or a
                    // cancel was requested; otherwise the wait continues.
                    if (mblnTimedOut || mblnCancelAsyncCmd) throw;
                    continue;
                }
                rxedBytes.Add(b);
                foreach (var ret in possibleResponses)
                {

                    // A negative value means fewer bytes have arrived than the candidate holds, so
                    // it cannot match yet.
                    int rxLength = rxedBytes.Count() - ret.Count();
                    if (rxLength < 0)
                    {
                        continue;
                    }
                    if (rxedBytes.Skip(rxLength).SequenceEqual(ret))
                    {
                        rxed = true;
                    }
                }
            }
            while (rxed == false & mblnTimedOut == false);

            // The loop can also end after a byte once the timer has expired, so the text returned
            // may lack a return code. Each byte is decoded separately as ASCII, so bytes above 127
            // come out as '?'.
            var sb = new StringBuilder();
            foreach (byte bt in rxedBytes)
            {
                sb.Append(Encoding.ASCII.GetString(new[] { bt }, 0, 1));
            }
            return sb.ToString();
        }

        /// <summary>
        /// Arms the timeout timer, clears stale input, writes the command unless it was already
        /// sent, then reads until a return code, a timeout or a cancel. It returns true on every
        /// path that does not throw, so callers check mblnTimedOut themselves.
        /// </summary>
        private bool SendAsciiData(SerialCommand command)
        {
            ChangeMode(false);
            //called in response to a timer tick
            mblnCritical = true;
            mblnTimedOut = false;
            try
            {
                mblnTimedOut = false;
                if (mlngTimeOut > 0)
                {
                    _commandTimeoutTimer.Interval = mlngTimeOut;
                    _commandTimeoutTimer.Enabled = true;
                }
                SerialPort.DiscardInBuffer();
                mblnRadioAlive = false;
                // A command already sent is not written again; only its reply is awaited.
                if (!command.Sent)
                {
                    if (SerialPort.BytesToRead != 0)
                    {
                        SerialPort.DiscardInBuffer();
                    }
                    SerialPort.Write(command.Command);
                }

                command.Sent = true;
                mblnRetFound = false;
                do
                {
                    // ReadTimeout bounds each single read, and the command timer bounds the whole
                    // exchange.
                    if (command.Command != RESET_CHAR)
                    {
                        SerialPort.ReadTimeout = mlngTimeOut;
                    }
                    else
                    {
                        // With a 2000 ms timeout the reset character reads in 500 ms slices; with
                        // 300 ms it reads in 300 ms slices.
                        SerialPort.ReadTimeout = Math.Min(500, mlngTimeOut);
                    }

                    try
                    {
                        string returnString = ReadToOneOf(command.PossibleReturnCodes);
                        // A reply that completes after a cancel is discarded and does not count as
                        // a sign of life.
                        if (!mblnCancelAsyncCmd)
                        {
                            mblnRadioAlive = true;
                            mcolReturn.Add(returnString);
                            mblnRetFound = true;
                        }
                    }
                    catch (TimeoutException)
                    {
                        // sometimes ReadTo throws and exception when the data is only "slightly slow", so this
                        // allows us to catch it and expect the timeout timer will cause an error if the response
                        // is really late.
                    }
                }
                while (!(mblnRetFound | mblnTimedOut | mblnCancelAsyncCmd));
                SerialPort.ReadTimeout = -1;
                _commandTimeoutTimer.Enabled = false;
                // Input left over after the reply is discarded before returning.
                SerialPort.DiscardInBuffer();
                return true;
            }
            finally
            {
                mblnCritical = false;
            }
        }
        
        /// <summary>
        /// Synchronous execution of scheduled commands
        /// </summary>
        private void RunScheduledCommand()
        {
            // Runs on the background task. It returns at once if a queue send already holds the
            // port. Errors are logged and turned into QueueError. CommandComplete fires in every
            // case, including these two.
            try
            {
                try
                {
                    if (mblnCritical) { return; }
                    switch (mpctCommandType)
                    {
                        case pendingCmdType.pctAscii:
                            mblnCancelAsyncCmd = false;
                            SendMultipleAsciiCommands(_asyncCommands);
                            break;
                        case pendingCmdType.pctBinary:
                            byte[] data = SendBinaryDataImpl(mPendingBinCmd.arrCmd, mPendingBinCmd.bytTerminator);
                            // BinaryData carries null when no byte was stored.
                            EventFiringProxy.Fire(BinaryData, this, new EventArgs<byte[]>(data));
                            break;
                    }
                }
                catch (Exception ex)
                {
                    _log.Error(ex);
                    mblnCritical = false;
                    OnQueueError();
                }
            }
            finally
            {
                EventFiringProxy.Fire(CommandComplete, this, EventArgs.Empty);
            }
        }

        /// <summary>
        /// Runs on each timeout timer interval while the timer is armed. Without EnforceTimeout, a
        /// tick sets mblnTimedOut only when no bytes are waiting and nothing arrived since the
        /// previous tick; otherwise it clears the activity flag and waits for the next tick. For
        /// example, with a 1000 ms timeout and bytes still waiting at 1000 ms, the earliest timeout
        /// is the tick at 2000 ms.
        /// </summary>
        private void mobjTimeOut_Tick()
        {
            //timeout 
            try
            {
                //if no data has been received OR radio has not accepted the command and we are not in the
                //middle of a callback then,...
                if (EnforceTimeout || (SerialPort.BytesToRead == 0 && !mblnRadioAlive))
                {
                    _commandTimeoutTimer.Enabled = false;
                    mblnTimedOut = true;
                } else
                {
                    mblnRadioAlive = false;
                }
                
            }
            //return any errors
            catch (Exception ex)
            {
                _log.Error(ex);
                OnQueueError();
            }
        }

        private void QueueTimerTick()
        {
            // if the timer is not enabled then don't execute and keep on the other queue items, i.e.
            //return if the mobjTimer is not enabled because: we have timed out, an exception was raised or the caller wishes to empty the queue
            try
            {
                // Elapsed can be raised after the timer was disabled or while an earlier tick is
                // still running, so these checks come first. The timer is then switched off during
                // the send so that ticks do not stack up.
                if (!_queueTimer.Enabled)
                {
                    return;
                }
                if (mblnCritical)
                {
                    return;
                }
                _queueTimer.Enabled = false;
                ProcessQueueItem();
                // The timer is re-enabled whenever any queue remains, even after a timeout, and
                // Ready becomes true once none remain.
                if (mcolQueues.Count == 0)
                {
                    //no more commands are pending so disable the queueTimer
                    _queueTimer.Enabled = false;
                    mblnReady = true;
                }
                else
                {
                    _queueTimer.Enabled = true;
                }
            }
            //return any errors
            catch (Exception ex)
            {
                _log.Error(ex);
                OnQueueError();
            }
        }

        /// <summary>
        /// Returns true while any command is pending. Once all queues are empty it removes the
        /// closed ones and keeps the open ones: with A closed and B open, both empty, A is removed,
        /// B stays, and false is returned, so the timer keeps ticking at the slower interval.
        /// </summary>
        private bool CheckQueueStatus()
        {
            lock (mcolQueues)
            {
                if (mcolQueues.Count == 0)
                    return false;

                //if there are any commands left to send, return TRUE....
                if (mcolQueues.Values.Any(q => q.Count > 0))
                {
                    return true;
                }

                //..no commands to send, remove any empty, closed queues and return FALSE...
                KeyValuePair<string, CommandQueue>[] emptyClosedQueues = mcolQueues.Where(queue => !queue.Value.QueueOpen).ToArray();
                foreach (var item in emptyClosedQueues)
                {
                    mcolQueues.Remove(item.Key);
                }
                return false;
            }
        }

        private ISerialWrapper _port;
        private ISerialWrapper SerialPort
        {
            get { return _port; }
            set { _port = value; }
        }

        /// <summary>
        /// Name and rate are copied to the port only while it is closed, so an open port keeps its
        /// settings. It always returns true, so open failures can only surface as exceptions.
        /// </summary>
        private bool OpenPort()
        {
            
            if (!(SerialPort.IsOpen))
            {
                var port = SerialPort;
                port.PortName = CommPort;
                port.BaudRate = BaudRate;
                SerialPort.Open();
            }
            return true;
        }

        private bool ClosePort()
        {

            // Background work is cancelled and awaited before closing, and the cancel flag is
            // cleared afterwards so the next command is not stopped by it.
            if (SerialPort.IsOpen)
            {
                mblnCancelAsyncCmd = true;
                WaitForTask();
                SerialPort.Close();
                mblnCancelAsyncCmd = false;
            }

            return true;
        }

        void WaitForTask()
        {
            // While SendBinaryData holds this lock, other callers wait until it finishes; because
            // the lock is re-entrant, SendBinaryData's own call does not block.
            lock (_taskLock)
            {
                // Task.Wait throws when the task faulted; _task is cleared either way so later
                // callers are not blocked by it.
                if (_task != null)
                {
                    try
                    {
                        _task.Wait();
                        if (_task.Exception != null)
                        {
                            throw _task.Exception;
                        }
                        _task.Dispose();
                    }
                    finally
                    {
                        _task = null;
                    }
                }
            }
        }


        /// <summary>
        /// Current port mode for ChangeMode; false means ASCII.
        /// </summary>
        private bool _isBinaryMode = false;
        /// <summary>
        /// Runs the binary exchange on a task but waits for it while holding _taskLock, so the
        /// caller blocks and other task users wait. The reply is null when nothing was stored, and
        /// a failure inside arrives as an AggregateException from Wait.
        /// </summary>
        public byte[] SendBinaryData(byte[] data, byte term)
        {
            lock (_taskLock)
            {
                WaitForTask();
                _task = new Task<byte[]>(() => SendBinaryDataImpl(data, term));
                _task.Start();
                _task.Wait();
                return ((Task<byte[]>)_task).Result;
            }
        }

        /// <summary>
        /// Writes the escaped command, reads byte by byte until an unescaped terminator, then keeps
        /// reading further frames while bytes are still waiting. A DLE (16) is dropped and marks
        /// the next byte as escaped; an escaped byte is kept and cannot end the frame, so a doubled
        /// DLE yields one DLE. For example, with terminator 13, the input 16,13,65,13 gives
        /// 13,65,13: the escaped 13 is kept, and the last 13 ends the frame and stays in the
        /// result.
        /// </summary>
        private byte[] SendBinaryDataImpl(byte[] data, byte term)
        {
            DoDisposedCheck();
            ChangeMode(true);
            // send the data and expect "term" as a terminator
            // any embedded term chars must be "escaped"
            bool isEscaped = false;
            byte[] ret = null;
            var rxedData = new List<byte>();
            rxedData.Capacity = 1024;

            mblnCritical = true;
            mblnTimedOut = false;
            // Cancel is reset here and checked only after reading ends, to decide whether to
            // discard input; the read loops stop only on the terminator or a timeout.
            mblnCancelAsyncCmd = false;
            try
            {
                mblnTimedOut = false;
                if (mlngTimeOut > 0)
                {
                    _commandTimeoutTimer.Interval = mlngTimeOut;
                    _commandTimeoutTimer.Enabled = true;
                }
                SerialPort.DiscardInBuffer();
                mblnRadioAlive = false;

                var thisEscapedData = Escape(data);
                SerialPort.Write(thisEscapedData, 0, thisEscapedData.Length);
                mblnRetFound = false;

                // Each read waits at most 500 ms, or the timeout if that is shorter; a read
                // timeout just retries until mblnTimedOut is set.
                SerialPort.ReadTimeout = Math.Min(500, mlngTimeOut);
                do
                {
                    do
                    {
                        try
                        {
                            byte nextByte = (byte)SerialPort.ReadByte();
                            mblnRadioAlive = true;
                            switch (nextByte)
                            {
                                case 16: // DLE
                                    // Only add the DLE if this isn't the second DLE in the string.
                                    if (isEscaped)
                                    {
                                        rxedData.Add(nextByte); // add it for real this time
                                    }
                                    break; 
                                default:
                                    rxedData.Add(nextByte);
                                    break;
                            }
                            

                            if (!isEscaped) mblnRetFound = nextByte == term;                         
                        //escape the escape control characters
                            isEscaped = nextByte == 16 & !isEscaped;
                            
                            
                        }
                        catch (TimeoutException tEx) //just keep trying until timeout is reached.
                        {
                        } catch (InvalidOperationException op)
                        {
                            // Seems to happen when port is closed by user
                            throw;
                        }
                    } while (!(mblnRetFound | mblnTimedOut));
                } while (!(SerialPort.BytesToRead == 0) & !mblnTimedOut);

                // Stays null when no byte was stored, for example after a timeout with no data.
                if (rxedData.Count > 0)
                {
                    ret = rxedData.ToArray();
                }

                _commandTimeoutTimer.Enabled = false;
                if(mblnCancelAsyncCmd)
                    SerialPort.DiscardInBuffer();
                return ret;
            }
            finally
            {
                mblnCritical = false;
                SerialPort.ReadTimeout = -1;
            }
        }

        /// <summary>
        /// Prefixes CR, DLE, '&gt;' and '^' with a DLE in every byte but the last, then writes a CR
        /// in place of the last byte, whatever it was. For example, 65,13,66,0 becomes
        /// 65,16,13,66,13. An empty array is returned unchanged, with no CR added.
        /// </summary>
        private byte[] Escape(byte[] data)
        {
            var size = data.Length;
            byte[] ret;
            var retvalue = new List<byte>();
            // The capacity is only a starting estimate; the list still grows if more bytes need
            // escaping.
            retvalue.Capacity = (int)(size * 1.2);
            if (size > 0) 
            {
                foreach (byte b in data.Take(data.Count() - 1))
                {
                    switch (b)
                    {
                        case 13: // CR
                        case 16: // DLE
                        case 62: // '>'
                        case 94: // '^'
                            retvalue.Add(16); // always escape these control characters on export.
                            break;
                    }

                    retvalue.Add(b);
                }

                // assume final byte is CR to identify end of command
                retvalue.Add((byte)13);
                size = retvalue.Count;
                ret = retvalue.ToArray();

            }
            else
            {
                ret = data;
            }
            return ret;
        }
        /// <summary>
        /// Waits for any earlier background task, fills the pending binary slot and schedules it;
        /// the reply arrives through BinaryData, followed by CommandComplete. Unlike AsyncCommand,
        /// errors raised before scheduling are thrown to the caller.
        /// </summary>
        public void PostBinaryCommand(byte[] command, byte terminator)
        {
            DoDisposedCheck();
            WaitForTask();
            mpctCommandType = pendingCmdType.pctBinary;
            mPendingBinCmd.arrCmd = command;
            mPendingBinCmd.bytTerminator = terminator;
            mblnCancelAsyncCmd = false;
            ScheduleAsync();
        }

        /// <summary>
        /// Generates a new task to send an actual command.
        /// </summary>
        private void ScheduleAsync()
        {
            // The previous task is awaited before the lock is taken to start the new one.
            WaitForTask();
            lock (_taskLock)
            {
                _task = Task.Factory.StartNew(new Action(RunScheduledCommand));
            }
        }

        private void OnQueueError()
        {
            EventFiringProxy.Fire(QueueError, this, EventArgs.Empty);
        }

        void DoDisposedCheck()
        {
            // Throws once Dispose has run.
            if (Disposed)
            {
                throw new ObjectDisposedException("Worker");
            }
        }

        /// <summary>
        /// The logger for this class.
        /// </summary>
        private static ILog _log = LogManager.GetLogger(typeof(Worker));
    }
}
