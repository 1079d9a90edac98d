/*
 * Runs serial communication with a radio. It builds a Worker on a serial port wrapper and passes
 * it to a RadioComms object, which carries out each radio operation. Most public operations follow
 * one cycle: open a Worker on CommPort if none exists, hand it to RadioComms together with this
 * instance, then close it in a finally block so the port is released even when the operation
 * fails. This instance gives RadioComms access to messages, progress, the cancel flag and a wait
 * handle. The Worker's three events set the complete and error flags and release that handle.
 * Packet length, baud rates, the shared message object and the radio state live in
 * modProjectGlobals, so they are shared process-wide.
 */
using System;
using System.IO.Ports;
using System.Threading;
using System.Collections.Generic;
using System.Linq;
using Microsoft.VisualBasic;
using Garteno.XPASerial;
using Types;
using TerminalSupportSoftwareResources.Properties;
using Garteno.Utilities.IO.Serial;

namespace DataProvider
{
    public class Interrogation : Iinterrogation, IDisposable, ISliderCommunication
    {
        /// <summary>
        /// Every RaiseErrorMessage, progress call and challenge encryption goes through this
        /// object. It must be set before any comms failure can be reported, including the ones
        /// raised inside InitialiseComms.
        /// </summary>
        private ITransMessage _transMessage;

        /// <summary>
        /// Exposed through StayConnected. RequestInitiateProgrammingMode forces it true during its
        /// interrogation and restores it afterwards.
        /// </summary>
        private bool _stayConnected;
        /// <summary>
        /// Set by CancelAsyncCmd and cleared by ResetRadioCommsFlags or the
        /// UserCancelledCommsAction setter. While it is set, RequestInitiateProgrammingMode refuses
        /// to start.
        /// </summary>
        private bool _userCancelled;
        /// <summary>
        /// Set only by the CommandComplete handler and cleared only by ResetRadioCommsFlags, so it
        /// tells whether any command completed since the last reset.
        /// </summary>
        private bool _workerComplete;
        private Worker _worker;
        /// <summary>
        /// Set by the BinaryData and QueueError handlers and by SliderCommand after repeated
        /// queueing failures. Like the complete flag, it stays set until ResetRadioCommsFlags.
        /// </summary>
        private bool _workerError;
        private eRadioResult _radioResult;
        /// <summary>
        /// Port name given to each new Worker. Changing it while a worker is open reopens the
        /// worker on the new port.
        /// </summary>
        private string _commPort;

        private RadioComms _radioComms;
        // Hook up the Worker ITERMWORK module class to create an
        // object that can be used to access the Worker functions.

        private Worker mobjWorker
        {
            get { return _worker; }
            set
            {
                // Handlers move from the old worker to the new one. A discarded worker can then no
                // longer raise events here, and assigning the same worker again never subscribes
                // twice.
                if (_worker != null)
                {
                    _worker.BinaryData -= mobjWorker_BinaryData;
                    _worker.CommandComplete -= mobjWorker_CommandComplete;
                    _worker.QueueError -= mobjWorker_QueueError;
                }
                _worker = value;
                if (_worker != null)
                {
                    _worker.BinaryData += mobjWorker_BinaryData;
                    _worker.CommandComplete += mobjWorker_CommandComplete;
                    _worker.QueueError += mobjWorker_QueueError;
                }
            }
        }

        /// <summary>
        /// Public entry point. It builds its own RadioComms from the lookup that maps an integer to
        /// a feature description.
        /// </summary>
        public Interrogation(Func<int, string> getFeatureDescription)
            : this(new RadioComms(getFeatureDescription))
        { }

        /// <summary>
        /// Manual-reset event released by all three worker event handlers. It stays signalled until
        /// ResetWorkerWaitHandle, so a caller resets it before sending and then calls
        /// WaitForWorker.
        /// </summary>
        private System.Threading.ManualResetEvent _waitForWorker = new ManualResetEvent(false);

        /// <summary>
        /// These packet settings are process-wide globals, so creating any instance resets them: 32
        /// bytes per packet, 64 characters at two characters per byte, and 19200 baud.
        /// </summary>
        internal Interrogation(RadioComms radioComms)
        {
            modProjectGlobals.glngMaxPacketLength = 32;
            modProjectGlobals.glngMaxPacketLengthChars = modProjectGlobals.glngMaxPacketLength * 2;
            modProjectGlobals.glngBaudRate = 19200;
            this._radioComms = radioComms;
        }

        /// <summary>
        /// Raises the cancel flag first, then cancels through a local copy of the worker reference.
        /// A CloseComms that clears the field between the check and the call then cannot cause a
        /// null dereference.
        /// </summary>
        public void CancelAsyncCmd()
        {
            _userCancelled = true;
            Worker mobjWorkerReference = mobjWorker;
            if (mobjWorkerReference != null)
            {
                mobjWorkerReference.CancelAsyncCmd();
            }
        }

        /// <summary>
        /// Drops both the last decoded configuration and the device selection held in RadioComms.
        /// </summary>
        public void ClearLastDecodedConfig()
        {
            _radioComms.ClearLastDecodedConfig();
            _radioComms.ClearDeviceSelection();
        }

        /// <summary>
        /// Cancels any pending command, then disables and disposes the worker. It clears the worker
        /// through the property so its events are unhooked, and the next operation opens a fresh
        /// one. With no worker it does nothing.
        /// </summary>
        public void CloseComms()
        {
            if (mobjWorker != null)
            {
                mobjWorker.CancelAsyncCmd();
                mobjWorker.Enabled = false;
                mobjWorker.Dispose();

                mobjWorker = null;
            }
        }

        public string CommPort
        {
            get
            {
                return _commPort;
            }
            set
            {
                // Assigning the same name is ignored. A new name reopens the worker only if one is
                // open; otherwise it takes effect at the next InitialiseComms.
                if (_commPort == value)
                {
                    return;
                }
                _commPort = value;

                if (mobjWorker != null)
                {
                    this.CloseComms();
                    InitialiseComms();
                }
            }
        }

        /// <summary>
        /// Returns -2 when the port cannot be opened, otherwise the value from RadioComms. The
        /// worker is closed afterwards even if the lookup throws.
        /// </summary>
        public int FindDeviceIdForSerialNumber(Iprovider provider, int serialNumber)
        {
            if (this.mobjWorker == null)
            {
                if (!this.InitialiseComms())
                {
                    return -2;
                }
            }

            int deviceId;
            try
            {
                deviceId = _radioComms.FindDeviceIdOfSerialNumber(this, provider, serialNumber, mobjWorker);
            }
            finally
            {
                this.CloseComms();
            }
            return deviceId;
        }

        /// <summary>
        /// Opens comms on a new SerialPort; the overload below accepts any ISerialWrapper.
        /// </summary>
        public bool InitialiseComms()
        {
            var serialPort = new SerialPort();
            var serialwrapper = new SerialWrapper(serialPort);
            return InitialiseComms(serialwrapper);
        }

        /// <summary>
        /// Creates the worker on CommPort with the global baud rate and leaves it disabled;
        /// SliderCommand is the place that enables it. Port-in-use and access-denied failures are
        /// reported through TransMessage and return false. Other exceptions propagate to the
        /// caller.
        /// </summary>
        internal bool InitialiseComms(ISerialWrapper serialWrapper)
        {
            try
            {
                // Hook up the Worker object
                mobjWorker = new Worker(serialWrapper,CommPort);
                mobjWorker.BaudRate = modProjectGlobals.glngBaudRate;
                mobjWorker.Enabled = false;
            }
            catch (System.IO.IOException ex)
            {
                RaiseErrorMessage(Resources.Info_CommPortInUseError, MsgBoxStyle.Exclamation, CommPort, ex.Message);
                return false;
            }
            catch (UnauthorizedAccessException)
            {
                RaiseErrorMessage(Resources.Info_CannotOpenCommPort, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Requests that the library connect to the radio.
        /// If the result of this function in true then it is safe to send queued commands.
        /// </summary>
        /// <param name="loginToProgrammingMode"></param>
        /// <returns>True if connection was successful</returns>
        internal bool ConnectToRadio(bool loginToProgrammingMode)
        {
            // Uses the current worker as it is, without opening or closing it, so comms must
            // already be open.
            return _radioComms.ConnectToRadio(this, mobjWorker, loginToProgrammingMode);
        }

        public bool ReadItem(Iprovider provider, IdbItem item)
        {
            // Reads from whichever partition the provider currently has selected.
            return ReadItem(provider.colPartitions.CurrentPartition, item);
        }

        /// <summary>
        /// Opens comms if needed, selects the partition, reads the item's data as a string and
        /// loads it into the item. Any failure returns false, and the worker is closed in every
        /// case.
        /// </summary>
        public bool ReadItem(IdbPartition partition, IdbItem item)
        {
            string returnBinData = string.Empty;
            string resultMessage = string.Empty;
            eRadioResult result = eRadioResult.strBINARYOK;
            clsDbItem clsItem = null;

            int dataRecords = 0;
            int itemsIndex = 0;

            if (mobjWorker == null)
            {
                if (!InitialiseComms())
                {
                    return false;
                }
            }
            try
            {
                if (!_radioComms.SelectPartition(this, partition, mobjWorker))
                {
                    return false;
                }

                result = _radioComms.ReadItem(this, item.ItemID, ref returnBinData, mobjWorker);
                if (result != eRadioResult.strBINARYOK)
                {
                    return false;
                }

                clsItem = (clsDbItem)item;

                // Finds the item's row by ItemID in the partition's item table at index 1 and
                // takes its current record count. For example, a count of 0 with MinRecords 1
                // becomes 1 after the Math.Max below.
                itemsIndex = partition.Items[1].Fields["ItemID"].FindLong(item.ItemID);
                dataRecords = partition.Items[1].Fields["CurrentRecordCount"].get_ValueLong(itemsIndex);

                dataRecords = Math.Max(dataRecords, item.MinRecords);

                // Buffer length is half the character count, rounded toward zero, plus one: 7
                // characters give 3 + 1 = 4, and 8 give 4 + 1 = 5.
                clsItem.BinData.Length = Convert.ToInt32(Conversion.Fix((decimal)returnBinData.Length / 2) + 1);
                // The cursor is rewound so parsing fills the buffer from its start.
                clsItem.BinData.CursorPos = 0;
                clsItem.BinData.ParseASCII(returnBinData, ref resultMessage);
                // Decodes at least MinRecords records from the buffer into the item.
                clsItem.GetDataFromBuffer(dataRecords);

                return result == eRadioResult.strBINARYOK;
            }
            finally
            {
                this.CloseComms();
            }
        }

        /// <summary>
        /// Opens comms if needed, lets RadioComms read the table definitions for the provider, and
        /// closes the worker whether the read succeeds, fails or throws.
        /// </summary>
        public bool ReadTableDefinitions(Iprovider provider)
        {
            if (mobjWorker == null)
            {
                if (!InitialiseComms())
                {
                    return false;
                }
            }
            try
            {
                return _radioComms.ReadTableDefinitions(provider, this, mobjWorker);
            }
            finally
            {
                this.CloseComms();
            }
        }

        /// <summary>
        /// Same open, delegate and close cycle, here for a single field of a partition.
        /// </summary>
        public bool ReadField(IdbPartition partition, IdbField field)
        {
            if (mobjWorker == null)
            {
                if (!InitialiseComms())
                {
                    return false;
                }
            }
            try
            {
                return _radioComms.ReadField(this, partition, field, mobjWorker);
            }
            finally
            {
                this.CloseComms();
            }
        }

        /// <summary>
        /// Unlike ReadField, this neither opens nor closes comms, so it depends on a worker already
        /// being open.
        /// </summary>
        public bool ReadSSN(IdbField field)
        {
            return _radioComms.ReadSSN(this, field, mobjWorker);
        }

        /// <summary>
        /// Interrogates with both programming and reading off. Unlike RequestInterrogateRadio, it
        /// leaves the worker open afterwards.
        /// </summary>
        public bool RequestInitiateProgrammingMode()
        {
            bool wasAlreadyConnected = false;

            if (mobjWorker == null)
            {
                if (!InitialiseComms())
                {
                    return false;
                }
            }

            // A cancel raised earlier blocks the attempt until the flag is cleared.
            if (UserCancelledCommsAction)
            {
                return false;
            }

            // StayConnected is forced on for the interrogation and turned back off only if it was
            // off before, so a caller's own setting survives.
            wasAlreadyConnected = _stayConnected;
            _stayConnected = true;

            bool commsSucceeded = _radioComms.InterrogateRadio(this, mobjWorker, false, false).InterrogationSuccessful;
            if (!wasAlreadyConnected)
            {
                _stayConnected = false;
            }
            return commsSucceeded;
        }

        /// <summary>
        /// If the port cannot be opened, it returns an info object marked unsuccessful rather than
        /// null, so callers can test InterrogationSuccessful on that path too.
        /// </summary>
        public IRadioInfo RequestInterrogateRadio(bool blnProgramming = false, bool reading = false)
        {
            if (mobjWorker == null)
            {
                if (!InitialiseComms())
                {
                    var result = new clsRadioInfo();
                    result.InterrogationSuccessful = false;
                    return result;
                }
            }

            try
            {
                return _radioComms.InterrogateRadio(this, mobjWorker, blnProgramming, reading);
            }
            finally
            {
                this.CloseComms();
            }
        }

        /// <summary>
        /// Returns null when the port cannot be opened, otherwise what RadioComms found. The worker
        /// is closed as the method returns.
        /// </summary>
        public IEnumerable<IRadioInfo> RequestInterrogateRadioForDevices()
        {
            if (mobjWorker == null)
            {
                if (!InitialiseComms())
                {
                    return null;
                }
            }
            try
            {
                return _radioComms.InterrogateRadioForDevices(this, mobjWorker);
            }
            finally
            {
                this.CloseComms();
            }
        }

        /// <summary>
        /// Returns false when the port cannot be opened. resetAfterRead, true by default, is passed
        /// on to RadioComms.
        /// </summary>
        public bool RequestReadRadio(Iprovider useThisProvider, bool resetAfterRead = true)
        {
            if (mobjWorker == null)
            {
                if (!InitialiseComms())
                {
                    return false;
                }
            }
            try
            {
                return _radioComms.ReadRadio(this, useThisProvider, mobjWorker, resetAfterRead);
            }
            finally
            {
                this.CloseComms();
            }
        }

        public bool StayConnected
        {
            get
            {
                return _stayConnected;
            }
            set
            {
                _stayConnected = value;
            }
        }

        public ITransMessage TransMessage
        {
            get
            {
                return _transMessage;
            }
            // Only the first message object assigned becomes the shared global. Later assignments
            // change this instance's object but leave the global as it was.
            set
            {
                _transMessage = value;

                if (modProjectGlobals.gobjMsg == null)
                {
                    // give the project globals message object a value if it doesn't yet have one
                    modProjectGlobals.gobjMsg = value;
                }
            }
        }

        /// <summary>
        /// Shows the message through TransMessage and returns the user's answer; parameters are
        /// passed through unchanged.
        /// </summary>
        public MsgBoxResult RaiseErrorMessage(string text, MsgBoxStyle buttons, params string[] parameters)
        {
            return _transMessage.MsgBox(text, buttons, parameters);
        }

        /// <summary>
        /// Variant that hands the answer back through a ref argument instead of a return value.
        /// </summary>
        public void RaiseErrorMessage(string text, MsgBoxStyle buttons, ref MsgBoxResult answer, params string[] parameters)
        {
            answer = RaiseErrorMessage(text, buttons, parameters);
        }

        /// <summary>
        /// Progress updates are forwarded to TransMessage without any comms.
        /// </summary>
        public void SendProgressPing(int lngIncrement, string strItemName, string strItemPercentage)
        {
            _transMessage.RaiseProgressPing(lngIncrement, strItemName, strItemPercentage);
        }

        public void ProgressBarStart(int max, string progressTitle)
        {
            _transMessage.RaiseProgressBarStart(max, progressTitle);
        }

        /// <summary>
        /// Ends the queue, then blocks the calling thread, polling every 100 ms. It waits for the
        /// whole worker when the name is empty, or for the named queue otherwise, with no time
        /// limit.
        /// </summary>
        public void EndSlider(string queueName)
        {
            if (mobjWorker == null)
            {
                if (!InitialiseComms())
                {
                    return;
                }
            }

            mobjWorker.EndQueue(queueName);

            if (string.IsNullOrEmpty(queueName))
            {
                while (!mobjWorker.Ready)
                {
                    Thread.Sleep(100);
                }
            }
            else
            {
                while (!mobjWorker.QueueReady(queueName))
                {
                    Thread.Sleep(100);
                }
            }
        }

        /// <summary>
        /// Returns -1 when the port cannot be opened or RadioComms reports failure. Otherwise it
        /// returns the integer RadioComms wrote into blnDisabled. strFLC receives whatever
        /// RadioComms writes back.
        /// </summary>
        public int DisableFeature(string strFC, ref string strFLC, int lngDevId)
        {
            if (mobjWorker == null)
            {
                if (!InitialiseComms())
                {
                    return -1;
                }
            }

            try
            {
                var blnDisabled = default(int);
                if (_radioComms.SFEDisableFeature(this, strFC, ref strFLC, ref blnDisabled, lngDevId, mobjWorker))
                {
                    return blnDisabled;
                }
                else
                {
                    return -1;
                }
            }
            finally
            {
                this.CloseComms();
            }
        }

        /// <summary>
        /// Same result convention as DisableFeature: -1 on failure, otherwise the value RadioComms
        /// wrote into blnEnabled.
        /// </summary>
        public int EnableFeature(string strFLC, int lngDevId, bool resetAfterEnable)
        {
            if (mobjWorker == null)
            {
                if (!InitialiseComms())
                {
                    return -1;
                }
            }
            try
            {
                var blnEnabled = default(int);
                if (_radioComms.SFEEnableFeature(this, ref strFLC, ref blnEnabled, lngDevId, mobjWorker, resetAfterEnable))
                {
                    return blnEnabled;
                }
                else
                {
                    return -1;
                }
            }
            finally
            {
                this.CloseComms();
            }
        }

        /// <summary>
        /// Builds the command text only; nothing is sent and no worker is needed.
        /// </summary>
        public string GetEnableFeatureCommand(string flc)
        {
            return _radioComms.GetFeatureEnablerCommand(true, flc);
        }

        public IRadioInfo GetLastDecodedConfigData()
        {
            return _radioComms.GetLastDecoded();
        }

        /// <summary>
        /// Acts only while the global radio state is CCTM; in any other state it returns null
        /// without opening comms. An open failure returns an empty string.
        /// </summary>
        public string PhoenixCommand(string command, string additionalErrorText = "")
        {
            if (modProjectGlobals.Phoenix_State == ePhoenix_Radio_State.ePhoenix_Radio_CCTM)
            {
                Worker mobjWorkerReference = mobjWorker;

                if (mobjWorkerReference == null)
                {
                    if (!InitialiseComms())
                    {
                        return string.Empty;
                    }
                }

                // The state is tested again after the open. If it is no longer CCTM, the method
                // falls through and returns null.
                if (modProjectGlobals.Phoenix_State == ePhoenix_Radio_State.ePhoenix_Radio_CCTM)
                {
                    string resp = _radioComms.PhoenixCommand(this, command, mobjWorker, additionalErrorText);
                    // After a non-empty reply the worker stays open, so the next PhoenixCommand
                    // reuses it. An empty reply closes it.
                    if (string.IsNullOrEmpty(resp))
                    {
                        this.CloseComms();
                    }
                    return resp;
                }
            }
            return null;
        }

        /// <summary>
        /// Queues one command only in CCTM state, then enables the worker in every state.
        /// </summary>
        public void SliderCommand(string queueName, string command)
        {
            if (mobjWorker == null)
            {
                if (!InitialiseComms())
                {
                    return;
                }
            }

            // Baud is set to 19200 here, regardless of the global used in InitialiseComms or the
            // override held by BaudRate.
            mobjWorker.BaudRate = 19200;
            if (modProjectGlobals.Phoenix_State == ePhoenix_Radio_State.ePhoenix_Radio_CCTM)
            {
                // A queue closed by EndSlider refuses commands until a later timer tick removes
                // it, so adding is retried for up to two seconds; then the error is reported. Each
                // command is sent with a carriage return appended.
                int attempts = 0;
                while (true)
                {
                    try
                    {
                        // Add the command to the queue...
                        mobjWorker.AddQueueCmd(queueName, command + '\r', '-');
                        break;
                    }
                    catch (Exception ex)
                    {
                        // The first 19 failures each wait 100 ms and retry. The 20th sets the
                        // error flag, shows the exception text and stops trying.
                        if (++attempts < 20)
                        {
                            Thread.Sleep(100);
                            continue;
                        }
                        _workerError = true;
                        RaiseErrorMessage(ex.Message, MsgBoxStyle.Exclamation);
                        break;
                    }
                }
            }
            mobjWorker.Enabled = true;
        }

        /// <summary>
        /// Reads the shared global, so it reflects state changes made by any instance.
        /// </summary>
        public ePhoenix_Radio_State PhoenixState
        {
            get { return modProjectGlobals.Phoenix_State; }
        }

        /// <summary>
        /// Returns -1 when the port cannot be opened or the read fails, otherwise the value
        /// RadioComms wrote into nResult. featureCodeResults and serialNumber receive values
        /// through ref, and the worker is closed in every case.
        /// </summary>
        public int ReadFLC(string featureCodesToRead, ref string featureCodeResults, bool stayConnected, bool programming, Iprovider provider, ref string serialNumber)
        {
            int flcstate = 0;

            try
            {
                int nResult = 0;

                if (mobjWorker == null)
                {
                    if (!InitialiseComms())
                    {
                        return -1;
                    }
                }

                if (_radioComms.SFEReadFLC(this, featureCodesToRead, ref featureCodeResults, ref nResult, mobjWorker, stayConnected, programming, provider, ref serialNumber))
                {
                    flcstate = nResult;
                }
                else
                {
                    flcstate = -1;
                }
            }
            finally
            {
                this.CloseComms();
            }

            return flcstate;
        }

        /// <summary>
        /// Any failure marks the global radio state Unknown and shows a warning through the global
        /// message object before the worker is closed. A failure is a port that cannot be opened, a
        /// false result, or an exception from RadioComms, which leaves ReturnValue false in the
        /// finally block.
        /// </summary>
        public bool RequestChangeRadioState(int NewState, string commPort)
        {
            bool DumpOutTheCommPort = false;
            bool ReturnValue = false;
            if (mobjWorker == null)
            {
                DumpOutTheCommPort = InitialiseComms();
                if (!DumpOutTheCommPort)
                {
                    modProjectGlobals.Phoenix_State = ePhoenix_Radio_State.ePhoenix_Radio_Unknown;
                    modProjectGlobals.gobjMsg.MsgBox(Resources.cal_RadioInUnknownState, MsgBoxStyle.Exclamation);
                    this.CloseComms();
                    return false;
                }
            }

            try
            {
                ReturnValue = _radioComms.ChangeRadioState(this, NewState, mobjWorker);
                return ReturnValue;
            }
            finally
            {
                if (!ReturnValue)
                {
                    modProjectGlobals.Phoenix_State = ePhoenix_Radio_State.ePhoenix_Radio_Unknown;
                    modProjectGlobals.gobjMsg.MsgBox(Resources.cal_RadioInUnknownState, MsgBoxStyle.Exclamation);
                }
                this.CloseComms();
            }
        }

        /// <summary>
        /// Sets up the serial number first and programs only if that succeeds. An
        /// InvalidOperationException from either step is shown and returns false, and the worker is
        /// closed on every path.
        /// </summary>
        public bool RequestProgramRadio(Iprovider providerForProgramming, Iprovider providerForReading, XpaCore.ProgrammingParameters programmingParams)
        {
            if (mobjWorker == null)
            {
                if (!InitialiseComms())
                {
                    return false;
                }
            }

            try
            {
                if (_radioComms.SetupSerialNumber(this, mobjWorker, providerForProgramming, providerForReading))
                {
                    // If no worker is present after setup, a new one is opened before programming.
                    if (mobjWorker == null)
                    {
                        if (!InitialiseComms())
                        {
                            return false;
                        }
                    }

                    return _radioComms.ProgramRadio(this, providerForProgramming, providerForReading, mobjWorker, programmingParams);
                }
                return false;
            }
            catch (InvalidOperationException ex)
            {
                modProjectGlobals.gobjMsg.MsgBox(ex.Message, MsgBoxStyle.Exclamation);
                return false;
            }
            finally
            {
                this.CloseComms();
            }
        }

        /// <summary>
        /// Opens comms inside the try, so even an open failure reaches the finally. There
        /// CloseComms does nothing, because there is no worker.
        /// </summary>
        public bool RequestProgramPartition(Iprovider provider, Iprovider providerForReading, IdbPartition partition)
        {
            try
            {
                if (mobjWorker == null)
                {
                    if (!InitialiseComms())
                    {
                        return false;
                    }
                }

                return _radioComms.ProgramPartitionWithSetup(provider, providerForReading, partition, mobjWorker, this);
            }
            finally
            {
                this.CloseComms();
            }
        }

        /// <summary>
        /// forceReset is passed on to RadioComms; returns false when the port cannot be opened.
        /// </summary>
        public bool ResetRadio(bool forceReset = false)
        {
            if (mobjWorker == null)
            {
                if (!InitialiseComms())
                {
                    return false;
                }
            }
            try
            {
                return _radioComms.ResetRadio(this, mobjWorker, forceReset);
            }
            finally
            {
                this.CloseComms();
            }
        }

        /// <summary>
        /// Starts the named queue on the current worker. It does not open comms, so a worker must
        /// already exist.
        /// </summary>
        public void StartSlider(string queueName)
        {
            mobjWorker.StartQueue(queueName);
        }

        /// <summary>
        /// Settable from outside, so a cancel can be cleared without resetting the other flags.
        /// </summary>
        public bool UserCancelledCommsAction
        {
            get { return _userCancelled; }
            set { _userCancelled = value; }
        }

        /// <summary>
        /// Fills the item's buffer from its data, starting at position 0. It then sends the item on
        /// the current worker without opening or closing comms.
        /// </summary>
        public bool WriteItem(Iprovider provider, IdbItem item)
        {
            clsDbItem clsItem = null;
            clsItem = (clsDbItem)item;
            clsItem.BinData.CursorPos = 0;
            clsItem.SetDataToBuffer();

            return _radioComms.WriteItem(this, item, mobjWorker);
        }

        /// <summary>
        /// Runs for each binary reply from the worker, and each reply takes the oldest item waiting
        /// in ItemsThatHaveBeenRead. The wait handle is set on every path, so WaitForWorker
        /// returns.
        /// </summary>
        private void mobjWorker_BinaryData(object sender, Garteno.Utilities.EventArgs<byte[]> e)
        {
            clsDbItem itemBeingProcessed = null;
            IdbItem matchingItem = null;
            eRadioResult result = eRadioResult.strBINARYOK;

            // The pending flag is cleared as soon as any reply arrives, even one with no item to
            // match.
            _radioComms.CmdPending = false;

            // A reply with no waiting item only releases the waiter.
            if (_radioComms.ItemsThatHaveBeenRead == null
             || _radioComms.ItemsThatHaveBeenRead.Count() == 0)
            {
                _waitForWorker.Set();
                return;
            }

            itemBeingProcessed = _radioComms.ItemsThatHaveBeenRead.Dequeue();
            matchingItem = itemBeingProcessed;

            // A reply that carries a radio error is reported and flagged without being parsed.
            result = _radioComms.CheckForRadioErrorBin(e.Data);
            if (result != eRadioResult.strBINARYOK)
            {
                _radioComms.RadioReturnedError(result, "", "", "");
                _workerError = true;
            }
            else
            {
                string resultMessage = string.Empty;
                string[] parameters = null;
                var parseSuccessful = itemBeingProcessed.BinData.Parse(e.Data, matchingItem.ItemID, ref resultMessage, ref parameters);

                if (!parseSuccessful)
                {
                    modProjectGlobals.gobjMsg.MsgBox(resultMessage, MsgBoxStyle.Exclamation, parameters);
                    _workerError = true;
                }
                else
                {
                    // Parsed items are marked and queued for decoding later; no decoding happens
                    // in the handler.
                    itemBeingProcessed.PendingDecode = true;
                    _radioComms.ItemsPendingDecode.Enqueue(itemBeingProcessed);
                }
            }

            _waitForWorker.Set();
        }

        private void mobjWorker_CommandComplete(object sender, EventArgs e)
        {
            _workerComplete = true;
            _waitForWorker.Set();
        }

        /// <summary>
        /// Flags the error and wakes the waiter, so it does not sit out the full timeout.
        /// </summary>
        private void mobjWorker_QueueError(object sender, EventArgs e)
        {
            _workerError = true;
            _waitForWorker.Set();
        }

        public bool WorkerComplete
        {
            get { return _workerComplete; }
        }

        public bool WorkerError
        {
            get { return _workerError; }
        }

        /// <summary>
        /// This class only stores the value and never sets it itself.
        /// </summary>
        public virtual eRadioResult RadioError
        {
            get
            {
                return _radioResult;
            }
            set
            {
                _radioResult = value;
            }
        }

        /// <summary>
        /// Clears the cancel, complete and error flags; RadioError is left unchanged. The handlers
        /// only ever set these flags, so old values remain until this is called.
        /// </summary>
        public void ResetRadioCommsFlags()
        {
            _userCancelled = false;
            _workerComplete = false;
            _workerError = false;
        }

        /// <summary>
        /// Reads and writes the global override baud rate, not the worker's own BaudRate.
        /// </summary>
        public int BaudRate
        {
            get
            {
                return modProjectGlobals.glngOverrideBaudRate;
            }
            set
            {
                modProjectGlobals.glngOverrideBaudRate = value;
            }
        }

        public string GetCalibrationTier(string strRadioHardwareId)
        {
            return modRadioIdentification.GetCalTier(strRadioHardwareId);
        }

        /// <summary>
        /// Delegated to TransMessage, so a message object must be set.
        /// </summary>
        public string EncryptAuthorisationChallenge(string strPlainTextChallenge)
        {
            return _transMessage.EncryptAuthorisationChallenge(strPlainTextChallenge);
        }

        public void ResetWorkerWaitHandle()
        {
            _waitForWorker.Reset();
        }

        /// <summary>
        /// Waits at most 8000 ms. No result is returned, so callers learn what happened from
        /// WorkerComplete and WorkerError.
        /// </summary>
        public void WaitForWorker()
        {
            _waitForWorker.WaitOne(8000);
        }

        /// <summary>
        /// Opens comms inside the try, like RequestProgramPartition, and closes the worker on every
        /// path.
        /// </summary>
        public bool RequestReadPartition(Iprovider provider, IdbPartition partition)
        {
            try
            {
                if (mobjWorker == null)
                {
                    if (!InitialiseComms())
                    {
                        return false;
                    }
                }

                return _radioComms.ReadPartition(provider, partition, mobjWorker, this);
            }
            finally
            {
                this.CloseComms();
            }
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Cleans up only when disposing is true. It cancels and disposes the worker, clears it
        /// through the property so its handlers are detached, then disposes the config decoder in
        /// RadioComms.
        /// </summary>
        protected virtual void Dispose(Boolean disposing)
        {
            if (disposing)
            {
                if (mobjWorker != null)
                {
                    mobjWorker.CancelAsyncCmd();
                    if (mobjWorker != null)
                    {
                        mobjWorker.Dispose();
                        mobjWorker = null;
                    }
                }
                _radioComms.DisposeConfigDecoder();
            }
        }
    }
}
