using System;
using System.Linq;
using System.Collections;
using System.Collections.Generic;
using System.Text;
using Microsoft.VisualBasic;
using System.IO;
using System.Threading;
using ComVectorLib1;
using XpaCore;
using Garteno.XPASerial;
using Garteno.Utilities;
using System.Data;
using Types;
using Properties = TerminalSupportSoftwareResources.Properties;

namespace DataProvider
{
    /// <summary>
    /// Holds one radio session: the device table from the last interrogation, the user's device
    /// selection, whether a session is open (used by ResetRadio), the queues used by binary
    /// asynchronous reads and the partition being read. One instance is meant to drive one radio at
    /// a time, because every method reads and writes these fields and the Worker's shared timeout
    /// without locking.
    /// </summary>
    public class RadioComms
    {
        /// <summary>
        /// Replies to the '^' reset request. ConnectToRadio accepts any of the three;
        /// LogInToProgrammingMode returns ERROR_CMD_LOCKED at once for the killed reply and turns a
        /// login timeout into ERROR_CALL_CONTROL_BUSY for the stunned reply. UnitInProgMode treats
        /// the normal reply as "radio is out of programming mode" and logs in again.
        /// </summary>
        private const string KILLED_RESET_REPLY = "k";
        private const string STUNNED_RESET_REPLY = "s";
        private const string NORMAL_RESET_REPLY = "v";
        /// <summary>
        /// Sent by ConnectToRadio (as a SerialCommand waiting for v, s or k) and by ResetRadio
        /// (waiting only for the normal reply).
        /// </summary>
        private const string RESET_REQUEST = "^";
        /// <summary>
        /// The prompt that ends most text commands; it is the response string for select,
        /// partition, field and read commands and the single byte LogInToProgrammingMode waits for
        /// after '#'.
        /// </summary>
        private const string RADIO_READY_REPLY = ">";

        /// <summary>
        /// ConnectToRadio builds one timeout entry per retry from this, so with clngRESET_TIMEOUT
        /// of 12000 ms it makes at most two reset attempts, about 24 s of waiting.
        /// </summary>
        internal const int NUMBER_OF_RESET_RETRIES = 2;

        /// <summary>
        /// Millisecond timeouts. The partition value is used for the "d" and "p" commands sent
        /// during interrogation; the null-command value bounds the bare carriage return used by
        /// GetConfigString and UnitInProgMode and also device selects, partition selects and the
        /// field-read start command.
        /// </summary>
        private const short clngTIMEOUT_CHANGE_DEVICE_PARTITION = 1000;
        private const short clngTIMEOUT_NULLCOMMAND = 1000;
        // 12 second timeout to allow for squelch check in the background
        private const int clngRESET_TIMEOUT = 12000;
        /// <summary>
        /// Timeout for the '%' step in ChangeRadioState and the "^|%" pair in ReadSSN, which wait
        /// for '-' after a reset. 15000 still fits a short.
        /// </summary>
        private const short clngCCTM_RESET_TIMEOUT = 15000;

        /// <summary>
        /// Short timeout for the programming-mode login in UnitInProgMode, the "te" command in
        /// SetCaps and every voice-annunciation slot command.
        /// </summary>
        private const short COMMAND_TIMEOUT = 2000;

        // Designed to store the serial number, device identifier, product code, database version, etc
        private clsRadioInfo[] _devices; 

        // This stores the Devices we want to talk too, this is used in instances where the radio supports Multick
        private clsRadioInfo[] _selectedDevices;


        // Designed to show if we have an active communications session with a radio that has interrogated successfully and we are currenlty able to comms with this radio
        private bool _connectedToRadio = false;

        /// <summary>
        /// Replaced by a new empty queue at each ReadDatabase call before any device is read, and
        /// null until the first one. ReadItemBinaryAsync enqueues every item whose read it posts,
        /// so after a binary read it lists the items in request order.
        /// </summary>
        private Queue<clsDbItem> _queueOfItemsRead;

        /// <summary>
        /// Exposes the same queue object, not a copy, so code outside this class can dequeue from
        /// it while a read is running.
        /// </summary>
        public Queue<clsDbItem> ItemsThatHaveBeenRead
        {
            get { return _queueOfItemsRead; }
        }

        // this queue stores the items that have had their data read however the data needs to be decoded
        // this queue is a first in first out queue
        private Queue<clsDbItem> _queueOfItemsToDecode;

        /// <summary>
        /// Also replaced by ReadDatabase. Nothing in this class enqueues into it;
        /// ReadItemBinaryAsync only dequeues, decoding each item it finds while its command is
        /// still pending, so items must be placed here from outside through this getter.
        /// </summary>
        public Queue<clsDbItem> ItemsPendingDecode
        {
            get { return _queueOfItemsToDecode; }
        }

        /// <summary>
        /// Set true by ReadItemBinaryAsync after posting a command. This class never sets it back
        /// to false, so that method's wait loop ends only when outside code clears it, the user
        /// cancels or the worker reports an error.
        /// </summary>
        public bool CmdPending = false;
        /// <summary>
        /// The partition whose items are currently being read. ReadDevice and ReadPartition set it
        /// before reading; ReadItemBinaryAsync and ReadPartitionImpl look up each item's
        /// CurrentRecordCount in its item 1, so reading with it unset or stale decodes against the
        /// wrong table.
        /// </summary>
        public Types.IdbPartition Partition;

        /// <summary>
        /// Created lazily by ConfigDecoder and set to null by DisposeConfigDecoder; the next access
        /// then builds a fresh decoder, which also drops whatever LastDecoded held.
        /// </summary>
        private ConfigurationDecoder _configDecoder;

        private ConfigurationDecoder ConfigDecoder
        {
            // The null-coalescing assignment creates the decoder on first use, so GetLastDecoded
            // and ClearLastDecodedConfig work even if no configuration has been decoded yet.
            get { return _configDecoder ?? (_configDecoder = new ConfigurationDecoder()); }
        }

        /// <summary>
        /// Turns a numeric software feature code into display text. RadioReturnedError calls it for
        /// each code listed in the extended info of an ERROR_FEATURE_CANNOT_BE_ENABLED reply.
        /// </summary>
        private readonly Func<int, string> _getSfeDescription;

        /// <summary>
        /// Only stores the lookup delegate; no serial traffic happens until a method is called, and
        /// the device table stays null until InterrogateRadio runs.
        /// </summary>
        public RadioComms(Func<int, string> getSoftwareFeatureDescription)
        {
            _getSfeDescription = getSoftwareFeatureDescription;
        }

        /// <summary>
        /// Reads every selected device's database into objUseThisProvider, offers to read voice
        /// annunciations when the read data says they are enabled, then either resets the radio or
        /// drops back to 19200 baud. Returns the database read result only; declining or failing
        /// the annunciation read does not change it.
        /// </summary>
        public bool ReadRadio(Iinterrogation objInterrogator, Types.Iprovider objUseThisProvider, Worker worker, bool blnResetAfterRead = true)
        {
            // Saved so that UI updates are off only for the duration of the read; the finally
            // block puts it back even if ReadDatabase throws.
            var oldValue = objUseThisProvider.UpdateUIOnFieldChange;
            try
            {
                // don't want to update the UI while reading a radio
                objUseThisProvider.UpdateUIOnFieldChange = false;
                // Uses _selectedDevices if already set, otherwise prompts; it also sets up the
                // binary mode and baud rate through SetCaps before reading.
                var bytReadDatabaseResult = ReadDatabase(objInterrogator, objUseThisProvider, worker);
                // Restored here, before the annunciation prompts, so the UI reacts normally to
                // anything changed after the database read; the finally block restores it again
                // for the exception path.
                objUseThisProvider.UpdateUIOnFieldChange = oldValue;
                // The check needs item 239 to exist in the read data and then looks at the
                // DSDBM_VOICE_ANNUNCIATION field of item 38 in the head partition, record 1; only
                // the value 1 triggers the prompt. The && stops the item lookup when the database
                // read failed.
                if (bytReadDatabaseResult && ((Types.IPartitionReader)objUseThisProvider).Items.Exists(239))
                {
                    var partition37 = objUseThisProvider.HeadPartition;
                    if (partition37.Items[38].Fields["DSDBM_VOICE_ANNUNCIATION"].get_ValueLong(1) == 0x1)
                    {
                        var text = objInterrogator.TransMessage.MsgBox(Properties.Resources.VoiceAnnunciationsAreEnabledOnThisTerminalDoYouWishToDownloadThem,
                            (MsgBoxStyle)((int)MsgBoxStyle.YesNo | (int)MsgBoxStyle.Information), 
                            Properties.Resources.VoiceAnnunciations);
                        // Yes reads every slot the provider lists; No only shows a warning and the
                        // method continues with the reset step.
                        if (text == MsgBoxResult.Yes)
                        {
                            ReadAnnunciations(objInterrogator, objUseThisProvider, worker);
                        }
                        else
                        {
                            // The warning uses OK-only plus exclamation flags combined through int
                            // because MsgBoxStyle values are flags.
                            objInterrogator.TransMessage.MsgBox(Properties.Resources.NotDownloadingTheVoiceAnnunciationsWarning,
                                (MsgBoxStyle)((int)MsgBoxStyle.OkOnly | (int)MsgBoxStyle.Exclamation), Properties.Resources.VoiceAnnunciations);
                        }
                    }
                }

                // The non-short-circuit | evaluates both sides; the reset happens when the caller
                // asked for it or when the user cancelled, so a cancelled read never leaves the
                // radio in programming mode even with blnResetAfterRead false.
                if (blnResetAfterRead | objInterrogator.UserCancelledCommsAction)
                {
                    // ResetRadio sends through SendCommand, which calls ResetRadioCommsFlags
                    // before sending; the cancel flag is copied first and written back after the
                    // reset so the caller still sees the cancellation.
                    bool userCancelled = objInterrogator.UserCancelledCommsAction;
                    ResetRadio(objInterrogator, worker, false);
                    // Dropping the selection makes the next read, program or feature call ask for
                    // devices again.
                    ClearDeviceSelection();
                    objInterrogator.UserCancelledCommsAction = userCancelled;
                }

                // When the session is kept open the radio is switched back to 19200 baud through
                // the binary 0x93 command so later text commands work at the default rate; after a
                // cancel this runs in addition to the reset above.
                if (!blnResetAfterRead)
                {
                    // set the baud rate to 19200 so we are no longer in binary comms
                    ChangeBaud(objInterrogator, worker, 19200);
                }

                // The finally block still runs after this return and restores the UI update flag a
                // second time.
                return bytReadDatabaseResult;
            }
            finally
            {
                // Guarantees the provider never stays in "no UI update" mode after an exception
                // from ReadDatabase or the prompts.
                objUseThisProvider.UpdateUIOnFieldChange = oldValue;
            }
        }

        /// <summary>
        /// Reads each slot the provider lists in full and hands all of them to the provider at
        /// once. The progress bar has one unit per slot: each slot pings 0 before and 1 after its
        /// read.
        /// </summary>
        private void ReadAnnunciations(Iinterrogation interrogator, Types.Iprovider provider, Worker worker)
        {
            // slots may be enumerated twice (Count and the loop), so it should be a stable
            // sequence.
            IEnumerable<int> slots = provider.GetSlotNumbers();
            List<Types.ISlotData> dataList = new List<Types.ISlotData>();
            Types.ISlotData slotData = null;
            interrogator.ProgressBarStart(slots.Count(), Properties.Resources.VoiceAnnunciation_Reading);
            foreach (int slotNum in slots)
            {
                interrogator.SendProgressPing(0, string.Format(Properties.Resources.VoiceAnnunciation_ReadingSlot, slotNum), string.Empty);
                slotData = ReadSlot(interrogator, worker, slotNum);
                interrogator.SendProgressPing(1, string.Format(Properties.Resources.VoiceAnnunciation_ReadingSlot, slotNum), string.Empty);
                // ReadSlot returns null after any error or parse failure; the method then returns
                // at once and the slots already read are discarded, so the provider gets either
                // every slot or none.
                if (slotData == null)
                {
                    return;
                }
                dataList.Add(slotData);
            }
            // Only reached when every slot read succeeded.
            provider.ProcessReadAnnunciations(dataList);
        }

        /// <summary>
        /// Sends "dNN" with a two-digit device number and a 1000 ms timeout. Returns true for OK,
        /// invalid parameter, timeout and user cancel, so a missing reply is not treated as failure
        /// here; any other radio error is reported and returns false. The result code is stored in
        /// RadioError either way, which is what ProgramDevice inspects.
        /// </summary>
        private bool SelectDevice(Iinterrogation interrogator, Worker worker, int deviceNumber)
        {
            // Device 3 gives "03", so the command becomes "d03" followed by a carriage return;
            // values of 100 or more would give three digits.
            string strInput = String.Format("{0:00}", deviceNumber);

            //Select the Device
            string reply = string.Empty;
            // The command string and ">" are turned into one SerialCommand; .Result takes the
            // eRadioResult out of the RadioResponse.
            eRadioResult result = SendAsync(interrogator, CommandResponsePairStringsToCommandEnumerable("d" + strInput + '\r', ">"), clngTIMEOUT_CHANGE_DEVICE_PARTITION, ref reply, worker).Result;

            var bResult = true;
            // These four results are tolerated, which lets callers continue past devices that do
            // not accept the select.
            switch (result)
            {
                case eRadioResult.ERROR_USER_CANCELLED:
                case eRadioResult.ERROR_RPI_TIMEOUT:
                case eRadioResult.ERROR_CMD_OK:
                case eRadioResult.ERROR_CMD_INVALID_PARAMETER:
                    break;
                default:
                    RadioReturnedError(result);
                    bResult = false;
                    break;
            }
            // Stored even on the tolerated codes so callers can check what actually happened.
            interrogator.RadioError = result;
            return bResult;
        }

        /// <summary>
        /// Reads item 39 of the given device and partition as the actual database version.
        /// </summary>
        private string ReadActualDbVersion(Iinterrogation interrogator, Worker worker, int partitionDevice, int partitionNumber, ref bool readWriteProtectionEnabled)
        {
            // The device number is used directly as the device to select (isDeviceId true in the
            // five-argument path below).
            return ReadActualDbVersion(interrogator, worker, partitionDevice, partitionNumber, 39, ref readWriteProtectionEnabled);
        }
        /// <summary>
        /// Reads the calibration database version from item 0x2F of partition 0; the
        /// read/write-protection flag from this read is not kept. Convert.ToInt32("00") is just 0.
        /// </summary>
        private string ReadActualCalDbVersion(Iinterrogation interrogator, Worker worker, int partitionDevice)
        {
            bool unused = false;
            return ReadActualDbVersion(interrogator, worker, partitionDevice, Convert.ToInt32("00"), 0x2F, ref unused);
        }
        /// <summary>
        /// Reads field 0, one record, of the given item through the field-read protocol and turns
        /// the reply into a four-digit version string. Returns that string on success, an empty
        /// string when the radio says the item or parameter does not exist, and null (after
        /// reporting the error) for anything else; callers treat null as a failed interrogation.
        /// </summary>
        private string ReadActualDbVersion(Iinterrogation interrogator, Worker worker, int partitionDevice, int partitionNumber, int itemNumber, ref bool readWriteProtectionEnabled)
        {
            string result = string.Empty;
            // isDeviceId true means SelectPartition sends "d" with partitionDevice as-is rather
            // than looking up a device of that type.
            eRadioResult eResultCode = ReadField(interrogator, partitionDevice, partitionNumber, itemNumber, 0, 1, worker, ref result, true, ref readWriteProtectionEnabled);
            switch (eResultCode)
            {
                case eRadioResult.ERROR_CMD_OK:
                    // Characters 9-10 are placed before characters 7-8, swapping the two byte
                    // pairs; for example "3412" at positions 7-10 becomes "1234" before
                    // conversion, and the number is padded to four digits.
                    result = string.Format("{0:0000}", CommonGlobals.ConvertHexToNumericInteger(Strings.Mid(result, 9, 2) + Strings.Mid(result, 7, 2)));
                    // A version equal to the Info_VersionFormat resource string is treated as "no
                    // version" and returned as empty.
                    if (result == Properties.Resources.Info_VersionFormat)
                    {
                        result = string.Empty;
                    }
                    break;
                // An unknown item is not an error: the device simply has no such version, so empty
                // is returned.
                case eRadioResult.ERROR_CMD_INVALID_PARAMETER:
                case eRadioResult.ERROR_ITEM_UNKNOWN:
                    result = string.Empty;
                    break;
                // null here is the failure signal InterrogateRadio looks for.
                default:
                    RadioReturnedError(eResultCode);
                    result = null;
                    break;
            }
            return result;
        }

        /// <summary>
        /// Reads item 34 and extracts a serial number from it. Returns the eight-digit number on
        /// success, empty when the radio does not know the item, and null after reporting any other
        /// error. readWriteProtectionEnabled is set if the read needed an authorisation challenge.
        /// </summary>
        private string ReadItem34SerialNumber(Iinterrogation interrogator, Worker worker, ref bool readWriteProtectionEnabled)
        {
            string serialNumber = null;
            // The provider is null, so no description is shown in the progress text.
            eRadioResult eResultCode = ReadItem(interrogator, 34, ref serialNumber, worker, null, ref readWriteProtectionEnabled);
            switch (eResultCode)
            {
                case eRadioResult.ERROR_CMD_OK:
                    // The four byte pairs at characters 13-14, 11-12, 9-10 and 7-8 are joined in
                    // reverse order. For positions 7-14 reading "39300000", the joined text is
                    // "00003039" before conversion, and the result is padded to eight digits.
                    serialNumber = string.Format("{0:00000000}", CommonGlobals.ConvertHexToNumericInteger(Strings.Mid(serialNumber, 13, 2) + Strings.Mid(serialNumber, 11, 2) + Strings.Mid(serialNumber, 9, 2) + Strings.Mid(serialNumber, 7, 2)));
                    break;
                // Missing item gives empty, which InterrogateRadio accepts without failing the
                // device.
                case eRadioResult.ERROR_CMD_INVALID_PARAMETER:
                case eRadioResult.ERROR_ITEM_UNKNOWN:
                    serialNumber = string.Empty;
                    break;
                // null is the "interrogation failed" signal; RadioReturnedError has already shown
                // a message.
                default:
                    RadioReturnedError(eResultCode);
                    serialNumber = null;
                    break;
            }
            return serialNumber;
        }

        /// <summary>
        /// Interrogates the radio and returns the devices that were found
        /// </summary>
        /// <param name="interrogator"></param>
        /// <param name="worker"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public IEnumerable<clsRadioInfo> InterrogateRadioForDevices(Iinterrogation interrogator, Worker worker)
        {
            // Runs InterrogateRadio without programming or reading, so no device selection prompt
            // and no version comparison happen. On success it returns the _devices field itself,
            // which later interrogations replace; on failure it returns null. The radio is reset
            // afterwards unless the interrogator's StayConnected is set.
            clsRadioInfo info = InterrogateRadio(interrogator, worker, false);
            if (info.InterrogationSuccessful)
            {
                return _devices;
            }
            return null;
        }

        /// <summary>
        /// Connects in programming mode, lists the devices, then for each device selects it, reads
        /// its configuration string, serial number and database versions into _devices. For
        /// programming or reading it may ask the user to pick devices and checks that the chosen
        /// devices share a database version, then merges all devices into the returned record. The
        /// first device that fails stops the loop and the result's InterrogationSuccessful is
        /// false. The radio is reset when the interrogator is not told to stay connected or when
        /// anything failed.
        /// </summary>
        public clsRadioInfo InterrogateRadio(Iinterrogation objInterrogator, Worker objWorker, bool blnProgramming = false, bool reading = false)
        {
            // Filled by GetConfigString with the raw item 0 reply for the current device.
            string strConfigData = string.Empty;

            // This will look for the product types that exist on the radio before we read the other partitions
            int[,] lngDevices = null;
            string reply = string.Empty;
            // Starts as OK and is only updated for devices with product number 0, so devices with
            // another product number are judged by the result left from an earlier device.
            eRadioResult result = eRadioResult.ERROR_CMD_OK;
            bool bResult = false;
            //If multi-device then we assume they are all the same - otherwise find the one which was connected over.
            bool deviceInfoSuccess = false;

            bool bReadWriteProtectionEnabled = false;
            // One record is reused for every device: it is overwritten per device, cloned into
            // _devices[i], and at the end overwritten again with the merged values from
            // UpdateRadioInfoForMultipleDevices.
            clsRadioInfo interrogationRadioInfo = new clsRadioInfo();
            // Serial number of the last product-0 device seen; devices with another product number
            // copy it, so it only has a value for them if a product-0 device came earlier in the
            // list.
            var masterDeviceSerialNumber = 0;
            // Stays false when the device list cannot be read, since the block that sets it is
            // skipped.
            interrogationRadioInfo.InterrogationSuccessful = false;

            // Attempt to connect to the radio
            bool connectionSuccess = ConnectToRadio(objInterrogator, objWorker, true);

            // interrogate radio to find active devices
            bool deviceListSuccess = connectionSuccess && RadioActiveDeviceList(objInterrogator, ref lngDevices, objWorker);
            // lngDevices has three rows per device column: row 0 the device id, row 1 the product
            // number, row 2 the extra byte from the device list.
            if (deviceListSuccess)
            {
                // Starts true and is ANDed with each device's success, so one failing device makes
                // the whole interrogation fail.
                bResult = true;
                // One entry per column of lngDevices; entries after a failing device are never
                // created and stay null.
                _devices = new clsRadioInfo[lngDevices.GetLength(1)];
                // Any earlier selection is dropped because the device table is rebuilt; the prompt
                // below or a later operation will ask again.
                _selectedDevices = null;

                // Devices are handled in the order the radio listed them.
                for (int i = 0; i < _devices.Length; i++)
                {
                    _devices[i] = new clsRadioInfo();
                    deviceInfoSuccess = false;
                    // Set before anything else so the entry has its id even if the rest of the
                    // interrogation for it fails.
                    _devices[i].DeviceId = lngDevices[0, i];

                    // Select the Device - note that SelectDevice returns true as long as we receive a valid response
                    SelectDevice(objInterrogator, objWorker, lngDevices[0, i]);

                    // moving from device x to device y 
                    if (lngDevices[1, i] == 0)
                    {
                        //' Read the Radio Control/NV Requests Product Partition
                        result = SendAsync(objInterrogator,
                            CommandResponsePairStringsToCommandEnumerable("p01" + '\r', ">"), clngTIMEOUT_CHANGE_DEVICE_PARTITION, ref reply, objWorker).Result;

                        // Cancel and timeout are tolerated here; the if below only proceeds on OK
                        // or invalid parameter, so those two still stop this device.
                        switch (result)
                        {
                            case eRadioResult.ERROR_USER_CANCELLED:
                            case eRadioResult.ERROR_RPI_TIMEOUT:
                            case eRadioResult.ERROR_CMD_OK:
                                break;
                            default:
                                RadioReturnedError(result);
                                break;
                        }
                        // Recorded so the caller can see why the interrogation stopped.
                        objInterrogator.RadioError = result;
                    }

                    // Non-short-circuit | is only a logical OR of two comparisons here. Invalid
                    // parameter is accepted because some devices do not have the partition
                    // selected above.
                    if (result == eRadioResult.ERROR_CMD_OK | result == eRadioResult.ERROR_CMD_INVALID_PARAMETER)
                    {
                        //Call control wants this info first
                        var cctmUnitInMonitor = true;
                        // cctmUnitInMonitor is passed as true, which tells GetConfigString the
                        // connection already exists so it does not run ConnectToRadio again.
                        if (GetConfigString(objInterrogator, ref strConfigData, objWorker, ref cctmUnitInMonitor))
                        {
                            // A cancel during the config read leaves deviceInfoSuccess false,
                            // which ends the loop below.
                            if (!objInterrogator.UserCancelledCommsAction)
                            {
                                // Cleared so a serial from a previous device does not carry over
                                // into this one.
                                interrogationRadioInfo.SerialNumber = 0;

                                interrogationRadioInfo.DeviceId = lngDevices[0, i];

                                // DecodeConfigData fills the shared record from the item 0 reply;
                                // a decode failure leaves deviceInfoSuccess false.
                                if (ConfigDecoder.DecodeConfigData(strConfigData, interrogationRadioInfo))
                                {
                                    deviceInfoSuccess = true;
                                    // Only product-0 devices get the serial number and calibration
                                    // reads; other products get an empty calibration version and
                                    // borrow the master serial further down.
                                    if (lngDevices[1, i] == 0)
                                    {
                                        // Only these three programming tiers are asked for item
                                        // 34; other tiers keep a serial of 0 at this point.
                                        if (interrogationRadioInfo.ProgTier == "TM9000" | interrogationRadioInfo.ProgTier == "TP9000" | interrogationRadioInfo.ProgTier == "TM8200")
                                        {
                                            // attempt to read Item 34, don't fail if item 34 cannot be interrogated
                                            string serial = ReadItem34SerialNumber(objInterrogator, objWorker, ref bReadWriteProtectionEnabled);
                                            // An empty serial (item unknown) leaves the serial at
                                            // 0 without failing the device.
                                            if (!string.IsNullOrEmpty(serial))
                                            {
                                                // The eight-digit string from ReadItem34SerialNumber
                                                // is converted back to an int, dropping the padding.
                                                interrogationRadioInfo.SerialNumber = Convert.ToInt32(serial);
                                                // store the raw value here so it can be displayed in the Validation info
                                                ConfigDecoder.LastDecoded.SerialNumber = Convert.ToInt32(serial);
                                            }
                                            // null means the read failed for a reason other than
                                            // an unknown item, which fails this device.
                                            if (serial == null) //the unknown value returns a null, as does never getting a valid value back
                                            {
                                                deviceInfoSuccess = false;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // Non-product-0 devices never have a calibration database
                                        // read, so their version is emptied rather than left from
                                        // the decoded config.
                                        interrogationRadioInfo.CalibrationDatabaseVersion = string.Empty;
                                    }

                                    // Copies the record as it stands into the device table, so
                                    // _devices[i] keeps this device's values even though the
                                    // shared record is reused for the next device.
                                    interrogationRadioInfo.CloneTo(_devices[i]);
                                    // The version read is skipped once the device has already
                                    // failed.
                                    if (deviceInfoSuccess)
                                    {
                                        //Read Actual Database Version
                                        int partition;
                                        // Product-0 devices have their database in partition 1,
                                        // others in partition 0.
                                        if(lngDevices[1,i] == 0)
                                        {
                                            partition = 0x1;
                                        }
                                        else
                                        {
                                            partition = 0x0;
                                        }
                                        // The protection flag is passed by reference, so a
                                        // challenge here also marks the radio as protected.
                                        var strConfigDataString = ReadActualDbVersion(objInterrogator, objWorker, interrogationRadioInfo.DeviceId, partition, ref bReadWriteProtectionEnabled);
                                        // Written both into the device table and into the
                                        // decoder's last decoded record, which is what
                                        // GetLastDecoded hands out.
                                        _devices[i].ActualDatabaseVersion = strConfigDataString;
                                        ConfigDecoder.LastDecoded.ActualDatabaseVersion = strConfigDataString;
                           
                                        // null means a real radio error; an empty version is still
                                        // accepted.
                                        if (strConfigDataString == null)
                                        {
                                            deviceInfoSuccess = false;
                                        }
                                    }

                                    // Product-0 devices are treated as the master: their serial is
                                    // kept for the other devices and their protection flag is
                                    // stored.
                                    if (lngDevices[1, i] == 0)
                                    {
                                        //Save the serial number for each device - we check at the end that the master process has some serial number
                                        masterDeviceSerialNumber = interrogationRadioInfo.SerialNumber;
                                        // Carries the flag collected from any challenge seen so
                                        // far in this interrogation.
                                        interrogationRadioInfo.ReadWriteProtectionEnabled = bReadWriteProtectionEnabled;
                                        // The calibration read is skipped once the device has
                                        // failed.
                                        if (deviceInfoSuccess)
                                        {
                                            //Read Actual Calibration Database Version
                                            var strConfigDataString = ReadActualCalDbVersion(objInterrogator, objWorker, interrogationRadioInfo.DeviceId);
                                            // Written into the device table and the decoder's last
                                            // decoded record, like the main version above.
                                            _devices[i].ActualCalibrationDatabaseVersion = strConfigDataString;
                                            ConfigDecoder.LastDecoded.ActualCalibrationDatabaseVersion = strConfigDataString;
                                            // A null calibration version fails the device just
                                            // like a null database version.
                                            if (strConfigDataString == null)
                                            {
                                                deviceInfoSuccess = false;
                                            }
                                        }
                                    } //do not read Actual Cal DB for the cctm part
                                    else
                                    {
                                        // Non-product-0 devices count as successful once their
                                        // config decoded, whatever happened above, and take the
                                        // master device's serial.
                                        deviceInfoSuccess = true;
                                        interrogationRadioInfo.SerialNumber = masterDeviceSerialNumber;
                                    }

                                }
                            }
                        }
                    }
                    // need to determine that all of the radios were successfully interrogated
                    bResult = bResult & deviceInfoSuccess;
                    // The loop stops at the first failing device; the remaining _devices entries
                    // stay null.
                    if (!bResult)
                    {
                        break;
                    }
                }
                // for programming or reading we need to check if the devices match and then give them an overall  summary of these radios
                if (blnProgramming || reading)
                {
                    // The prompt only appears when there are more than two devices, all were
                    // interrogated successfully and nothing is selected yet; with two or fewer
                    // GetSelectedDevices is not called here.
                    if (bResult && _devices.Length > 2 && !AreDevicesSelected())
                    {
                        // Reset by GetSelectedDevices only if the prompt was shown; it is not used
                        // after the call.
                        bool cancelled = true;
                        // Single selection is requested; blnProgramming is passed on as the band
                        // check flag.
                        if (GetSelectedDevices(false, ref _selectedDevices, ref cancelled, blnProgramming))
                        {
                            // get the serial number in case we didn't get one, multiple devices self interrogation may not return this value, so we have to get it from the other device
                            foreach (clsRadioInfo devInfo in _selectedDevices)
                            {
                                // Picks the first selected device with a non-zero serial, since
                                // some devices in a multi-device radio do not report one.
                                if (devInfo.SerialNumber != 0)
                                {
                                    masterDeviceSerialNumber = devInfo.SerialNumber;
                                    break;
                                }
                            }
                        }
                        else
                        {
                            // No selection (or a cancelled prompt) fails the whole interrogation.
                            bResult = false;
                        }
                    }
                }
                // The merged summary covers every device by default.
                var arrRadioInfoToUpdate = _devices;
                // Only the selected devices are summarised, and only when a selection exists and
                // this is not a programming interrogation; programming always summarises every
                // device.
                if (!(_selectedDevices == null | blnProgramming))
                {
                    arrRadioInfoToUpdate = _selectedDevices;
                }

                // Version checks and merging happen only after every device succeeded.
                if (bResult)
                {
                    // Reading compares the versions actually read from the radios; more than one
                    // distinct value stops the read.
                    if (reading && !VersionsMatch(arrRadioInfoToUpdate, device => device.ActualDatabaseVersion))
                    {
                        // Shown through the global message object with critical style; the
                        // interrogation is then marked failed.
                        modProjectGlobals.gobjMsg.MsgBox(Properties.Resources.Info_DatabaseVersionsOfDevicesAreDifferentReading, MsgBoxStyle.Critical);
                        bResult = false;
                    }
                    else if (blnProgramming && !VersionsMatch(arrRadioInfoToUpdate, device => device.DatabaseVersion))
                    {
                        // Programming compares the decoded database versions instead of the actual
                        // ones.
                        modProjectGlobals.gobjMsg.MsgBox(Properties.Resources.Info_DatabaseVersionsOfDevicesAreDifferentProgramming, MsgBoxStyle.Critical);
                        bResult = false;
                    }
                    else
                    {
                        // The shared record is overwritten with pipe-joined values from all
                        // devices and DeviceId 0.
                        UpdateRadioInfoForMultipleDevices(interrogationRadioInfo, arrRadioInfoToUpdate);
                        // The merged record keeps the master serial, or the one taken from the
                        // selection.
                        interrogationRadioInfo.SerialNumber = masterDeviceSerialNumber;
                    }
                }

                // The flag is only set inside the device-list branch, so a failed list leaves it
                // false.
                interrogationRadioInfo.InterrogationSuccessful = bResult;
            } // end of if for devicesuccess

            // Non-short-circuit |: the radio is reset unless the caller wants to stay connected
            // and everything succeeded.
            if (!objInterrogator.StayConnected | !bResult)
            {
                ResetRadio(objInterrogator, objWorker);
            }
            // Always returns a record; callers must check InterrogationSuccessful.
            return interrogationRadioInfo;
        }

        /// <summary>
        /// True when all devices report the same version: the versions are projected, made distinct
        /// and checked with HasOnlyOneElement. Two devices with "0012" and "0012" give one distinct
        /// value; "0012" and "0013" give two. A null version counts as its own distinct value.
        /// </summary>
        private bool VersionsMatch(clsRadioInfo[] deviceInfo, Func<clsRadioInfo, string> getVersion)
        {
            var versions = deviceInfo.Select(device => getVersion(device)).Distinct();
            return versions.HasOnlyOneElement();
        }

        /// <summary>
        /// Overwrites radioInfoToUpdate with pipe-separated lists built from allDevices, in array
        /// order. Expects a non-empty array, because each list has its last character removed with
        /// Strings.Left, which rejects the length -1 an empty list would give.
        /// </summary>
        private void UpdateRadioInfoForMultipleDevices(clsRadioInfo radioInfoToUpdate, clsRadioInfo[] allDevices)
        {
            //convert an array of parameters into a concatenated version of each parameter
            string strSoftwareVersions = string.Empty;
            // Every list gets a '|' after each device's value and the last '|' is cut off
            // afterwards.
            string strCalDatabaseVersions = string.Empty;
            string strHardwareRevisions = string.Empty;
            string strProductCodes = string.Empty;
            string strDatabaseVersions = string.Empty;
            string strActualDatabaseVersion = string.Empty;
            string strActualCalDatabaseVersion = string.Empty;
            string strRadioOptions = string.Empty;
            string strIdealSchemaName = string.Empty;
            // For two devices with software versions "1.0" and "2.0" the list becomes "1.0|2.0|"
            // and is stored as "1.0|2.0".
            foreach (clsRadioInfo device in allDevices)
            {
                strSoftwareVersions += device.SoftwareVersion + "|";
                // Devices without a calibration version are left out of the list instead of adding
                // an empty entry.
                if (!string.IsNullOrEmpty(device.CalibrationDatabaseVersion))
                {
                    strCalDatabaseVersions += device.CalibrationDatabaseVersion + "|";
                }
                strHardwareRevisions += device.HardwareRevisionFull + "|";
                strProductCodes += device.ProductCodeFull + "|";
                strRadioOptions += device.RadioOption + "|";
                //although we don't support multi-device database uploads, we still need to store the actual version in case of backup
                if (device.ActualDatabaseVersion != device.DatabaseVersion) { strActualDatabaseVersion = device.ActualDatabaseVersion; }
                // For the actual versions only one value survives: the last device whose actual
                // version differs from its expected version, or empty when every device matches.
                if (device.ActualCalibrationDatabaseVersion != device.CalibrationDatabaseVersion) { strActualCalDatabaseVersion = device.ActualCalibrationDatabaseVersion; }

                // Each device contributes "combined,combinedCalibration", so two devices give
                // something like "A,B|C,D" after trimming.
                strDatabaseVersions += device.CombinedDatabaseVersion + "," + device.CombinedCalibrationDatabaseVersion + "|";
                strIdealSchemaName += device.CombinedSchemaName + "|";
            }

            radioInfoToUpdate.SoftwareVersion = Strings.Left(strSoftwareVersions, strSoftwareVersions.Length - 1);
            radioInfoToUpdate.DatabaseVersion = Strings.Left(strDatabaseVersions, strDatabaseVersions.Length - 1);
            // Without any calibration versions the record keeps whatever calibration version it
            // already had.
            if (!string.IsNullOrEmpty(strCalDatabaseVersions))
            {
                radioInfoToUpdate.CalibrationDatabaseVersion = Strings.Left(strCalDatabaseVersions, strCalDatabaseVersions.Length - 1);
            }

            radioInfoToUpdate.HardwareRevisionFull = Strings.Left(strHardwareRevisions, strHardwareRevisions.Length - 1);
            radioInfoToUpdate.ProductCodeFull = Strings.Left(strProductCodes, strProductCodes.Length - 1);
            radioInfoToUpdate.ActualCalibrationDatabaseVersion = strActualCalDatabaseVersion;
            radioInfoToUpdate.ActualDatabaseVersion = strActualDatabaseVersion;
            // This list is assigned as built, without the trailing-pipe trim the other lists get.
            radioInfoToUpdate.RadioOption = strRadioOptions;
            radioInfoToUpdate.IdealSchemaName = Strings.Left(strIdealSchemaName, strIdealSchemaName.Length - 1);
            // DeviceId 0 marks the record as a summary of several devices rather than one device.
            radioInfoToUpdate.DeviceId = 0;
        }

        /// <summary>
        /// This function writes the binary database to the radio 
        /// </summary>
        /// <param name="objInterrogator"></param>
        /// <param name="providerForProgramming">The database we wish to write to the radio</param>
        /// <param name="providerForReading"></param>
        /// <param name="worker"></param>
        /// <param name="programmingParams"></param>
        public bool ProgramRadio(Iinterrogation objInterrogator, Types.Iprovider providerForProgramming, 
            Types.Iprovider providerForReading, Worker worker, XpaCore.ProgrammingParameters programmingParams)
        {
            // Lists the devices, makes sure a selection exists (prompting with multi-select and
            // band check), sets binary mode and packet size through SetCaps, then programs every
            // matching partition of each selected device and, if the database has voice
            // annunciations enabled, writes the slots. Afterwards it resets the radio or returns
            // to 19200 baud as the programming parameters say, and always clears the selection.
            // Expects _devices from an earlier InterrogateRadio, since it is indexed alongside the
            // new device list.
            bool bResult = false;

            Types.IdbPartition pCurrentPartition = null;
            // The list is read before the selection check, but its result is only looked at after
            // a possible prompt.
            bool deviceListSuccess = false;

            // This will look for the product types that exist on the radio before we read the other partitions
            int[,] lngDevices = null;
            
            // This store the device id that we will tell the radio we want to talk too.
            int lngID = 0;

            // This store the device type that we will used to know which device to talk too 
            int lngType = 0;

            bool bUserCancelled = false;
            bool bReadWriteProtectionEnabled = false;
            int ItemSize = 0;
            int TotalPacketCount = 0;

            // This will look for the product types that exist on the radio before we read the other partitions
            deviceListSuccess = RadioActiveDeviceList(objInterrogator, ref lngDevices, worker);
            // A selection from an earlier interrogation is reused; otherwise the user is asked,
            // allowing several devices.
            if (!AreDevicesSelected())
            {
                //If multi-device then ask the user to select a device
                if (!GetSelectedDevices(true, ref _selectedDevices, ref bUserCancelled, true))
                {
                    // Only a real cancel sets the interrogator flag; an empty selection just
                    // fails.
                    if (bUserCancelled)
                    {
                        // This will have been set by the GetSelectedDevices function
                       objInterrogator.UserCancelledCommsAction = true;
                    }
                    // Leaves programming mode before giving up, so the radio is not left waiting.
                    ResetRadio(objInterrogator, worker);
                    return false;
                }
            }

            // A failed device list skips programming; the code after the else still runs the reset
            // and clears the selection.
            if (deviceListSuccess)
            {
                bResult = true;
                // Saved so the provider's current partition can be restored after ProgramDevice
                // has moved through the others.
                pCurrentPartition = providerForProgramming.colPartitions.CurrentPartition;

                // Capabilities come from the first device whose row-2 byte is 255; this decides
                // binary mode and packet length for every later write. If none matches, the
                // earlier globals and a false binary flag remain.
                for (int i = 0; i < _devices.Length; i++)
                {
                    // Row 2 holds the extra byte read from the device list by
                    // RadioActiveDeviceList.
                    if (lngDevices[2, i] == 255)
                    {
                        SetCaps(_devices[i], ref bReadWriteProtectionEnabled, objInterrogator, worker);
                        break;
                    }
                }

                //Determine the progress indicator size
                foreach (var device in _selectedDevices)
                {
                    // Device id and type are taken from the selected device record, not from the
                    // fresh list.
                    lngID = device.DeviceId;
                    // The device type from the product code decides which partitions belong to
                    // this device.
                    lngType = modRadioIdentification.DeviceTypeFromHIS(device.ProductCodeFull);

                    // The radio assembly partition is never programmed, so it is excluded from the
                    // packet count too.
                    foreach (Types.IdbPartition partition in providerForProgramming.colPartitions.Cast<Types.IdbPartition>()
                            .Where(partition => partition.Name != "DSDBM_RADIO_ASSEMBLY"))
                    {
                        if (partition.DeviceType == lngType)
                        {
                            // The torso partition is compared by reference because
                            // ShouldIgnoreItem treats torso items differently.
                            var isTorso = ReferenceEquals(partition, providerForProgramming.TorsoPartition);

                            // Items one and two are regenerated here, before sizing and before
                            // ProgramDevice writes this partition.
                            partition.GeneratePhoenixItemOne();
                            partition.GeneratePhoenixItemTwo();

                            foreach (Types.IdbItem item in partition.Items)
                            {
                                // Items the parameters exclude are not counted, matching the skip
                                // in ProgramPartition.
                                if (programmingParams.ShouldIgnoreItem(isTorso, item.ItemID)) continue;
                                
                                // Derived items and item 0 are never written, so they add no
                                // packets.
                                if (!item.Derived && item.ItemID != 0)
                                {
                                    clsDbItem oItem = (clsDbItem)item;
                                    // Fills the item's binary buffer from its current values; the
                                    // buffer length is the size that will be sent.
                                    oItem.SetDataToBuffer();
                            
                                    ItemSize = oItem.BinData.Length;
                            
                                    if (ItemSize != 0)
                                    {
                                        // Each item needs ceiling(size / packet length) packets; a
                                        // 600-byte item with 255-byte packets needs 3. Empty items
                                        // add none.
                                        TotalPacketCount += (int)Math.Ceiling((ItemSize / (double)modProjectGlobals.glngMaxPacketLength));
                                    }
                                }
                            }
                        }
                    }
                }

                // The progress bar maximum is the packet total across all selected devices.
                objInterrogator.ProgressBarStart(TotalPacketCount, Properties.Resources.Info_ProgrammingRadioCaption);

                foreach (var device in _selectedDevices) 
                {
                    lngID = device.DeviceId;
                    lngType = modRadioIdentification.DeviceTypeFromHIS(device.ProductCodeFull);
                    // Each selected device is programmed in turn; the first failure stops the
                    // rest, leaving earlier devices already written.
                    if (!ProgramDevice(objInterrogator, lngID, lngType, providerForProgramming, providerForReading, bReadWriteProtectionEnabled, worker, programmingParams)) 
                    {
                        // Later devices are skipped, but the reset or baud change below still
                        // runs.
                        bResult = false;
                        break;
                    }
                }

                //Make sure previous selection is still set
                providerForProgramming.SetCurrentPartition(pCurrentPartition.DeviceType, pCurrentPartition.PartitionNumber);
            }
            else
            {
                // No device list means nothing was programmed.
                bResult = false;
            }

            // Annunciations are only written after a fully successful database write and only when
            // item 239 exists.
            if(bResult && ((Types.IPartitionReader)providerForProgramming).Items.Exists(239))
            {
                var partition37 = providerForProgramming.HeadPartition;
                // Same check as in ReadRadio: field DSDBM_VOICE_ANNUNCIATION of item 38 in the
                // head partition, record 1, equal to 1.
                if (partition37.Items[38].Fields["DSDBM_VOICE_ANNUNCIATION"].get_ValueLong(1) == 0x1)
                {
                    // The overall result becomes the annunciation result, so a slot write failure
                    // fails programming even though the database was written.
                    bResult = WriteAnnunciations(providerForProgramming, objInterrogator, worker);
                }
            }

            // Resetting ends the session; otherwise the radio stays connected but is returned to
            // 19200 baud.
            if (programmingParams.ResetRadioAfterProgramming)
            {
                //reset the radio and end the programming session
                ResetRadio(objInterrogator, worker);
            }
            else
            {
                // Switches the radio and the worker back to the default rate used by text
                // commands.
                ChangeBaud(objInterrogator, worker, 19200);
            }

            // Always dropped so the next operation starts with a fresh selection.
            ClearDeviceSelection();
            return bResult;
        }

        /// <summary>
        /// Writes the provider's annunciation slots to the radio. Returns true when the provider
        /// has no slots. Otherwise it checks the radio's slot count, reads the header of each slot
        /// the provider uses, asks the provider which slots need loading, writes each of them and
        /// finally marks the slots valid; any step failing shows a message and returns false.
        /// </summary>
        private bool WriteAnnunciations(Types.Iprovider provider, Iinterrogation interrogator, Worker worker)
        {
            IEnumerable<int> providerSlots = provider.GetSlotNumbers();
            IList<Types.ISlotData> slotList = new List<Types.ISlotData>();
            // Nothing to write counts as success, so programming is not failed by an empty
            // annunciation set.
            if (!providerSlots.Any())
            {
                return true;
            }

            // Firstly get the slot count in the radio
            int radioSlotCount = GetNumberOfSlots(interrogator, worker);
            // -1 is GetNumberOfSlots' failure value.
            if (radioSlotCount == -1)
            {
                modProjectGlobals.gobjMsg.MsgBox(Properties.Resources.VoiceAnnunciation_CouldNotGetNumberOfSlots, MsgBoxStyle.Exclamation);
                return false;
            }

            // If the max slot number is more than the count in the radio, fail
            int maxSlotId = providerSlots.Max();
            // Slot numbers are compared with the count directly, so with 16 slots in the radio a
            // provider slot numbered 17 fails while 16 passes.
            if (maxSlotId > radioSlotCount)
            {
                modProjectGlobals.gobjMsg.MsgBox(string.Format(Properties.Resources.VoiceAnnunciation_NotEnoughSlotsAvailable, Environment.NewLine, maxSlotId, radioSlotCount), MsgBoxStyle.Exclamation);
                return false;
            }
            
            // Read every slot header from the radio, store in provSlotList
            foreach (int slotNum in providerSlots)
            {
                // Reading headers allows empty slots: an empty slot gives a SlotData whose Data is
                // null.
                Types.ISlotData currentSlotMetaInfo = ReadSlotHeader(interrogator, worker, slotNum);
                if (currentSlotMetaInfo != null)
                {
                    // Empty slots are left out of the list passed to the provider; only slots
                    // holding data are described.
                    if (currentSlotMetaInfo.Data != null)
                    {
                        slotList.Add(currentSlotMetaInfo);
                    }
                }
                else
                {
                    // A null header means a radio error or parse failure, which stops the whole
                    // write.
                    return false;
                }
            }
            
            // Determine which slots to load based on a call to the provider
            IEnumerable<Types.ISlotData> slotsToLoad = provider.GetAnnunciationsToLoad(slotList);

            // Get metadata for each object in provSlotList and store in the correct order in provSlot list
            if (slotsToLoad.Any(a => a == null))
            {
                // A null entry in the provider's answer means data for a needed slot is missing.
                modProjectGlobals.gobjMsg.MsgBox(string.Format(Properties.Resources.VoiceAnnunciation_MissingDataForRequiredVoiceAnnunciations, Environment.NewLine), MsgBoxStyle.Exclamation);
                return false;
            }

            // The bar counts packets over the total data: 1000 bytes with 255-byte packets gives
            // ceiling(3.92) = 4.
            var totalPacketCount = (int)Math.Ceiling((double)slotsToLoad.Sum(a => a.Data.Length) / (double)modProjectGlobals.glngMaxPacketLength);
            interrogator.ProgressBarStart(totalPacketCount, Properties.Resources.VoiceAnnunciation_Writing);
            // Write each slot from the provSlotList
            foreach (Types.ISlotData slotToWrite in slotsToLoad)
            {
                // Slots are written in the order the provider returned; the first failure stops.
                if (!WriteSlot(interrogator, worker, slotToWrite))
                {
                    modProjectGlobals.gobjMsg.MsgBox(string.Format(Properties.Resources.VoiceAnnunciation_CouldNotWriteSlot, slotToWrite.Number), MsgBoxStyle.Exclamation);
                    return false;
                }
            }

            // Only after every slot is written are the slots marked valid, so a partial write
            // never gets the valid mark from this method.
            if (!SetSlotsValid(interrogator, worker))
            {
                modProjectGlobals.gobjMsg.MsgBox(Properties.Resources.VoiceAnnunciation_CouldNotSetSlotsValid, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Walks every partition of the programming provider using its partition cursor and
        /// programs those whose device type equals lngDeviceType, selecting the device before the
        /// first one. Stops at the first failing partition and returns false. The provider's
        /// current partition is left at the last one visited; ProgramRadio restores it.
        /// </summary>
        private bool ProgramDevice(Iinterrogation objInterrogator, int lngDeviceNumber, int lngDeviceType, 
            Types.Iprovider providerForProgramming, Types.Iprovider providerForReading, bool blnBinary, Worker worker, XpaCore.ProgrammingParameters programmingParams)
        {
            int lngPartitionForProgrammingDevType = 0;
            int lngPartitionForReadingDevType = 0;
            // if we have already selected the device
            bool blnNotSelected = true;
            // FirstPartition and NextPartition move the provider's current partition, which
            // ProgramPartition then reads.
            bool blnMorePartitions = providerForProgramming.FirstPartition();
            // instanciate a string to store the result of the select device command
            string strResult = string.Empty;
            eRadioResult result = eRadioResult.ERROR_CMD_OK;
            bool blnProgramResult = true;

            // for each partition
            while (blnMorePartitions)
            {
                // The radio assembly partition is never programmed.
                if (providerForProgramming.colPartitions.CurrentPartition.Name != "DSDBM_RADIO_ASSEMBLY")
                {
                    lngPartitionForProgrammingDevType = providerForProgramming.colPartitions.CurrentPartition.DeviceType;
                    // The mapping leaves every type unchanged, so a partition matches when its own
                    // device type equals lngDeviceType.
                    switch (lngPartitionForProgrammingDevType)
                    {
                        case 0:
                            lngPartitionForReadingDevType = 0;
                            break;
                        case 1:
                            lngPartitionForReadingDevType = 1;
                            break;
                        default:
                            lngPartitionForReadingDevType = lngPartitionForProgrammingDevType;
                            break;
                    }
                    // if we haven't selected our device then select it
                    if (lngPartitionForReadingDevType == lngDeviceType)
                    {
                        // The select is sent before the first matching partition only.
                        if (blnNotSelected)
                        {
                            // SelectDevice stores its result in RadioError, which is read back on
                            // the next line.
                            SelectDevice(objInterrogator, worker, lngDeviceNumber);
                            // The select result is only used for the flag below; programming
                            // proceeds whatever it was.
                            result = objInterrogator.RadioError;
                            switch (result)
                            {
                                case eRadioResult.ERROR_USER_CANCELLED:
                                case eRadioResult.ERROR_RPI_TIMEOUT:
                                    blnNotSelected = false;
                                    break;
                                case eRadioResult.ERROR_CMD_OK:
                                    // strResult is never filled in this method, so this test is
                                    // false and every branch clears blnNotSelected; the select is
                                    // therefore sent at most once per device.
                                    if (Strings.Right(strResult, 1) == ">")
                                    {
                                        blnNotSelected = true;
                                    }
                                    else
                                    {
                                        blnNotSelected = false;
                                    }
                                    break;
                                default:
                                    RadioReturnedError(result);
                                    blnNotSelected = false;
                                    break;
                            }
                        }
                        // The programming partition's device type is passed so the reading
                        // provider can be moved to the matching partition.
                        blnProgramResult = ProgramPartition(objInterrogator, providerForProgramming, providerForReading, lngPartitionForProgrammingDevType, blnBinary, worker, programmingParams);
                        if (!blnProgramResult)
                        {
                            break;
                        }
                    }
                }
                // Continues until the provider reports no further partition, even after the last
                // matching one.
                blnMorePartitions = providerForProgramming.NextPartition();
            }

            return blnProgramResult;
        }

        /// <summary>
        /// This function writes a single partition to the radio
        /// </summary>
        /// <param name="objInterrogator"></param>
        /// <param name="providerForProgramming">The database we wish to write to the radio for a single partition</param>
        /// <param name="providerForReading"></param>
        /// <param name="deviceType">The device type 0 = Phone and 1 = Call Control</param>
        /// <param name="blnBinary">true = use bin mode, false = burn mode</param>
        /// <param name="worker"></param>
        /// <param name="programmingParams"></param>
        public bool ProgramPartition(Iinterrogation objInterrogator, Types.Iprovider providerForProgramming, 
            Types.Iprovider providerForReading, int deviceType, bool blnBinary, Worker worker, XpaCore.ProgrammingParameters programmingParams)
        {
            // Programs the provider's current partition: opens it with "pNN", starts programming
            // with "b", refreshes read-only items from the radio, sends the item statistics with
            // "i", writes every item and ends with "e". The reading provider's current partition
            // is moved to match. Returns false on any failed step; null references and I/O errors
            // are caught and also give false.
            int maxItemId;
            int maxRecordCount;
            int totalFieldGroups;
            string strResult = string.Empty;
            string decodedData = string.Empty;
            eRadioResult result = eRadioResult.ERROR_CMD_OK;
            bool writeFailed = false;

            try
            {
                //Get item and record details
                int lngPartitionId = providerForProgramming.Partition;

                //Start programming session
                var strCommand = "p" + String.Format("{0:00}", lngPartitionId);
                // WriteLine adds the carriage return and handles authorisation challenges;
                // partition 1 gives "p01".
                if (!WriteLine(objInterrogator, strCommand, worker, timeoutPeriod: 5000))
                {
                    return false;
                }

                //Start programming
                if (!WriteLine(objInterrogator, "b", worker, timeoutPeriod: 5000))
                {
                    // "b" is sent only after the partition is open.
                    return false;
                }

                // Holds each item write's outcome in the write loop.
                bool success;
                //requires the read partition to be set to match
                providerForReading.SetCurrentPartition(deviceType, lngPartitionId);

                //SET PROGRAMMING DATABASE ID STATS
                //This command needs to send the maxItemIdValue and the maxRecordCountValue and the fieldCountValue 
                //before actual downloading the database

                maxItemId = 0;
                //calculate maxItemIdValue and refresh the read only items from the radio
                foreach (Types.IdbItem item in providerForProgramming.colPartitions.CurrentPartition.Items)
                {
                    // Derived items are computed, not stored in the radio, so they are skipped for
                    // both the maximum id and the refresh.
                    if (item.Derived) continue;
                    // maxItemId ends as the highest non-derived item id in the partition.
                    if (item.ItemID > maxItemId)
                    {
                        maxItemId = item.ItemID;
                    }

                    // Read-only items are refreshed only when the parameters list no read-only
                    // torso items to program and the reading provider has the same item; the
                    // radio's value then replaces the one about to be written.
                    if (!programmingParams.ReadOnlyTorsoItemsToProgram.Any() && item.Access == Types.ItemAccessType.ReadOnly
                        && ((Types.IPartitionReader)providerForReading).Items.Exists(item.ItemID))
                    {
                        // The read goes into the reading provider's item, not the programming
                        // item.
                        Types.IdbItem readItem = ((Types.IPartitionReader)providerForReading).Items[item.ItemID];
                        // Binary mode parses straight into the item's buffer; text mode returns
                        // hex text that is parsed below.
                        if (blnBinary)
                        {
                            result = ReadItemBinary(objInterrogator, readItem, worker);
                        }
                        else
                        {
                            result = ReadItem(objInterrogator, item.ItemID, ref strResult, worker, null);
                        }

                        clsDbItem oReadItem = (clsDbItem)readItem;
                        clsDbItem oProgramItem = (clsDbItem)item;
                        // Casts assume the providers' items are clsDbItem instances.
                        if (result != eRadioResult.ERROR_CMD_OK)
                        {
                            // An item the radio does not know keeps the programming item's own
                            // data, rebuffered, instead of failing.
                            if (result == eRadioResult.ERROR_ITEM_UNKNOWN)
                            {
                                // The programming item's buffer is rebuilt and the loop moves on
                                // to the next item.
                                oProgramItem.SetDataToBuffer();
                                continue;
                            }
                            RadioReturnedError(result);
                            return false;
                        }

                        // Only the text path needs the ASCII parse; the binary path already filled
                        // the buffer.
                        if (!blnBinary)
                        {
                            oReadItem.PendingDecode = true;
                            // Buffer size in bytes is record length in bits times records, divided
                            // by 8, plus 1: 16-bit records and 10 records give 160 / 8 + 1 = 21
                            // bytes.
                            oReadItem.BinData.Length = (oReadItem.RecordLength() * item.MaxRecords / 8) + 1;
                            oReadItem.BinData.CursorPos = 0;
                            // A parse failure shows the item id and the decoded text and stops
                            // programming.
                            if (!oReadItem.BinData.ParseASCII(strResult, ref decodedData))
                            {
                                modProjectGlobals.gobjMsg.MsgBox(string.Format(Properties.Resources.Info_ErrorReadingItem, item.ItemID.ToString(), decodedData), MsgBoxStyle.Critical);
                                return false;
                            }
                        }

                        // Unpacks the buffer into field values using the read item's record count.
                        oReadItem.GetDataFromBuffer(readItem.RecordCount);
                        // Overwrites the programming item with what the radio holds, so read-only
                        // values are written back unchanged.
                        readItem.CopyToItemOverwrite(item);
                        // Rebuilds the programming item's buffer from its new values before it is
                        // written.
                        oProgramItem.SetDataToBuffer();
                    }
                }
                //calculate maxRecordCountValue
                maxRecordCount = 0;
                // Counting only starts if the partition has any item with id 1 or above.
                if (maxItemId >= 0x01)
                {
                    foreach (Types.IdbItem item in providerForProgramming.colPartitions.CurrentPartition.Items)
                    {
                        if (item.Derived) continue;
                        // Items 0, 1 and 2 are excluded; items 0, 1, 2, 3 and 5 give a count of 2.
                        if (item.ItemID >= 0x03)
                        {
                            maxRecordCount += 1;
                        }
                    }
                }
                //calculate totalFieldGroups
                totalFieldGroups = 0;
                // Item 1 describes the fields; each of its records carries a number of field
                // groups.
                int fieldItemRecordCount = providerForProgramming.colPartitions.CurrentPartition.Items[1].RecordCount;
                // Records are 1-based here, as get_ValueLong(idx) is called from 1 to RecordCount.
                for (int idx = 1; idx <= fieldItemRecordCount; idx++)
                {
                    // Read through the partition reader's field "1.NumberOfFieldGroups" for record
                    // idx.
                    totalFieldGroups += ((Types.IPartitionReader)providerForProgramming).get_Field("1.NumberOfFieldGroups").get_ValueLong(idx);
                }
                // Two hex digits of the maximum id, two of the count, and four characters for the
                // field groups; 0x2F items and a count of 12 give "2F0C" followed by the group
                // part. Strings.Right keeps only the last digits if a value is larger.
                var fields = String.Concat(
                    Strings.Right("00" + Conversion.Hex(maxItemId), 2),
                    Strings.Right("00" + Conversion.Hex(maxRecordCount), 2),
                    Strings.Right(Properties.Resources.Info_VersionFormat + Conversion.Hex(totalFieldGroups), 4));
                 
                // When read-only torso items are being programmed the statistics are not sent.
                if (!programmingParams.ReadOnlyTorsoItemsToProgram.Any())
                {
                    //Send the stats to the radio
                    if (!WriteLine(objInterrogator, "i" + fields, worker, timeoutPeriod: 5000))
                    {
                        return false;
                    }
                }

                // Applies to the item writes; SendCommand and SendCommandBinary set and restore
                // their own timeout per command on top of this.
                worker.CommandTimeout = 5000; //5 second timeout for writing items

                // Compared by reference so ShouldIgnoreItem knows whether this is the torso
                // partition.
                bool isTorso = ReferenceEquals(providerForProgramming.TorsoPartition, providerForProgramming.colPartitions.CurrentPartition);

                foreach (Types.IdbItem item in providerForProgramming.colPartitions.CurrentPartition.Items)
                {
                    // The same three skips as the packet count in ProgramRadio, so progress and
                    // writes cover the same items.
                    if (programmingParams.ShouldIgnoreItem(isTorso, item.ItemID)) continue;
                    if (item.ItemID == 0) continue;
                    if (item.Derived) continue;

                    // Binary mode sends 0x89 packets, text mode sends "w" packets.
                    if (blnBinary)
                    {
                        success = WriteItemBinary(objInterrogator, (clsDbItem)item, worker);
                    }
                    else
                    {
                        success = WriteItem(objInterrogator, item, worker);
                    }

                    // The first failing item ends the loop; "e" is then not sent.
                    if (!success)
                    {
                        writeFailed = true;
                        break;
                    }
                }

                // Returning here leaves the partition session open on the radio; the caller's
                // reset or baud change follows.
                if (writeFailed)
                {
                    return false;
                }

                //END PROGRAMMING
                if (!WriteLine(objInterrogator, "e", worker, timeoutPeriod: 10000))
                {
                    return false;
                }
            }
            catch(NullReferenceException) //Nothing can actually be done with these
            {
                // Both caught exception kinds end programming of this partition with false; other
                // exceptions propagate.
                return false;
            }
            catch(IOException)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Reads software feature licence data for the comma-separated feature codes from every
        /// selected torso device. Results are collected in featureCodeResults as
        /// "code,data,deviceId" triples joined by commas, and sfeResult holds the last status. A
        /// cancelled device prompt returns true with sfeResult -2. When a provider is given, the
        /// serial number is read first and returned through serialNumber. The radio is reset and
        /// the selection cleared unless stayConnected is set.
        /// </summary>
        public bool SFEReadFLC(Iinterrogation interrogator, string featureCodesToRead, 
                        ref string featureCodeResults, ref int sfeResult, Worker worker, bool stayConnected, bool programming, 
                        Types.Iprovider provider, ref string serialNumber)
        {
            bool bResult = false;
            string strResult = string.Empty;
            string sfeCmd = string.Empty;
            string[] strFeatureCodes = null;
            string sfeData = string.Empty;
            string sfeCode = string.Empty;
            string strData = string.Empty;
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;
            string reply = string.Empty;
            bool bUserCancelled = false;
            // The prompt only appears when no devices are selected yet; single selection is used.
            if (!AreDevicesSelected())
            {
                if (!GetSelectedDevices(false, ref _selectedDevices, ref bUserCancelled, programming))
                {
                    // Cancelling returns true with sfeResult -2 so callers can tell a user cancel
                    // from a failure.
                    if (bUserCancelled)
                    {
                        //SELECT BUTTON is clicked
                        interrogator.UserCancelledCommsAction = true;
                        // -2 is the only value this method uses for a cancelled selection.
                        sfeResult = -2;
                        return true;
                    }
                    return false;
                }
            }
            // Starts true; radio errors, timeouts and cancels clear it, but an invalid parameter
            // does not.
            bResult = true;
            // An input made only of spaces is treated as empty.
            featureCodesToRead = Strings.Trim(featureCodesToRead);
            if (string.IsNullOrEmpty(featureCodesToRead))
            {
                featureCodeResults = string.Empty;
                return false;
            }

            featureCodeResults = string.Empty;
            // A list like "10, 11" is split on commas; each part must parse as an int below.
            strFeatureCodes = CommonGlobals.SplitString(featureCodesToRead, ",");

            // The serial read is skipped without a provider.
            if (provider != null)
            {
                // Get the serial number from the radio to be used as the 'locked to serial number' in ERF forms
                Types.IdbPartition srchPart = provider.TorsoPartition;
                // The radio assembly partition is preferred when the provider has one.
                if (provider.RadioAssemblyPartition != null)
                    srchPart = provider.RadioAssemblyPartition;
                // The serial field is found through the provider's SerialNumberUiid.
                Types.IdbField srchField = ((Types.IPartitionReader)srchPart).get_Field(provider.SerialNumberUiid);
                // A failed serial read shows a message and stops before any feature code is read.
                if (!ReadField(interrogator, srchPart, srchField, worker))
                {
                    MsgBoxResult outButton = 0;
                    interrogator.RaiseErrorMessage(Properties.Resources.CouldNotReadSerialNumberFromRadio,
                        MsgBoxStyle.Critical, ref outButton);
                    return false;
                }
                else
                    serialNumber = srchField.get_ValueLong(1).ToString();
            }

            // Only torso devices (HIS type 0) are asked; other selected devices are passed over.
            foreach (var device in _selectedDevices)
            {
                // Only the Torso has SFE software
                if (modRadioIdentification.DeviceTypeFromHIS(device.HardwareIdString) == 0)
                {
                    // The device is selected with "dNN"; its result is not checked.
                    reply = string.Empty;
                    // Strings.Right keeps two digits, so device 3 gives "d03".
                    SendCommand(interrogator, "d" + Strings.Right("00" + device.DeviceId.ToString(), 2) + '\r', ">", 5000, ref reply, worker);

                    // Codes are read one by one; the loop stops early on invalid parameter, any
                    // non-OK result or an unparsable status.
                    foreach (string fc in strFeatureCodes)
                    {
                        // Throws if a code is not numeric.
                        int fcToTry = int.Parse(fc);

                        //get the sfe data
                        sfeCmd = "02" + Strings.Right("0" + Conversion.Hex(fcToTry), 2);
                        // Code 10 gives hex "A", padded to "0A", so the body is "020A" and the
                        // command is "f020A" plus its checksum and a carriage return.
                        var sendCmd = "f" + sfeCmd + modProjectGlobals.GenerateCheckSum(sfeCmd) + '\r';
                        // When the reply is an authorisation challenge the answer is sent and the
                        // original command repeated; the loop ends once the reply is not a
                        // challenge or a result is not OK.
                        do
                        {
                            eResultCode = SendCommand(interrogator, sendCmd, ">", 5000, ref sfeData, worker);
                            if (eResultCode == eRadioResult.ERROR_CMD_OK && IsNonBinaryAuthorisationChallenge(sfeData))
                            {
                                eResultCode = ProcessNonBinaryAuthorisationChallenge(interrogator, sfeData, worker);
                            }
                        } while (!(!IsNonBinaryAuthorisationChallenge(sfeData) || eResultCode != eRadioResult.ERROR_CMD_OK));

                        // Timeout marks the status 1 and the results "UNKNOWN", replacing anything
                        // collected so far.
                        switch (eResultCode)
                        {
                            case eRadioResult.ERROR_USER_CANCELLED:
                                bResult = false;
                                break;
                            case eRadioResult.ERROR_RPI_TIMEOUT:
                                bResult = false;
                                sfeResult = 1;
                                featureCodeResults = "UNKNOWN";
                                break;
                            case eRadioResult.ERROR_CMD_OK:
                                strData = sfeData;
                                break;
                            // Invalid parameter leaves bResult true with status 1; the break below
                            // ends this device's codes.
                            case eRadioResult.ERROR_CMD_INVALID_PARAMETER:
                                sfeResult = 1;
                                break;
                            default:
                                RadioReturnedError(eResultCode);
                                bResult = false;
                                break;
                        }
                        // Checked before RadioError is set, so an invalid parameter does not
                        // update RadioError.
                        if (eResultCode == eRadioResult.ERROR_CMD_INVALID_PARAMETER)
                        {
                            break;
                        }
                        // Any remaining non-OK result also ends this device's codes.
                        interrogator.RadioError = eResultCode;
                        if (eResultCode != eRadioResult.ERROR_CMD_OK)
                        {
                            break;
                        }

                        // Replies of two characters or fewer carry only a status and add no
                        // result.
                        if (strData.Length > 2)
                        {
                            sfeCode = Strings.Left(strData, 2);
                            // Up to 28 characters after the two-digit status are kept as the
                            // licence data.
                            sfeData = Strings.Mid(strData, 3, 28);
                            sfeResult = int.Parse(sfeCode);
                                
                            // Only status 0 adds the code to the results.
                            if (sfeResult == 0)
                            {
                                if (!string.IsNullOrEmpty(featureCodeResults))
                                {
                                    featureCodeResults = featureCodeResults + ",";
                                }
                                // For codes 10 and 11 on device 2 the text grows as "10,<data>,2"
                                // and then "10,<data>,2,11,<data>,2".
                                featureCodeResults = featureCodeResults + fcToTry + "," + sfeData + "," + device.DeviceId;
                            }
                        }

                        //Validate sfeResult
                        if (int.TryParse(Strings.Left(strData, 2), out sfeResult) == false)
                        {
                            // A status that is not a number counts as an invalid reply and ends
                            // this device's codes.
                            RadioReturnedError(eRadioResult.ERROR_RPI_INTERNAL_ERROR);
                            bResult = false;
                            break;
                        }
                    }
                }
            }
            
            // Staying connected keeps both the session and the selection for the next call.
            if (!stayConnected)
            {
                ResetRadio(interrogator, worker);
                ClearDeviceSelection();
            }
            return bResult;
        }

        /// <summary>
        /// Connects, selects device lngDevId, checks the configuration decodes, then sends the
        /// enable command with the licence string strFLC. On success strFLC is replaced by the
        /// reply without its last two characters and lngSFEResult by the reply's leading two-digit
        /// status. Returns false if connecting, the config read or decoding fails, or the radio
        /// returns an error.
        /// </summary>
        public bool SFEEnableFeature(Iinterrogation objInterrogator, ref string strFLC, ref int lngSFEResult, 
            int lngDevId, Worker worker, bool resetAfterEnable)
        {
            string ConfigDataString = string.Empty; 
            MsgBoxResult nResult = default(MsgBoxResult);
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;
            clsRadioInfo devInfo = new clsRadioInfo();

            bool bResult = true;

            // Enters programming mode; GetConfigString will run ConnectToRadio again, which first
            // checks the unit is already in programming mode.
            if (ConnectToRadio(objInterrogator, worker, true))
            {
                string strResult = string.Empty;
                // The select result is not checked; a bad device shows up in later replies.
                SendCommand(objInterrogator, "d" + Strings.Right("00" + lngDevId, 2) + '\r', ">", 5000, ref strResult, worker);
                //DEVICE ID IS NOT VALIDATED IN FUNCTION SendCommand, RADIO ERROR IS RETURNED

                if (GetConfigString(objInterrogator, ref ConfigDataString, worker))
                {
                    // Undecodable config stops the enable before any feature command is sent,
                    // without a reset.
                    if (!ConfigDecoder.DecodeConfigData(ConfigDataString, devInfo))
                    {
                        bResult = false;
                        objInterrogator.RaiseErrorMessage(Properties.Resources.Info_RadioUnrecognizedCannotBeRead,
                            MsgBoxStyle.Exclamation, ref nResult);
                        return bResult;
                    }

                    // "00" marks enable; the command carries the licence string and its checksum.
                    var cmd = GetFeatureEnablerCommand(true, strFLC);
                    strResult = string.Empty;
                    // A challenge reply is answered and the enable command sent again until the
                    // reply is no longer a challenge or an error occurs.
                    do
                    {
                        eResultCode = SendCommand(objInterrogator, cmd, ">", 10000, ref strResult, worker);
                        if (eResultCode == eRadioResult.ERROR_CMD_OK && IsNonBinaryAuthorisationChallenge(strResult))
                        {
                            eResultCode = ProcessNonBinaryAuthorisationChallenge(objInterrogator, strResult, worker);
                        }
                    } while (!(!IsNonBinaryAuthorisationChallenge(strResult) || eResultCode != eRadioResult.ERROR_CMD_OK));
                    // The 10000 ms timeout above allows for a slow feature change.
                    switch (eResultCode)
                    {
                        case eRadioResult.ERROR_USER_CANCELLED:
                            bResult = false;
                            break;
                        case eRadioResult.ERROR_CMD_OK:
                            break;
                        default:
                            RadioReturnedError(eResultCode);
                            bResult = false;
                            break;
                    }
                    objInterrogator.RadioError = eResultCode;

                    // strFLC and lngSFEResult are only updated on success.
                    if (eResultCode == eRadioResult.ERROR_CMD_OK)
                    {
                        //Set the returned FLC to have the FC removed
                        if (strResult.Length > 2)
                        {
                            // A reply "05…" followed by two trailing characters leaves "05…" in
                            // strFLC; replies of two characters or fewer leave strFLC as passed
                            // in.
                            strFLC = strResult.Substring(0, strResult.Length - 2);
                        }

                        //Define the result code
                        if (int.TryParse(Strings.Left(strFLC, 2), out lngSFEResult) == false)
                        {
                            // A non-numeric status is reported as an invalid reply; lngSFEResult
                            // is then 0, as TryParse gives on failure.
                            RadioReturnedError(eRadioResult.ERROR_RPI_INTERNAL_ERROR);
                            bResult = false;
                        }
                    }

                    // The reset is optional so the caller can enable several features in one
                    // session.
                    if (resetAfterEnable)
                    {
                        ResetRadio(objInterrogator, worker);
                    }
                }
                else
                {
                    return false;
                }

            }
            else
            {
                //Connection to radio failed
                return false;
            }

            return bResult;
        }

        /// <summary>
        /// Like SFEEnableFeature but sends the disable command with feature code strFC, after
        /// asking the user to confirm. On success strFLC holds the reply without its last two
        /// characters and without its two-digit status, which goes into lngSFEResult. The radio is
        /// always reset afterwards unless an earlier step returned.
        /// </summary>
        public bool SFEDisableFeature(Iinterrogation objInterrogator, string strFC, ref string strFLC, ref int lngSFEResult, int lngDevId, Worker worker)
        {
            string ConfigDataString = string.Empty; 
            MsgBoxResult nResult = default(MsgBoxResult);
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;
            clsRadioInfo devInfo = new clsRadioInfo();

            bool bResult = true;

            if (ConnectToRadio(objInterrogator, worker, true))
            {
                string strResult = string.Empty;
                SendCommand(objInterrogator, "d" + Strings.Right("00" + lngDevId, 2) + '\r', ">", 5000, ref strResult, worker);
                //DEVICE ID IS NOT VALIDATED IN FUNCTION SendCommand, RADIO ERROR IS RETURNED

                if (GetConfigString(objInterrogator, ref ConfigDataString, worker))
                {
                    //decode CONFIGURATION
                    if (!ConfigDecoder.DecodeConfigData(ConfigDataString, devInfo))
                    {
                        bResult = false;
                        objInterrogator.RaiseErrorMessage(Properties.Resources.Info_RadioUnrecognizedCannotBeRead,
                            MsgBoxStyle.Exclamation, ref nResult);
                        return bResult;
                    }

                    // Raised through the interrogator as a Yes/No question; nResult receives the
                    // answer.
                    objInterrogator.RaiseErrorMessage(Properties.Resources.Validation_AttachedRadioWillBeDeactivatedQuery,
                        MsgBoxStyle.Question | MsgBoxStyle.YesNo | MsgBoxStyle.Critical, ref nResult);
                    // Answering No resets the radio and returns false without sending anything.
                    if (nResult == MsgBoxResult.No)
                    {
                        bResult = false;
                        ResetRadio(objInterrogator, worker);
                        return bResult;
                    }

                    // "01" marks disable; featureCodeData here is the feature code, not a licence
                    // string.
                    var command = GetFeatureEnablerCommand(false, strFC);
                    strResult = string.Empty;
                    do
                    {
                        eResultCode = SendCommand(objInterrogator, command, ">", 10000, ref strResult, worker);
                        if (eResultCode == eRadioResult.ERROR_CMD_OK && IsNonBinaryAuthorisationChallenge(strResult))
                        {
                            eResultCode = ProcessNonBinaryAuthorisationChallenge(objInterrogator, strResult, worker);
                        }
                    } while (!(!IsNonBinaryAuthorisationChallenge(strResult) || eResultCode != eRadioResult.ERROR_CMD_OK));
                    switch (eResultCode)
                    {
                        case eRadioResult.ERROR_USER_CANCELLED:
                            bResult = false;
                            break;
                        case eRadioResult.ERROR_CMD_OK:
                            break;
                        default:
                            RadioReturnedError(eResultCode);
                            bResult = false;
                            break;
                    }
                    objInterrogator.RadioError = eResultCode;

                    if (eResultCode == eRadioResult.ERROR_CMD_OK)
                    {
                        //Set the returned FLC to have the FC removed
                        if (strResult.Length > 2)
                        {
                            // Same trimming as in SFEEnableFeature.
                            strFLC = strResult.Substring(0, strResult.Length - 2);
                        }

                        //Define the result code
                        if (int.TryParse(Strings.Left(strFLC, 2), out lngSFEResult) == false)
                        {
                            RadioReturnedError(eRadioResult.ERROR_RPI_INTERNAL_ERROR);
                            bResult = false;
                        }
                        //Remove the sfe result code from strFLC
                        strFLC = Strings.Mid(strFLC, 3);
                    }

                    // The disable always ends the session, unlike enabling.
                    ResetRadio(objInterrogator, worker);
                }
                else
                {
                    return false;
                }

            }
            else
            {
                //Connection to radio failed
                return false;
            }

            return bResult;
        }

        /// <summary>
        /// Moves the radio to the state newState names, after checking its configuration can be
        /// read and decoded. Ready reconnects without programming mode and waits 6 s; CCTM sends a
        /// reset and, if the radio answers in normal mode, a '%' that must be answered with '-'.
        /// Returns true and updates the global Phoenix_State only when the change succeeds; any
        /// other state value returns false.
        /// </summary>
        public bool ChangeRadioState(Iinterrogation objInterrogator, int newState, Worker worker)
        {
            bool bResult = false;

            string ConfigDataString = string.Empty; 
            MsgBoxResult nResult = default(MsgBoxResult);

            string strResult = string.Empty;
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;

            clsRadioInfo devInfo = new clsRadioInfo();

            bResult = false;

            //decode CONFIGURATION
            if (GetConfigString(objInterrogator, ref ConfigDataString, worker))
            {
                // A decode failure shows a "check connection" message and stops before any state
                // change.
                if (!ConfigDecoder.DecodeConfigData(ConfigDataString, devInfo))
                {
                    objInterrogator.RaiseErrorMessage(
                        Properties.Resources.Validation_CannotReadRadioCheckConnection, MsgBoxStyle.Exclamation,
                        ref nResult);
                    return false;
                }
            }
            else
            {
                return false;
            }

            // newState is cast to the state enum; values with no case leave bResult false.
            switch ((ePhoenix_Radio_State) newState)
            {
                // The normal state is reached by reconnecting without programming-mode login.
                case ePhoenix_Radio_State.ePhoenix_Radio_Ready:
                {
                    //Going into normal mode so just disconnect
                    if (ConnectToRadio(objInterrogator, worker, false))
                    {
                        // The global state is the one RadioReturnedError and PhoenixCommand check.
                        modProjectGlobals.Phoenix_State = ePhoenix_Radio_State.ePhoenix_Radio_Ready;
                        bResult = true;
                    }
                    // The 6 s wait happens whether or not the connection worked.
                    Thread.Sleep(6000);
                    break;
                }
                case ePhoenix_Radio_State.ePhoenix_Radio_CCTM:
                {
                    // Reset with a 12 s timeout, waiting for the normal reply.
                    eResultCode = SendCommand(objInterrogator, "^", "v", clngRESET_TIMEOUT, ref strResult, worker);
                    switch (eResultCode)
                    {
                        case eRadioResult.ERROR_USER_CANCELLED:
                        case eRadioResult.ERROR_RPI_TIMEOUT:
                        case eRadioResult.ERROR_CMD_OK:
                            break;
                        default:
                            RadioReturnedError(eResultCode);
                            break;
                    }

                    //Killed or Stunned will have returned an error so the following are normal mode only
                    if (eResultCode == eRadioResult.ERROR_CMD_OK &&
                        Strings.InStr(1, strResult, "v", CompareMethod.Binary) != 0)
                    {
                        // Only a reply containing 'v' counts as normal mode; then '%' is sent and
                        // the radio must answer '-' within 15 s.
                        eResultCode = SendCommand(objInterrogator, "%", "-", clngCCTM_RESET_TIMEOUT, ref strResult, worker);
                        switch (eResultCode)
                        {
                            case eRadioResult.ERROR_USER_CANCELLED:
                            case eRadioResult.ERROR_RPI_TIMEOUT:
                                break;
                            case eRadioResult.ERROR_CMD_OK:
                                // An OK result without '-' in the reply leaves the state unchanged
                                // and the result false.
                                if (Strings.InStr(strResult, "-", CompareMethod.Binary) == 0)
                                    break;

                                // The global state is set to CCTM, which later commands through
                                // PhoenixCommand require.
                                bResult = true;
                                modProjectGlobals.Phoenix_State = ePhoenix_Radio_State.ePhoenix_Radio_CCTM;
                                break;
                            default:
                                RadioReturnedError(eResultCode);
                                break;
                        }
                    }

                    break;
                }
            }

            return bResult;
        }

        /// <summary>
        /// This is a wrapper function for a command which is expected to send back an OK in programming mode,
        /// keeping the error handling in one spot.
        /// </summary>
        /// <param name="objInterrogator"></param>
        /// <param name="strCommand"></param>
        /// <param name="worker"></param>
        /// <param name="additionalErrorText"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public string PhoenixCommand(Interrogation objInterrogator, string strCommand, Worker worker, string additionalErrorText = "")
        {
            // Sends one command in CCTM state at 19200 baud and returns the radio's reply, or
            // empty on any failure. Nothing is sent in other states. A timeout marks the global
            // state unknown and warns the user; radio errors are reported with the command and
            // extra text.
            string result = string.Empty;
            string reply = string.Empty;
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;

            string strResult = string.Empty;
            // The worker is forced to 19200 and its input cleared before every call, whatever baud
            // the session used before.
            worker.BaudRate = 19200; 
            worker.ClearInBuffer();

            // only send the command if the radio is in program mode
            if (modProjectGlobals.Phoenix_State == ePhoenix_Radio_State.ePhoenix_Radio_CCTM)
            {
                // The command is ended with a carriage return and the reply is expected to end
                // with a carriage return followed by '-'.
                result = strCommand + '\r';
                // The expected terminator includes the carriage return, so a '-' elsewhere in the
                // reply does not end it early.
                reply = '\r' + "-";
                eResultCode = SendCommand(objInterrogator, result, reply, 7000, ref strResult , worker);
            
                switch (eResultCode)
                {
                    case eRadioResult.ERROR_USER_CANCELLED:
                        strResult = string.Empty;
                        break;
                    case eRadioResult.ERROR_RPI_TIMEOUT:
                        strResult = string.Empty;
                        // After a timeout later PhoenixCommand calls send nothing until the state
                        // is set back to CCTM.
                        modProjectGlobals.Phoenix_State = ePhoenix_Radio_State.ePhoenix_Radio_Unknown;
                        modProjectGlobals.gobjMsg.MsgBox(Properties.Resources.cal_RadioInUnknownState, MsgBoxStyle.Exclamation);
                        break;
                    case eRadioResult.ERROR_CMD_OK:
                        break;
                    default:
                        RadioReturnedError(eResultCode, strCommand, additionalErrorText);
                        modProjectGlobals.gobjMsg.MsgBox(Properties.Resources.cal_CalibrationCommandError, MsgBoxStyle.Exclamation);
                        strResult = string.Empty;
                        break;
                }
            }
            // On success the reply is returned as received, terminator included.
            return strResult;

        }

        /// <summary>
        /// Convenience overload that always runs ConnectToRadio before reading the config.
        /// </summary>
        private bool GetConfigString(Iinterrogation objInterrogator, ref string strConfigData, Worker worker)
        {
            var blnConnected = false;
            return GetConfigString(objInterrogator, ref strConfigData, worker, ref blnConnected);
        }

        /// <summary>
        /// Returns the validate info results
        /// </summary>
        /// <param name="objInterrogator"></param>
        /// <param name="strConfigData"></param>
        /// <param name="worker"></param>
        /// <param name="blnConnected"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        private bool GetConfigString(Iinterrogation objInterrogator, ref string strConfigData, Worker worker, ref bool blnConnected)
        {
            // Sends a bare carriage return and, when the reply starts with '>', reads item 0 into
            // strConfigData. Returns true only if that read succeeds. blnConnected false makes it
            // connect in programming mode first and receives the connect result; true skips
            // connecting.
            string reply = string.Empty;
            eRadioResult result = eRadioResult.ERROR_CMD_OK;
            bool bResult = false;

            // The caller's flag is overwritten with the connect result, so a failed connect is
            // visible after the call.
            if(!blnConnected)
                blnConnected = ConnectToRadio(objInterrogator, worker, true);

            if (blnConnected)
            {
                // The carriage return is a null command with a 1000 ms timeout, used to check the
                // radio answers with its prompt.
                result = SendAsync(objInterrogator, CommandResponsePairStringsToCommandEnumerable('\r'.ToString(), ">"), clngTIMEOUT_NULLCOMMAND, ref reply, worker).Result;
                
                // Cancel and timeout fail quietly; other errors are reported first.
                switch (result)
                {
                    case eRadioResult.ERROR_USER_CANCELLED:
                    case eRadioResult.ERROR_RPI_TIMEOUT:
                        return false;
                    case eRadioResult.ERROR_CMD_OK:
                        break;
                    default:
                        RadioReturnedError(result);
                        return false;
                }
                // Only stored on the OK path.
                objInterrogator.RadioError = result;

                // this is read item 0
                if (reply.ToString().StartsWith(">"))
                {
                    // Item 0 holds the configuration text; ReadItem strips the trailing prompt
                    // characters.
                    result = ReadItem(objInterrogator, 0, ref strConfigData, worker, null);
                    switch (result)
                    {
                        case eRadioResult.ERROR_USER_CANCELLED:
                        case eRadioResult.ERROR_RPI_TIMEOUT:
                            bResult = false;
                            break;
                        case eRadioResult.ERROR_CMD_OK:
                            bResult = true;
                            break;
                        default:
                            RadioReturnedError(result);
                            bResult = false;
                            break;
                    }
                }
            }
            return bResult;
        }

        // Used when you want to program a device.
        // Only returns an error if a critical error has occurred
        private eRadioResult LogInToProgrammingMode(Iinterrogation interrogator, Worker worker, string replyString, int timeout)
        {
            // The killed reply is fatal: no login is attempted.
            if (replyString == KILLED_RESET_REPLY)
            {
                return eRadioResult.ERROR_CMD_LOCKED;
            }

            // The login only succeeds when the radio answers '#' with the ready prompt.
            var radioResponsesRequiringProgModeLogin = new List<byte[]>() { new[] { (byte)Strings.Asc(RADIO_READY_REPLY) } };

            //If we receive a '>' we should try and log into the radio
            //as there are three different possible reset replies 'v', 's','k'
            //which could indicate normal mode radio and we need to change it into
            //programming mode, so we need to try once more before returning
            var programmingCommands = new List<SerialCommand>() { new SerialCommand("#", radioResponsesRequiringProgModeLogin) };
            string reply = null;
            // Uses the same timeout as the reset attempt that led here.
            eRadioResult eResult = SendAsync(interrogator, programmingCommands, timeout, ref reply, worker).Result;

            // A stunned radio that does not answer the login is reported as busy rather than as a
            // plain timeout.
            if (eResult == eRadioResult.ERROR_RPI_TIMEOUT && replyString == STUNNED_RESET_REPLY)
            {
                return eRadioResult.ERROR_CALL_CONTROL_BUSY;
            }

            // The 2 s pause happens after every attempt that was not locked or busy, including
            // failed ones.
            Thread.Sleep(2000);

            return eResult;
        }

        /// <summary>
        /// Tries to open a session: it sends the reset request up to NUMBER_OF_RESET_RETRIES times
        /// at 19200 baud and, with blnProgMode, logs in to programming mode after a successful
        /// reset or returns at once if the unit already is in it. Sets RadioError and
        /// _connectedToRadio from the outcome. Returns false on cancel even if UnitInProgMode then
        /// found the unit connected.
        /// </summary>
        internal bool ConnectToRadio(Iinterrogation objInterrogator, Worker worker, bool blnProgMode = false)
        {
            var commsSuccessful = false;

            // Every attempt starts at 19200 baud, whatever rate a previous session left the worker
            // at.
            var baudToTry = 19200;
            eRadioResult lngResult = eRadioResult.ERROR_CMD_OK;

            // Two entries of 12000 ms each; the loop runs once per entry.
            int[] resetRetriesTimeouts = Enumerable.Repeat(clngRESET_TIMEOUT, NUMBER_OF_RESET_RETRIES).ToArray();

            string reply = string.Empty;

            // The reset is answered by one of three single characters; any of them ends the
            // command.
            var radioResponses = new List<byte[]>();
            radioResponses.Add(new[] { (byte)Strings.Asc(NORMAL_RESET_REPLY) }); //reset request accepted the radio is a normal state
            radioResponses.Add(new[] { (byte)Strings.Asc(STUNNED_RESET_REPLY) }); //reset request accepted but the radio is stunned and needs to be put into prog mode
            radioResponses.Add(new[] { (byte)Strings.Asc(KILLED_RESET_REPLY) }); //the reset request is invalid as the radio is already killed

            //If we receive a S' or 'K' we should try and log into the radio
            //as this could indicate the radio is stunned or killed

            var resetCmd = new SerialCommand(RESET_REQUEST, radioResponses);

            // Always true at this point; the loop does the actual work.
            if (!commsSuccessful)
            {
                foreach (int timeout in resetRetriesTimeouts)
                {
                    // The same SerialCommand is reused, so its Sent flag is cleared before each
                    // attempt.
                    resetCmd.Sent = false;
                    worker.BaudRate = baudToTry;

                    // In programming mode a quick null command avoids resetting a unit that is
                    // already logged in.
                    if (blnProgMode)
                    {
                        // Check we aren't already in prog mode before re-entering it
                        if (UnitInProgMode(objInterrogator, worker))
                        {
                            commsSuccessful = true;
                            lngResult = eRadioResult.ERROR_CMD_OK;
                            break;
                        }
                        // UnitInProgMode stored its result in RadioError; anything other than a
                        // timeout ends the attempts.
                        lngResult = objInterrogator.RadioError;
                        // A timeout means the unit did not answer the null command, so a reset is
                        // tried.
                        if (lngResult != eRadioResult.ERROR_RPI_TIMEOUT)
                        {
                            commsSuccessful = false;
                            break;
                        }
                    }

                    try 
                    {
                        //send reset
                        worker.EnforceTimeout = true;
                        // EnforceTimeout is on only for the reset and login, and the finally block
                        // turns it off even if they throw.
                        lngResult = SendAsync(objInterrogator, new[] { resetCmd }, timeout, ref reply, worker).Result;

                        // The login step sees the reset reply, so a killed or stunned reply
                        // changes its result.
                        if(blnProgMode && lngResult == eRadioResult.ERROR_CMD_OK)
                        {
                            lngResult = LogInToProgrammingMode(objInterrogator, worker, reply, timeout);
                        }
                    }
                    finally
                    {
                        // Turned off here so later commands use the worker's normal timeout
                        // behaviour.
                        worker.EnforceTimeout = false;
                    }

                    // Unknown results stop the loop through the default branch; only a timeout
                    // without a programming-mode answer tries again.
                    var loopAgain = true; //default to true if an unknown error occurs

                    switch (lngResult)
                    {
                        // On cancel the null command decides whether a session still exists, and
                        // no further attempt is made.
                        case eRadioResult.ERROR_USER_CANCELLED:
                            commsSuccessful = UnitInProgMode(objInterrogator, worker);
                            loopAgain = false;
                            break;
                        // A timeout can still mean the unit logged in, so it is checked before the
                        // next attempt.
                        case eRadioResult.ERROR_RPI_TIMEOUT:
                            if (blnProgMode && UnitInProgMode(objInterrogator, worker))
                            {
                                commsSuccessful = true;
                                lngResult = eRadioResult.ERROR_CMD_OK;
                                loopAgain = false;
                            }
                            // keep looping to try again
                            break;
                        case eRadioResult.ERROR_CMD_OK:
                            commsSuccessful = true; 
                            loopAgain = false;
                            break;
                        default:
                            RadioReturnedError(lngResult);
                            commsSuccessful = false;
                            loopAgain = false;
                            break;
                    }

                    if (!loopAgain) break;
                }
            }

            // The last attempt's result is kept for callers.
            objInterrogator.RadioError = lngResult;

            //response was invalid
            if (lngResult == eRadioResult.ERROR_RPI_TIMEOUT)
            {
                // A timeout after all attempts is reported once, here.
                RadioReturnedError(lngResult);
            }

            // ResetRadio sends its reset only while this flag is set.
            _connectedToRadio = commsSuccessful;

            // Cancelling returns false even if the unit answered, so callers stop the operation.
            if (lngResult == eRadioResult.ERROR_USER_CANCELLED)
            {
                return false;
            }
            return _connectedToRadio;
        }

        /// <summary>
        /// Passes the response's result and extended info on, so feature errors can list the
        /// feature codes.
        /// </summary>
        public bool RadioReturnedError(RadioResponse response, string command = "", string additionalErrorText = "")
        {
            return RadioReturnedError(response.Result, command, additionalErrorText, response.ExtraInfo);
        }


        /// <summary>
        /// This function is necessary to output an extensive list of radio error messages
        /// </summary>
        /// <param name="eResultCode"></param>
        /// <param name="command"></param>
        /// <param name="additionalErrorText"></param>
        /// <param name="extendedErrorCodeInfo"></param>
        /// <returns></returns>
        public bool RadioReturnedError(eRadioResult eResultCode, string command = "", string additionalErrorText = "", string extendedErrorCodeInfo = "")
        {
            // Shows the message for a radio result code and returns whether the caller should
            // treat the operation as failed. ERROR_CMD_OK and unmatched CCTM cases build no
            // message and return false, so callers can call it unconditionally. A cancel shows
            // nothing but returns true. For the three upgrade-offer codes a Yes/No box is shown
            // and only No returns true; other messages return true.
            bool displayError = true;
            //Note: this should be changed from a string to a message code for localisation reasons
            string strErrMsg = string.Empty;
            Microsoft.VisualBasic.MsgBoxResult nBTN = default(MsgBoxResult);
            //Offer the upgrade or cancel
            bool blnOfferProgrammingUpgrade = false;
            //User has cancelled the flash
            bool blnConnectionFailed = false;

            // In CCTM state only three messages exist and none gets the safe-mode suggestion.
            if (modProjectGlobals.Phoenix_State == ePhoenix_Radio_State.ePhoenix_Radio_CCTM)
            {
                switch (eResultCode)
                {
                    case eRadioResult.ERROR_CMD_INVALID_PARAMETER:
                        strErrMsg = Properties.Resources.Info_CommandNotRecognized;
                        displayError = false;
                        break;
                    case eRadioResult.ERROR_CHECKSUM_INVALID:
                        strErrMsg = string.Format(Properties.Resources.Info_InvalidParamter , command);
                        displayError = false;
                        break;
                    default:
                        strErrMsg = string.Format(Properties.Resources.Info_UnableToProcess , additionalErrorText);
                        displayError = false;
                        break;
                }
            }
            else //--ERROR IN ENTER/EXIT PROG MODE--
            {
                // Outside CCTM each radio code has its own text; displayError true adds the
                // safe-mode suggestion.
                switch (eResultCode)
                {
                    case eRadioResult.ERROR_CMD_LOCKED:
                    case eRadioResult.ERROR_CALL_CONTROL_BUSY:
                        displayError = false;
                        strErrMsg = Properties.Resources.RadioIsKilledOrStunnedAndRadioIsNotProgrammable;
                        break;
                    case eRadioResult.ERROR_RPI_INTERNAL_ERROR:
                        strErrMsg = Properties.Resources.Info_InvalidResponseFromRadio;
                        displayError = false;
                        break;
                    // A cancel needs no message but still counts as failure.
                    case eRadioResult.ERROR_USER_CANCELLED:
                        displayError = false;
                        blnConnectionFailed = true;
                        break;
                    case eRadioResult.ERROR_RPI_TIMEOUT:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorCheckRadioPowerAndConnection;
                        break;
                    case eRadioResult.ERROR_CMD_OK:
                        break;
                    case eRadioResult.ERROR_CMD_INVALID_PARAMETER:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC01CommandNotRecognised;
                        break;
                    case eRadioResult.ERROR_CHECKSUM_INVALID:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC02InvalidChecksum;
                        break;
                    case eRadioResult.ERROR_CMD_OUTOFSEQUENCE:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC03OutOfSequence;
                        break; 
                    case eRadioResult.ERROR_ITEM_UNKNOWN:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC04ItemNotRecognised;
                        break; 
                    case eRadioResult.ERROR_DATA_OVERFLOW:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC05ItemSizeMismatch;
                        break; 
                    case eRadioResult.ERROR_WRITE_PROTECTED:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC06ItemSizeOverflow;
                        break; 
                    case eRadioResult.ERROR_ITEM_READ_ONLY:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC07ReadOnlyItemError;
                        break; 
                    case eRadioResult.ERROR_PACKET_OVERFLOW:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC08PacketOverFlow;
                        break; 
                    case eRadioResult.ERROR_DATABASE_FULL:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC09DatabaseFull;
                        break; 
                    case eRadioResult.ERROR_CANNOT_SAVE:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC10CannotWriteToDatabase;
                        break; 
                    case eRadioResult.ERROR_INVALID_DATABASE:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC11InvalidDatabase;
                        break; 
                    case eRadioResult.ERROR_SELECTION_OUT_OF_RANGE:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC12SelectionOutOfRange;
                        break; 
                    case eRadioResult.ERROR_CANNOT_LOAD:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC13CannotReadDatabase;
                        break; 
                    case eRadioResult.ERROR_PARTITION_UNKNOWN:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC14InvalidPartition;
                        break; 
                    case eRadioResult.ERROR_NO_DATA:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC15InsufficientData;
                        break;
                    case eRadioResult.ERROR_CMD_BUSY:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC16CommandBeingProcessed;
                        break;
                    case eRadioResult.ERROR_II_UNDEFINED:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC17IllegalFeature;
                        break; 
                    case eRadioResult.ERROR_CAL_DB_CHECKSUM:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC18InvalidCalibrationDatabase;
                        break; 
                    case eRadioResult.ERROR_TXRX_DB_CHECKSUM:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC19InvalidMainDatabase;
                        break; 
                    case eRadioResult.ERROR_FEATURE_CANNOT_BE_ENABLED:
                        strErrMsg = Properties.Resources.Info_UnlicensedFeature;
                        // Extended info lists feature codes separated by spaces; each is parsed as
                        // an int and turned into a description through _getSfeDescription, one per
                        // line.
                        if (!string.IsNullOrEmpty(extendedErrorCodeInfo))
                        {
                            var extendedErrorCodes = extendedErrorCodeInfo.Split(' ');
                            var fcDescriptions = extendedErrorCodes.Select(fc => _getSfeDescription(int.Parse(fc)));
                            strErrMsg = string.Format(Properties.Resources.Info_UnlicensedFeatureExtended , Environment.NewLine, string.Join(Environment.NewLine, fcDescriptions));
                        }
                        displayError = false;
                        break; 
                    case eRadioResult.ERROR_OLD_PARTITION:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC21InvalidPartitionVersion;
                        break; 
                    case eRadioResult.ERROR_INVALID_DEVICE:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC22InvalidDevice;
                        break;
                    case eRadioResult.ERROR_CHECKSUM_MISMATCH:
                        strErrMsg = Properties.Resources.Info_CommunicationErrorC24ChecksumMismatch;
                        break; 
                    case eRadioResult.ERROR_AUTH_REJECTED:
                        strErrMsg = Properties.Resources.Info_AuthorizationRejected;
                        displayError = false;
                        break; 
                    case eRadioResult.ERROR_EP_INVALID_SLOT:
                        strErrMsg = Properties.Resources.VoiceAnnunciation_SlotIsInvalid;
                        displayError = false;
                        break;
                    case eRadioResult.ERROR_EP_SLOT_ALREADY_USED:
                        strErrMsg = Properties.Resources.VoiceAnnunciation_SlotNotEmpty;
                        displayError = false;
                        break;
                    case eRadioResult.ERROR_EP_SLOT_EMPTY:
                        strErrMsg = Properties.Resources.VoiceAnnunciation_SlotEmpty;
                        displayError = false;
                        break;
                    case eRadioResult.ERROR_EP_FILE_IS_TOO_BIG:
                        strErrMsg = Properties.Resources.VoiceAnnunciation_FileTooBig;
                        displayError = false;
                        break;
                    case eRadioResult.ERROR_EP_DATA_STORAGE:
                        strErrMsg = Properties.Resources.VoiceAnnunciation_StorageError;
                        displayError = false;
                        break;
                    case eRadioResult.ERROR_INVALID_SCHEMA_NAME:
                        strErrMsg = Properties.Resources.Info_InvalidSchemaName;
                        displayError = false;
                        break;
                    case eRadioResult.ERROR_CCTM_READ_WRITE_PROTECTED:
                        strErrMsg = Properties.Resources.RadioIsInhibited;
                        displayError = false;
                        break;
                    case eRadioResult.ERROR_RPI_INVALID_CONFIG_DATA:
                        strErrMsg = Properties.Resources.Validation_MicroprocessorConfigurationIncorrectQuery;
                        // These codes offer the user a choice in a Yes/No box instead of a plain
                        // warning.
                        blnOfferProgrammingUpgrade = true;
                        displayError = false;
                        break;
                    case eRadioResult.ERROR_RPI_INVALID_DEVICE_ID:
                        strErrMsg = Properties.Resources.Validation_CorruptESNQuery;
                        blnOfferProgrammingUpgrade = true;
                        break;
                    case eRadioResult.ERROR_TOTAL_CHECKSUM:
                        strErrMsg = Properties.Resources.Validation_CorruptDatabaseQuery;
                        blnOfferProgrammingUpgrade = true;
                        displayError = false;
                        break;
                    default:
                        strErrMsg = Properties.Resources.Info_UnkownErrorReceivedFromRadio;
                        break;
                }
            }

            // Codes without a message, such as OK, return false without showing anything.
            if (strErrMsg.Length > 0)
            {
                if (displayError)
                {
                    // The suggestion is added only for codes that left displayError true.
                    strErrMsg += " " + Properties.Resources.Info_SuggestSafeMode;
                }

                if (blnOfferProgrammingUpgrade)
                {
                    nBTN = modProjectGlobals.gobjMsg.MsgBox(strErrMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question);
                    // Answering Yes returns false, so the caller carries on.
                    blnConnectionFailed = nBTN == MsgBoxResult.No;
                }
                else
                {
                    nBTN = modProjectGlobals.gobjMsg.MsgBox(strErrMsg, MsgBoxStyle.Exclamation);
                    // Plain warnings always mean failure.
                    blnConnectionFailed = true;
                }
            }
            return blnConnectionFailed;
        }

        /// <summary>
        /// Overload that discards the read/write-protection flag.
        /// </summary>
        public Types.eRadioResult ReadItem(Iinterrogation objInterrogator, int itemId, ref string strResult, Worker worker, Types.Iprovider objUseThisProvider = null)
        {
            bool readWriteProtectionEnabled = false;
            return ReadItem(objInterrogator, itemId, ref strResult, worker, objUseThisProvider, ref readWriteProtectionEnabled);
        }
        /// <summary>
        /// Sends "rXX" for the item, answering authorisation challenges, and returns the result
        /// code. On success strResult holds the reply without its last two characters when it ends
        /// in '&gt;'; on any failure strResult becomes "UNKNOWN". blnReadWriteProtectionEnabled is
        /// set when a challenge was answered.
        /// </summary>
        public Types.eRadioResult ReadItem(Iinterrogation objInterrogator, int itemId, ref string strResult, Worker worker, Types.Iprovider objUseThisProvider, ref bool blnReadWriteProtectionEnabled)
        {
            string strWork = string.Empty;
            string ActionText = string.Empty;
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;

            //Setting progress bar description text
            if (objUseThisProvider != null)
            {
                // With a provider the item's description labels the progress text; the item must
                // exist in the provider or the lookup fails.
                ActionText = ((Types.IPartitionReader)objUseThisProvider).Items[itemId].Description + ":";    //Read the description from the database and pass it to the progress bar code
            }
            else
            {
                ActionText = string.Empty;
            }

            // A ping of 0 only updates the text, not the bar.
            objInterrogator.SendProgressPing(0, ActionText, null);
       
            // Item 34 gives hex "22", then "022", and Strings.Right keeps "22"; item 5 gives "05".
            // Items above 255 keep only their last two hex digits.
            strWork = "0" + Conversion.Hex(itemId);
            strWork = Strings.Right("00" + strWork, 2);

            // A challenge is answered and the read sent again until the reply is no longer a
            // challenge or a result is not OK.
            do
            {
                eResultCode = SendAsync(objInterrogator, CommandResponsePairStringsToCommandEnumerable("r" + strWork + '\r', ">"), 5000, ref strResult, worker).Result;
                if (eResultCode == eRadioResult.ERROR_CMD_OK && IsNonBinaryAuthorisationChallenge(strResult))
                {
                    eResultCode = ProcessNonBinaryAuthorisationChallenge(objInterrogator, strResult, worker);
                    blnReadWriteProtectionEnabled = true;
                }

            } while (!(!IsNonBinaryAuthorisationChallenge(strResult) || eResultCode != eRadioResult.ERROR_CMD_OK));

            if (eResultCode == eRadioResult.ERROR_CMD_OK)
            {
                // A reply such as "ABCD" followed by a carriage return and '>' is cut to "ABCD"; a
                // reply that is only the prompt keeps it.
                if (Strings.Right(strResult, 1) == ">" && strResult.Length > 2)
                {
                    strResult = strResult.Substring(0, strResult.Length - 2);
                }
            }
            else
            {
                // important to let caller know something went wrong
                strResult = "UNKNOWN";
            }
            // Stored for callers that check RadioError instead of the return value.
            objInterrogator.RadioError = eResultCode;
            return eResultCode;
        }

        /// <summary>
        /// Reads an item in binary mode: sends [0x85, item id, 0x0D], waits for a reply ending in
        /// 0x3E and parses it into the item's binary buffer. A parse failure raises the parser's
        /// message and returns ERROR_RPI_INTERNAL_ERROR. Item ids above 255 make Convert.ToByte
        /// throw.
        /// </summary>
        public eRadioResult ReadItemBinary(Iinterrogation objInterrogator, Types.IdbItem objItem, Worker worker)
        {
            string szItem = objItem.Description;

            clsDbItem oItem = (clsDbItem)objItem;
            byte[] command = new byte[3];
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;
            byte[] lpData = null;
            string szMsg = string.Empty;
            string[] RenderArgs = null;
            MsgBoxResult nBTN = default(MsgBoxResult);

            objInterrogator.SendProgressPing(0, szItem, null);

            //Send[Read Item](0x85)[Item ID] :
            command[0] = 0x85;
            command[1] = Convert.ToByte(objItem.ItemID);
            command[2] = 0x0D;

            // 0x3E is the byte of the '>' prompt.
            eResultCode = SendCommandBinary(objInterrogator, command, Convert.ToByte(0x3E), 5000, ref lpData, worker);

            if (eResultCode == eRadioResult.ERROR_CMD_OK)
            {
                // Parse also checks the reply against the item id; szMsg and RenderArgs receive
                // the error text on failure.
                if (!oItem.BinData.Parse(lpData, objItem.ItemID, ref szMsg, ref RenderArgs))
                {
                    objInterrogator.RaiseErrorMessage(szMsg, MsgBoxStyle.Exclamation, ref nBTN, RenderArgs);
                    // Turned into an internal error so callers stop like for any radio error.
                    eResultCode = eRadioResult.ERROR_RPI_INTERNAL_ERROR;
                }
            }

            objInterrogator.RadioError = eResultCode;
            return eResultCode;
        }

        /// <summary>
        /// Posts a binary read of the item and, while the command is pending, decodes any items
        /// waiting in ItemsPendingDecode using Partition's item table for record counts. Returns
        /// cancel, timeout or OK; decode problems do not change the result. Partition must be the
        /// partition being read.
        /// </summary>
        public eRadioResult ReadItemBinaryAsync(Iinterrogation objInterrogator, Types.IdbItem objItem, Worker worker)
        {
            string szItem = objItem.Description;

            byte[] command = new byte[3];
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;

            clsDbItem oItem = null;
            Types.IdbItem readItem = null;
            int recCount = 0;
            int cursor = 0;

            objInterrogator.SendProgressPing(0, szItem, null);

            //Send[Read Item](0x85)[Item ID] :
            command[0] = 0x85;
            command[1] = Convert.ToByte(objItem.ItemID);
            command[2] = 0x0D;

            // Set directly on the worker; this method does not restore the previous timeout.
            worker.CommandTimeout = 5000;

           
            // Recorded before posting, so the queue lists items in the order their reads were
            // requested.
            ItemsThatHaveBeenRead.Enqueue((clsDbItem)objItem);

            // The wait handle is reset before posting so WaitForWorker does not return for an
            // older signal.
            objInterrogator.ResetWorkerWaitHandle();

            // PostBinaryCommand returns without waiting; the loop below does the waiting.
            worker.PostBinaryCommand(command, Convert.ToByte(0x3E));
            CmdPending = true;

            // Non-short-circuit & evaluates all three flags each pass; any cancel or worker error
            // ends the wait.
            while (CmdPending & !objInterrogator.UserCancelledCommsAction & !objInterrogator.WorkerError)
            {
                if (CmdPending)
                {
                    if (ItemsPendingDecode != null)
                    {
                        // An empty queue makes the loop wait for the worker's next signal instead
                        // of spinning.
                        if (ItemsPendingDecode.Count() != 0)
                        {
                            oItem = ItemsPendingDecode.Dequeue();
                            readItem = oItem;

                            // The bar advances by the item's full size in bits: record length
                            // times maximum records.
                            objInterrogator.SendProgressPing(oItem.RecordLength() * readItem.MaxRecords, "", "");

                            // Items 0, 1 and 2 have fixed counts; other items use the count stored
                            // in Partition's item 1.
                            switch (readItem.ItemID)
                            {
                                case 0:
                                    recCount = 0;
                                    break;//only one record
                                case 1: //items 1 and 2 have their record count from header or from definition not the previous record count
                                case 2:
                                    recCount = readItem.MaxRecords;
                                    break;
                                default:
                                    //Cursor pos and rec count need to be advanced correctly
                                    recCount = -1;
                                    // -1 means "do not decode": the item is not Partition's own
                                    // instance, so its count cannot be found.
                                    if (Partition.Items.Exists(readItem.ItemID) && ReferenceEquals(readItem, Partition.Items[readItem.ItemID]))
                                    {
                                        recCount = 0;
                                        Types.IcolDbFields dbPartitionItemFields = Partition.Items[1].Fields;
                                        //'find the item
                                        cursor = dbPartitionItemFields["ItemID"].FindLong(readItem.ItemID);
                                        // FindLong returns 0 when no record has that item id; the
                                        // count then stays 0.
                                        if (cursor != 0)
                                        {
                                            recCount = dbPartitionItemFields["CurrentRecordCount"].get_ValueLong(cursor);
                                        }
                                    }
                                    break;
                            }

                            // Only a count of zero or more decodes the buffer into fields.
                            if (recCount >= 0)
                            {
                                oItem.GetDataFromBuffer(recCount);
                            }
                        }
                        else
                        {
                            objInterrogator.WaitForWorker();
                        }
                    }
                }
            }

            // Waits once more so the posted command has fully finished before the status is read.
            objInterrogator.WaitForWorker(); //wait for the worker to finish

            eResultCode = eRadioResult.ERROR_CMD_OK;

            // Cancel wins over timeout; any other outcome, including a worker error, is reported
            // as OK.
            if (objInterrogator.UserCancelledCommsAction)
            {
                eResultCode = eRadioResult.ERROR_USER_CANCELLED;
            }
            else if (worker.Timedout)
            {
                eResultCode = eRadioResult.ERROR_RPI_TIMEOUT;
            }

            objInterrogator.RadioError = eResultCode;
            return eResultCode;
        }

        /// <summary>
        /// Checks and joins the packets of a text read of item lngItemNum. Packets are separated by
        /// carriage returns; each is item (2 hex), sequence (2 hex), length in bytes (2 hex), data
        /// and a two-character checksum. The joined data goes to strRPIItemData. An empty reply or
        /// a bare '&gt;' gives null data and true; any bad packet raises a message and returns
        /// false.
        /// </summary>
        private bool SetItemData(Iinterrogation objInterrogator, string strRPIString, int lngItemNum, ref string strRPIItemData)
        {
            string strError = string.Empty;
            MsgBoxResult nBTN = default(MsgBoxResult);
            string[] strTemp = null;
            int lngCurPos = 0;
            string strData = string.Empty;
            int lngTemp = 0;
            bool bResult = false;

            // No data is valid: the item is simply empty.
            if (string.IsNullOrEmpty(strRPIString) || Strings.StrComp(strRPIString, ">", CompareMethod.Binary) == 0)
            {
                strRPIItemData = null;
                return true;
            }

            // Each line of the reply is one packet.
            strTemp = CommonGlobals.SplitString(strRPIString, '\r');
            lngCurPos = -1;

            foreach (string strPacket in strTemp)
            {
                lngCurPos += 1;
                // Sequence numbers start at 0 and wrap from 127 to 1, matching WriteItem's
                // numbering.
                if (lngCurPos > 127)
                {
                    lngCurPos = 1;
                }
                // The shortest packet is 10 characters, which already covers the six header
                // characters and the checksum.
                if (strPacket.Length < 10)
                {
                    strError = Properties.Resources.Info_PacketCorrupt;
                    objInterrogator.RaiseErrorMessage(strError, MsgBoxStyle.Exclamation, ref nBTN, Properties.Resources.Info_Item, lngItemNum.ToString());
                    return bResult;
                }
                // The checksum is computed over everything but the last two characters and
                // compared with them.
                if (Strings.StrComp(modProjectGlobals.GenerateCheckSum(Strings.Mid(strPacket, 1, strPacket.Length - 2)), Strings.Right(strPacket, 2), CompareMethod.Binary) != 0)
                {
                    strError = Properties.Resources.Info_PacketCheckSumInvalidReadingItem;
                    objInterrogator.RaiseErrorMessage(strError, MsgBoxStyle.Exclamation, ref nBTN, Properties.Resources.Info_Item, lngItemNum.ToString());
                    return bResult;
                }
                // Packets for another item mean the reply does not belong to this read.
                if (lngItemNum != int.Parse(Strings.Left(strPacket, 2), System.Globalization.NumberStyles.HexNumber))
                {
                    strError = Properties.Resources.Info_IncorrectItemNumber;
                    objInterrogator.RaiseErrorMessage(strError, MsgBoxStyle.Exclamation, ref nBTN, lngItemNum.ToString());
                    return bResult;
                }
                // Out-of-order or missing packets fail the read.
                if (lngCurPos != int.Parse(Strings.Mid(strPacket, 3, 2), System.Globalization.NumberStyles.HexNumber))
                {
                    strError = Properties.Resources.Info_PacketSequenceNumberIncorrectReadingItem;
                    objInterrogator.RaiseErrorMessage(strError, MsgBoxStyle.Exclamation, ref nBTN, Properties.Resources.Info_Item, lngItemNum.ToString());
                    return bResult;
                }

                // The length byte counts data bytes, two hex characters each: "03" means 6
                // characters.
                lngTemp = int.Parse(Strings.Mid(strPacket, 5, 2), System.Globalization.NumberStyles.HexNumber) * 2;

                // A packet must be exactly header plus data plus checksum: "010002ABCD" plus a
                // two-character checksum is 2 × 2 + 6 + 2 = 12 characters.
                if (strPacket.Length != (lngTemp + 6 + 2))
                {
                    strError = Properties.Resources.Info_DataIncompleteReadingItem;
                    objInterrogator.RaiseErrorMessage(strError, MsgBoxStyle.Exclamation, ref nBTN, lngItemNum.ToString());
                    return bResult;
                }

                // Only the data characters are kept, starting after the six header characters.
                strData += Strings.Mid(strPacket, 7, lngTemp);
            }

            strRPIItemData = strData;
            return true;
        }

        /// <summary>
        /// Lists the devices, makes sure devices are selected, sets capabilities, reads every
        /// matching partition of each selected device and then decodes every item marked as pending
        /// decode. Returns false if the list, selection or any device read fails. The provider's
        /// current partition is restored afterwards, except when the list or selection fails.
        /// </summary>
        private bool ReadDatabase(Iinterrogation objInterrogator, Types.Iprovider objUseThisProvider, Worker worker)
        {
            bool bResult = false;
            Types.IdbPartition pCurrentPartition = null;
            bool deviceListSuccess = false;

            // This will look for the product types that exist on the radio before we read the other partitions
            int[,] lngDevices = null;
            
            // This store the device id that we will tell the radio we want to talk too.
            int deviceId = 0;

            // This store the device type that we will used to know which device to talk too 
            int deviceType = 0;

            var bUserCancelled = false;
            var bReadWriteProtectionEnabled = false;
            int ItemSize = 0;

            // The list is read before the selection check so the prompt does not run without a
            // device table.
            deviceListSuccess = RadioActiveDeviceList(objInterrogator, ref lngDevices, worker);
            if (!AreDevicesSelected())
            {
                // Single selection with no band check; a cancel is passed to the interrogator.
                if (!GetSelectedDevices(false, ref _selectedDevices, ref bUserCancelled))
                {
                    if (bUserCancelled)
                    {
                        // This will have been set by the GetSelectedDevices function
                       objInterrogator.UserCancelledCommsAction = true;
                    }
                    return false;
                }
            }
            // Without a device list nothing is read.
            if (deviceListSuccess)
            {
                bResult = true;
                for (int i = 0; i < _devices.Length; i++)
                {
                    // The first device with 255 in row 2 sets binary mode, packet length and baud
                    // rate for the whole read.
                    if (lngDevices[2, i] == 255)
                    {
                        SetCaps(_devices[i], ref bReadWriteProtectionEnabled, objInterrogator, worker);
                        break;
                    }
                }

                //Determine ItemSize
                foreach (var device in _selectedDevices)
                {
                    deviceId = device.DeviceId;
                    int lngType = modRadioIdentification.DeviceTypeFromHIS(device.ProductCodeFull);

                    foreach (Types.IdbPartition pPartition in objUseThisProvider.colPartitions)
                    {
                        if (pPartition.DeviceType == lngType)
                        {
                            foreach (Types.IdbItem pItem in pPartition.Items)
                            {
                                if (pItem.Derived || pItem.ItemID == 0x0 || pItem.ItemID == 0x2)
                                    continue;

                                clsDbItem oItem = (clsDbItem)pItem;
                                // Sizes are in bits (records times record length), matching the
                                // pings sent as each item is decoded. Items 0 and 2 are left out,
                                // as they are not read.
                                ItemSize = ItemSize + (pItem.MaxRecords * oItem.RecordLength());
                            }
                        }
                    }
                }

                // The bar maximum is the bit total across all selected devices' partitions.
                objInterrogator.ProgressBarStart(ItemSize, Properties.Resources.Info_ReadingRadioCaption);

                // Saved so the provider's cursor, moved by ReadDevice, can be put back.
                pCurrentPartition = objUseThisProvider.colPartitions.CurrentPartition;

                // Fresh queues per read so items from an earlier read are not processed again.
                _queueOfItemsRead = new Queue<clsDbItem>();
                _queueOfItemsToDecode = new Queue<clsDbItem>();

                foreach (var device in _selectedDevices)
                {
                    deviceId = device.DeviceId;
                    deviceType = modRadioIdentification.DeviceTypeFromHIS(device.ProductCodeFull);
                    // bReadWriteProtectionEnabled was set by SetCaps from the device's binary
                    // support, so it chooses binary or text reads here.
                    var success = ReadDevice(objInterrogator, deviceId, deviceType, objUseThisProvider, bReadWriteProtectionEnabled, worker);
                    if (!success)
                    {
                        bResult = false;
                        break;
                    }
                    
                }

                // Decoding only happens after every device was read successfully.
                if (bResult)
                {
                    // Now Decode the items
                    foreach (Types.IdbPartition pPartition in objUseThisProvider.colPartitions)
                    {
                        // Each partition's item 1 supplies the record counts for its other items.
                        Types.IdbItem pFieldsItem = pPartition.Items[1];
                        foreach (clsDbItem dbItem in pPartition.Items)
                        {
                            // Items marked pending decode have raw data waiting in their buffers.
                            if (dbItem.PendingDecode)
                            {
                                Types.IdbItem tmpItem = dbItem;

                                objInterrogator.SendProgressPing(dbItem.RecordLength() * tmpItem.MaxRecords, "", "");

                                int recCount = 0;
                                int rslt = tmpItem.ItemID;
                                // Item 0 has one record, items 1 and 2 use their maximum, and
                                // other items look up CurrentRecordCount by ItemID in item 1 (0 if
                                // not listed).
                                switch (rslt)
                                {
                                    case 0:
                                        recCount = 0;
                                        break;//only one record
                                    case 1: //items 1 and 2 have their record count from header or from definition not the previous record count
                                    case 2:
                                        recCount = tmpItem.MaxRecords;
                                        break;
                                    default:
                                        recCount = 0;
                                        Types.IcolDbFields dbPartitionItemFields = pFieldsItem.Fields;
                                        int cursor = dbPartitionItemFields["ItemID"].FindLong(tmpItem.ItemID);
                                        if (cursor != 0)
                                        {
                                            recCount = dbPartitionItemFields["CurrentRecordCount"].get_ValueLong(cursor);
                                        }
                                        break;
                                }
                                // Unpacks the buffer into the item's fields with the chosen count.
                                dbItem.GetDataFromBuffer(recCount);
                            }
                        }
                    }
                }

                // The cursor goes back to where the caller left it.
                objUseThisProvider.SetCurrentPartition(pCurrentPartition.DeviceType, pCurrentPartition.PartitionNumber);
            }
            else
            {
                return false;
            }

            return bResult;
        }

        /// <summary>
        /// Walks every partition of the provider and reads those whose device type equals
        /// lngDeviceType, selecting the device before them. Sets Partition to each partition before
        /// reading it. Stops at the first failed partition.
        /// </summary>
        private bool ReadDevice(Iinterrogation objInterrogator, int lngDeviceNumber, int lngDeviceType, Types.Iprovider objUseThisProvider, bool blnBinary, Worker objWorker)
        {
            int lngReadPartitionDevType = 0;
            int lngDevType = 0;
            var bResult = true;

            //if we have already selected the device
            var blnNotSelected = true;
            // FirstPartition and NextPartition move the provider's current partition, which
            // ReadPartitionImpl reads from.
            var blnMorePartitions = objUseThisProvider.FirstPartition();

            // instanciate a string to store the result of the select device command
            string strResult = string.Empty;
            string reply = string.Empty;
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;

            //for each partition
            while (blnMorePartitions)
            {
                lngReadPartitionDevType = objUseThisProvider.colPartitions.CurrentPartition.DeviceType;
                // The mapping leaves every device type unchanged.
                switch (lngReadPartitionDevType)
                {
                    case 0:
                        lngDevType = 0;
                        break;
                    case 1:
                        lngDevType = 1;
                        break;
                    default:
                        lngDevType = lngReadPartitionDevType;
                        break;
                }
                //if we havent selected our device then select it
                if (lngDevType == lngDeviceType)
                {
                    // blnNotSelected decides whether the select is sent before this partition.
                    if (blnNotSelected)
                    {
                        //Select the Device
                        strResult = "d" + string.Format("{0:00}", lngDeviceNumber) + '\r';
                        eResultCode = SendCommand(objInterrogator, strResult, ">", clngTIMEOUT_NULLCOMMAND, ref reply, objWorker);
                        switch (eResultCode)
                        {
                            case eRadioResult.ERROR_USER_CANCELLED:
                                blnNotSelected = false;
                                break;
                            case eRadioResult.ERROR_CMD_OK:
                                // A reply ending in '>' leaves blnNotSelected true, so the select
                                // is sent again before the next partition of this device; other
                                // outcomes stop further selects.
                                if (Strings.Right(reply, 1) == ">")
                                {
                                    blnNotSelected = true;
                                }
                                else
                                {
                                    blnNotSelected = false;
                                }
                                break;
                            default:
                                RadioReturnedError(eResultCode);
                                blnNotSelected = false;
                                break;
                        }
                        objInterrogator.RadioError = eResultCode;
                    }
                    // Set before reading because the binary decode and record-count lookups use
                    // it.
                    Partition = objUseThisProvider.colPartitions.CurrentPartition;
                    // Partition data goes into the provider's current partition.
                    bResult = ReadPartitionImpl(objInterrogator, objUseThisProvider, blnBinary, objWorker);
                    if (!bResult)
                    {
                        break;
                    }
                }
                blnMorePartitions = objUseThisProvider.NextPartition();
            }
            return bResult;
        }

        /// <summary>
        /// Opens the provider's current partition with "pNN" and reads each item except derived
        /// ones and items 0 and 2, in binary or text mode. Text replies are parsed into the item
        /// buffer and decoded straight away; binary reads decode through the queues. Returns false
        /// on a cancel, a radio error, a parse failure or a worker error.
        /// </summary>
        private bool ReadPartitionImpl(Iinterrogation objInterrogator, Types.Iprovider objUseThisProvider,
                                       bool blnBinary, Worker objWorker)
        {
            string Data = string.Empty;
            int partitionId = 0;
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;

            int maxRecords = 0;

            int lngFieldsCount = 0;

            string strError = string.Empty;
            var bResult = true;
            string decodedData = string.Empty;

            // The partition number comes from the provider's current partition.
            partitionId = objUseThisProvider.Partition;

            //Send command to start programming or reading session NOTE: reading a partion automatically puts the phone into database read mode
            string command = "p" + string.Format("{0:00}", partitionId);
            // Opening a partition also puts the radio into database read mode, so no separate
            // start command is needed.
            if (!WriteLine(objInterrogator, command, objWorker))
            {
                return false;
            }
            // Applies to the item reads; each send still sets its own timeout.
            objWorker.CommandTimeout = 5000;
            foreach (Types.IdbItem item in objUseThisProvider.colPartitions.CurrentPartition.Items)
            {
                // Every item is emptied first, including skipped ones, so no old values remain.
                item.EmptyItem(true);
                // Non-short-circuit | only combines the three conditions; derived items and items
                // 0 and 2 are skipped.
                if (!(item.Derived | (item.ItemID == 0x0 | item.ItemID == 0x2)))
                {
                    if (blnBinary)
                    {
                        // The binary path only posts and queues; decoding happens in
                        // ReadItemBinaryAsync and ReadDatabase.
                        eResultCode = ReadItemBinaryAsync(objInterrogator, item, objWorker);
                    }
                    else
                    {
                        eResultCode = ReadItem(objInterrogator, item.ItemID, ref Data, objWorker, objUseThisProvider);
                        // A bare prompt means the item has no data.
                        if (Data == ">")
                        {
                            Data = null;
                        }
                        if (!string.IsNullOrEmpty(Data))
                        {
                            clsDbItem oItem = (clsDbItem)item;
                            // Marked for the decode pass in ReadDatabase as well as decoded below.
                            oItem.PendingDecode = true;
                            //Allocate memory
                            if (item.ItemID == 1)
                            {
                                // Item 1 is sized from its maximum record count.
                                maxRecords = item.MaxRecords;
                            }
                            else
                            {
                                // Other items are sized from the current record count listed in
                                // the provider's item 1 for that item.
                                Types.IcolDbFields dbPartitionItemFields = ((Types.IPartitionReader)objUseThisProvider).Items[1].Fields;

                                maxRecords = dbPartitionItemFields["ItemId"].FindLong(item.ItemID);
                                maxRecords = dbPartitionItemFields["CurrentRecordCount"].get_ValueLong(maxRecords);
                            }

                            // Bits to bytes plus one: 8-bit records with 5 records give 40 / 8 + 1
                            // = 6 bytes.
                            oItem.BinData.Length = (oItem.RecordLength() * maxRecords / 8) + 1;

                            //Place data into buffer
                            oItem.BinData.CursorPos = 0;

                            // A failed parse stops the partition read; the message is skipped when
                            // the user cancelled, since a stopped read leaves partial data.
                            if (oItem.BinData.ParseASCII(Data, ref decodedData) == false)
                            {
                                //data is not correctly decoded when we click stop. No error should be raised
                                if (!(objInterrogator.UserCancelledCommsAction))
                                {
                                    strError = Properties.Resources.Info_ErrorReadingItem;
                                    modProjectGlobals.gobjMsg.MsgBox(strError, MsgBoxStyle.Critical , Convert.ToString(item.ItemID), decodedData);
                                }
                                bResult = false;
                                break;
                            }
                            // The bar advances by the item's full size in bits.
                            objInterrogator.SendProgressPing(oItem.RecordLength() * item.MaxRecords, "", "");
                            int rslt = item.ItemID;
                            // The decode count uses Partition's item 1, which ReadDevice or
                            // ReadPartition set to the same partition.
                            switch (rslt)
                            {
                                case 0:
                                    maxRecords = 0;
                                    break;//only one record
                                case 1: //items 1 and 2 have their record count from header or from definition not the previous record count
                                case 2:
                                    maxRecords = item.MaxRecords;
                                    break;
                                default:
                                    maxRecords = 0;
                                    Types.IcolDbFields dbPartitionItemFields = Partition.Items[1].Fields;
                                    lngFieldsCount = dbPartitionItemFields["ItemID"].FindLong(item.ItemID);
                                    if (lngFieldsCount != 0)
                                    {
                                        maxRecords = dbPartitionItemFields["CurrentRecordCount"].get_ValueLong(lngFieldsCount);
                                    }
                                    break;
                            }
                            // Decodes the text-read item immediately.
                            oItem.GetDataFromBuffer(maxRecords);
                        } //parse decoded data
                    } //binary
                    
                    //commandResult
                    switch (eResultCode)
                    {
                        // A cancel is recorded on the interrogator and ends the partition read.
                        case eRadioResult.ERROR_USER_CANCELLED:
                            objInterrogator.UserCancelledCommsAction = true;
                            return false;
                        case eRadioResult.ERROR_CMD_OK:
                            break;
                        default:
                            RadioReturnedError(eResultCode);
                            return false;
                    }

                    // A worker error ends the read even when the command result looked OK.
                    if (objInterrogator.WorkerError)
                    {
                        bResult = false;
                        break;
                    }
                }
            }

            return bResult;
        }

        /// <summary>
        /// Sends one text line with a carriage return, expecting '&gt;', and answers authorisation
        /// challenges. Returns true only on OK. Lines longer than the packet limit in characters
        /// are refused with a message; radio errors are reported and a cancel returns false
        /// quietly.
        /// </summary>
        private bool WriteLine(Iinterrogation objInterrogator, string strLine, Worker worker, int timeoutPeriod = 5000)
        {
            string strError = string.Empty;
            MsgBoxResult nBTN = default(MsgBoxResult);
            RadioResponse result = null;
            string reply = string.Empty;
            bool success = false;

            // The limit is twice the packet length in bytes, as set by SetCaps: 64 characters for
            // 32-byte packets.
            if (strLine.Length > modProjectGlobals.glngMaxPacketLengthChars)
            {
                strError = Properties.Resources.Info_LineLengthErrorWhileWriting;
                objInterrogator.RaiseErrorMessage(strError, MsgBoxStyle.Exclamation, ref nBTN);
            }
            else
            {
                success = false;
                do
                 {
                     // The line is sent again after each answered challenge until the reply is not
                     // a challenge or an error occurs.
                     result = SendAsync(objInterrogator,
                        CommandResponsePairStringsToCommandEnumerable(strLine + '\r', ">"),
                        timeoutPeriod, ref reply, worker);
                     if (result.Result == eRadioResult.ERROR_CMD_OK && IsNonBinaryAuthorisationChallenge(reply))
                     {
                         result = new RadioResponse(ProcessNonBinaryAuthorisationChallenge(objInterrogator, reply, worker));
                     }
                 } while (!(!IsNonBinaryAuthorisationChallenge(reply) || result.Result != eRadioResult.ERROR_CMD_OK));

                // Only OK counts as success.
                switch (result.Result)
                {
                    case eRadioResult.ERROR_USER_CANCELLED:
                        break;
                    case eRadioResult.ERROR_CMD_OK:
                        success = true;
                        break;
                    default:
                        RadioReturnedError(result);
                        break;
                }

                // Stored so callers can see why the line failed.
                objInterrogator.RadioError = result.Result;
            }
            return success;
        }

        /// <summary>
        /// Writes an item in text mode: the item's buffer is cut into packets by PacketAscii and
        /// each is sent as "w" plus packet and carriage return, answering challenges. Packet ids
        /// run 0, 1, …, 127 and then wrap to 1. The first cancel or radio error returns false.
        /// </summary>
        public bool WriteItem(Iinterrogation objInterrogator, Types.IdbItem objItem, Worker worker)
        {
            clsDbItem oItem = (clsDbItem)objItem;
            int lngItemID = objItem.ItemID;
            int lngPackID = 0;
            string strParcel = string.Empty;
            string szMsg = objItem.Description;

            // Used only for progress: a 70-byte buffer with 32-byte packets gives 70 / 32 + 1 = 3.
            int totalPackets = Convert.ToInt32(oItem.BinData.Length / modProjectGlobals.glngMaxPacketLength) + 1;
            int progressCount = 0;

            string RawData = string.Empty;
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;

            //reset buffer to beginning
            oItem.BinData.CursorPos = 0;

            // PacketAscii returns false once the buffer is used up; the buffer must hold the data
            // from SetDataToBuffer.
            while (oItem.BinData.PacketAscii(lngItemID, lngPackID, modProjectGlobals.glngMaxPacketLength, ref strParcel))
            {
                // The percentage is packets sent so far over the estimate, formatted with one
                // decimal.
                objInterrogator.SendProgressPing(1, szMsg + ":", string.Format("{0:0.0%}", (double)progressCount / totalPackets));

                //Send the data starting with the format 'w' + "itemid" + "packetid" + 'data' + 'checksum'
                var writeItemCommand = "w" + strParcel + '\r';
                do
                {
                    eResultCode = SendCommand(objInterrogator, writeItemCommand, ">", 5000, ref RawData, worker);
                    if (eResultCode == eRadioResult.ERROR_CMD_OK && IsNonBinaryAuthorisationChallenge(RawData))
                    {
                        eResultCode = ProcessNonBinaryAuthorisationChallenge(objInterrogator, RawData, worker);
                    }
                } while (!(!IsNonBinaryAuthorisationChallenge(RawData) || eResultCode != eRadioResult.ERROR_CMD_OK));
                // Set after every packet so the last result is visible if the write stops.
                objInterrogator.RadioError = eResultCode;
                switch (eResultCode)
                {
                    case eRadioResult.ERROR_USER_CANCELLED:
                        return false;
                    case eRadioResult.ERROR_CMD_OK:
                        break;
                    default:
                        RadioReturnedError(eResultCode);
                        return false;
                }

                // Packet id 0 is used only for the first packet; after 127 the id wraps to 1.
                lngPackID += 1;

                //We skip 0 because that means we've reached the end, in addition, the radio only stores a max of 128 packets
                if (lngPackID == 128)
                    lngPackID = 1;

                progressCount += 1;
            }
            objInterrogator.SendProgressPing(0, "", "");
            return true;
        }

        /// <summary>
        /// Writes an item in binary mode: each packet is [0x89, item id, packet id, length]
        /// followed by up to glngMaxPacketLength data bytes, sent until the buffer is used up.
        /// Packet ids run 0, 1, …, 127 and then 1 again. Any result other than OK returns false,
        /// reporting the error unless it was a cancel.
        /// </summary>
        private bool WriteItemBinary(Iinterrogation objInterrogator, clsDbItem oItem, Worker worker)
        {
            byte[] command = new byte[4];
            byte packID = 0;
            byte[] packet = null;
            int dataLength = 0;
            int processedDataLength = 0;
            byte terminator = 0;
            byte[] RawData = null;
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;
            int dataChunk = 0;
            string progressMsg = string.Empty;

            Types.IdbItem item = oItem;

            // The header is reused for every packet; only the packet id and length bytes change.
            command[0] = 0x89;
            command[1] = Convert.ToByte(item.ItemID);
            command[2] = packID;

            oItem.BinData.CursorPos = 0;

            dataLength = oItem.BinData.Length;
            // 600 bytes with 255-byte packets are sent as 255, 255 and 90 bytes with packet ids 0,
            // 1 and 2.
            dataChunk = dataLength < modProjectGlobals.glngMaxPacketLength
                            ? dataLength
                            : modProjectGlobals.glngMaxPacketLength;

            command[3] = Convert.ToByte(dataChunk);

            terminator = 0x3E;
            processedDataLength = 0;

            progressMsg = item.Description;

            bool first = false;

            // Packet builds the next frame from the header and the next dataChunk bytes.
            while (oItem.BinData.Packet(command, ref packet, dataChunk, 1))
            {
                processedDataLength += dataChunk;

                // Progress is bytes sent over the item size: after the first of three packets
                // above, 42.5%.
                objInterrogator.SendProgressPing(1, progressMsg + ":", string.Format("{0:0.0%}", (double)processedDataLength / dataLength));

                first = true;
                bool sent = false;
                do
                {
                    // Each packet must be answered with a reply ending in 0x3E.
                    eResultCode = SendCommandBinary(objInterrogator, packet, terminator, 5000, ref RawData, worker);
                    objInterrogator.RadioError = eResultCode;
                    // The loop repeats only until an OK; the first error ends the write.
                    switch (eResultCode)
                    {
                        case eRadioResult.ERROR_USER_CANCELLED:
                            return false;
                        case eRadioResult.ERROR_CMD_OK:
                            sent = true;
                            break;
                        default:
                            if (first)
                            {
                                RadioReturnedError(eResultCode);
                                return false;
                            }
                            first = true;
                            break;
                    }
                } while (!sent);

                command[2] = packID;

                // Based on the sizes already sent, not on the buffer's cursor.
                int remainingBytes = dataLength - processedDataLength;

                // If there is more data to process
                if (remainingBytes > 0)
                {
                    //Setting buffer based on remaining data left for this item
                    dataChunk = remainingBytes < modProjectGlobals.glngMaxPacketLength
                        ? remainingBytes
                        : modProjectGlobals.glngMaxPacketLength;

                    // The length byte for the next packet is the smaller of the remainder and the
                    // packet limit.
                    command[3] = Convert.ToByte(dataChunk);

                    //parcels larger than 128 bytes cannot be received 
                    packID = Convert.ToByte(Convert.ToInt32(packID) % 127 + 1);
                    command[2] = packID;
                }
            }

            objInterrogator.SendProgressPing(0, "", "");
            return true;
        }

        /// <summary>
        /// This function breaks out of the wait handle if the timeout occurs.
        /// Parses the radio errors received if they exist.
        /// This is the version of SendCommand that makes use of worker thread.
        /// </summary>
        /// <param name="interrogator"></param>
        /// <param name="commands"></param>
        /// <param name="lngTimeout"></param>
        /// <param name="strResult"></param>
        /// <param name="worker"></param>
        /// <returns></returns>
        internal virtual RadioResponse SendAsync(Iinterrogation interrogator, IEnumerable<SerialCommand> commands, int lngTimeout, ref string strResult, Worker worker)
        {
            // Posts the commands to the worker without blocking, waits until it completes or the
            // user cancels, and maps the outcome: cancel first, then timeout (unless the buffer
            // holds a radio error), then worker error, otherwise the reply's error check.
            // strResult gets the received text on timeout and success. The worker's timeout is
            // restored afterwards.
            int lngOldTimeout = 0;
            RadioResponse result = new RadioResponse(eRadioResult.ERROR_UNKNOWN);

            // Cleared first so a cancel or worker error never leaves an older reply in it.
            strResult = string.Empty;

            // The previous timeout is kept so callers' own settings survive this command.
            lngOldTimeout = worker.CommandTimeout;
            worker.CommandTimeout = lngTimeout;

            // Flags and the input buffer are cleared so nothing from an earlier command is read as
            // this reply.
            interrogator.ResetRadioCommsFlags();
            worker.ClearInBuffer();
            interrogator.ResetWorkerWaitHandle();

            // AsyncCommand returns at once; completion is signalled through the interrogator.
            worker.AsyncCommand(commands);

            // WaitForWorker is called repeatedly until cancel or completion, so spurious wakeups
            // just wait again.
            do
            {
                interrogator.WaitForWorker();
            } while (!(interrogator.UserCancelledCommsAction | interrogator.WorkerComplete));

            if (interrogator.UserCancelledCommsAction)
            {
                result = new RadioResponse(eRadioResult.ERROR_USER_CANCELLED);
            }
            else if (worker.Timedout)
            {
                // A timed-out reply may still contain an error frame, which is reported instead of
                // the timeout.
                strResult = worker.GetCompleteBuffer();
                result = CheckForRadioError(strResult);
                if (result.Result == eRadioResult.ERROR_CMD_OK)
                {
                    //No error was returned by the radio so this is a "normal" timeout
                    result = new RadioResponse(eRadioResult.ERROR_RPI_TIMEOUT);
                }
            }
            else if (interrogator.WorkerError)
            {
                // A worker error has no usable reply.
                result = new RadioResponse(eRadioResult.ERROR_UNKNOWN);
            }
            else
            {
                strResult = worker.GetCompleteBuffer();
                result = CheckForRadioError(strResult);
            }

            // Restored on every path, since nothing in between returns early.
            worker.CommandTimeout = lngOldTimeout;
            return result;
        }

        /// <summary>
        /// Runs the device-list command and builds lngDevices with one column per device whose
        /// hardware byte is 0xFF: row 0 device id, row 1 product number, row 2 the extra byte. A
        /// data overflow reply is taken as one device with all three values 0. Returns false on
        /// cancel, timeout or other errors.
        /// </summary>
        private bool RadioActiveDeviceList(Iinterrogation objInterrogator, ref int[,] lngDevices, Worker worker)
        {
            bool bResult = false;

            string ConfigDataString = string.Empty; 
            string[] DevData = null;

            int i = 0;
            int lngDevID = 0;
            int lngHwID = 0;
            int lngProdNbr = 0;

            int lngRWP = 0;

            // RadioDeviceList also makes sure the unit is in programming mode first.
            eRadioResult result = RadioDeviceList(objInterrogator, ref ConfigDataString, worker);
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;

            string reply = string.Empty;
            switch (result)
            {
                case eRadioResult.ERROR_USER_CANCELLED:
                    bResult = false;
                    break;
                case eRadioResult.ERROR_RPI_TIMEOUT:
                    // After a timeout a bare carriage return is sent to bring the prompt back; the
                    // list still fails.
                    eResultCode = SendAsync(objInterrogator, CommandResponsePairStringsToCommandEnumerable('\r'.ToString(), ">"), 5000, ref reply, worker).Result;
                        
                    switch (eResultCode)
                    {
                        case eRadioResult.ERROR_USER_CANCELLED:
                        case eRadioResult.ERROR_CMD_OK:
                            break;
                        default:
                            RadioReturnedError(eResultCode);
                            break;
                    }
                    bResult = false;
                    break;
                case eRadioResult.ERROR_CMD_OK:
                    // The raw reply is split into device records; a parse failure leaves the
                    // result false.
                    if (GetDeviceListDataFrom(objInterrogator, ConfigDataString, ref DevData))
                    {
                        i = 0;
                        // Starts with one column; if no record has hardware byte 0xFF this one
                        // all-zero column remains.
                        lngDevices = new int[3, i + 1];
                        foreach (string DevString in DevData)
                        {
                            // A record "00FF0100" gives device id from "00", hardware byte from
                            // "FF", product number from "01" and the extra byte from "00".
                            lngDevID = CommonGlobals.ConvertHexToNumericInteger(Strings.Left(DevString, 2));
                            lngHwID = CommonGlobals.ConvertHexToNumericInteger(Strings.Mid(DevString, 3, 2));
                            lngProdNbr = CommonGlobals.ConvertHexToNumericInteger(Strings.Mid(DevString, 5, 2));

                            // Records shorter than eight characters keep the extra byte from the
                            // previous record (0 for the first).
                            if (DevString.Length >= 8)
                            {
                                lngRWP = CommonGlobals.ConvertHexToNumericInteger(Strings.Mid(DevString, 7, 2));
                            }

                            // Only records with hardware byte 0xFF become devices; others are
                            // skipped.
                            if (lngHwID == 0xFF)
                            {
                                i = i + 1;
                                if (i > 1)
                                {
                                    // From the second device on, the array is grown to i columns,
                                    // keeping the earlier ones.
                                    lngDevices = (Int32[,]) Microsoft.VisualBasic.CompilerServices.Utils.CopyArray((Array) lngDevices, new Int32[3, i]);
                                }

                                lngDevices[0, i - 1] = lngDevID;
                                lngDevices[1, i - 1] = lngProdNbr;
                                lngDevices[2, i - 1] = lngRWP;
                            }
                        }
                        bResult = true;
                    }
                    break;
                case eRadioResult.ERROR_DATA_OVERFLOW:
                    // A single device 0 with product number 0, so the rest of the code reads
                    // partition 1 of it.
                    lngDevices = new int[3, 1];
                    lngDevices[0, 0] = 0;
                    lngDevices[1, 0] = 0;
                    lngDevices[2, 0] = 0;
                    bResult = true;
                    break;
                default:
                    RadioReturnedError(result);
                    bResult = false;
                    break;
            }

            // RadioError gets the follow-up command's result, which is OK unless the timeout
            // branch ran.
            objInterrogator.RadioError = eResultCode;
            return bResult;
        }

        /// <summary>
        /// Tells us what devices we are connected to if in a multi-device environment.
        /// </summary>
        /// <param name="objInterrogator"></param>
        /// <param name="strResult"></param>
        /// <param name="worker"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        private eRadioResult RadioDeviceList(Iinterrogation objInterrogator, ref string strResult, Worker worker)
        {
            // Makes sure the unit is in programming mode, connecting if needed, then sends "ld"
            // and returns the reply without its last two characters. The result is the connect
            // failure code when connecting fails.
            eRadioResult eResultCode = eRadioResult.ERROR_UNKNOWN;
            // The null-command check is tried first so a logged-in unit is not reset.
            var blnConnection = UnitInProgMode(objInterrogator, worker); // make sure we are in prog mode
            if (!blnConnection)
            {
                // Set on the worker before connecting; not restored.
                worker.CommandTimeout = 5000;
                blnConnection = ConnectToRadio(objInterrogator, worker, true);

            }
            // Holds the connect or check result in case no list command is sent.
            eResultCode = objInterrogator.RadioError;
            if (blnConnection)
            {
                // The list reply must end with the '>' prompt.
                eResultCode = SendAsync(objInterrogator, CommandResponsePairStringsToCommandEnumerable("ld\r", ">"), 5000, ref strResult, worker).Result;
                
                if (eResultCode == eRadioResult.ERROR_CMD_OK)
                    if ((Strings.Right(strResult, 1) == ">") && (strResult.Length > 2))
                    {
                        // Removes the prompt and the character before it.
                        strResult = strResult.Substring(0, strResult.Length - 2);
                    }
            }
            return eResultCode;
        }

        /// <summary>
        /// Processes the data returned from device list command (ld)
        /// </summary>
        /// <param name="objInterrogator"></param>
        /// <param name="strData"></param>
        /// <param name="devListData"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        private bool GetDeviceListDataFrom(Iinterrogation objInterrogator, string strData, ref string[] devListData)
        {
            // Cuts the list reply into device records. Each record is two characters, a two-digit
            // hex byte count, that many bytes as hex, two more characters and one separator. For
            // "0104" + "00FF0100" + two characters and a separator, the count is 4 bytes, eight
            // data characters are kept as "00FF0100", and the next record starts after the
            // separator. Any exception raises a message and returns false.
            string strError = string.Empty;
            string[] aryData = null;

            int i = 0;
            string devData = string.Empty;
            int dataLen = 0;
            int lngTemp = 0;

            string tempStr = string.Empty;
            MsgBoxResult nBTN = default(MsgBoxResult);
            bool bResult = false;

            try
            {
                // check for any communcation timeout errors first and terminate if found
                if (string.IsNullOrEmpty(strData))
                {
                    // An empty reply means the radio stopped answering; no message is shown after
                    // a cancel.
                    if (!(objInterrogator.UserCancelledCommsAction))
                    {
                        strError = Properties.Resources.Info_RadioStoppedRespondingReadingDeviceList;
                        objInterrogator.RaiseErrorMessage(strError, MsgBoxStyle.Exclamation, ref nBTN);
                    }
                    return false;
                }
                dataLen = strData.Length;
                i = 0;
                // Repeats until the remaining text is used up, so trailing text that is not a full
                // record is also parsed.
                while (dataLen > 0)
                {
                    // The array grows by one slot per record.
                    if (i > 0)
                    {
                        Array.Resize(ref aryData, i + 1);
                    }
                    else
                    {
                        aryData = new string[i + 1];
                    }
                    // Characters 3-4 hold the byte count.
                    tempStr = Strings.Mid(strData, 3, 2);
                    // Fewer than two count characters means the reply was cut off.
                    if (tempStr.Length < 2)
                    {
                        if (!(objInterrogator.UserCancelledCommsAction))
                        {
                            strError = Properties.Resources.Info_RadioStoppedRespondingReadingItem;
                            objInterrogator.RaiseErrorMessage(strError, MsgBoxStyle.Exclamation, ref nBTN, strData);
                        }
                        return false;
                    }
                    // The byte count is doubled into a character count.
                    lngTemp = CommonGlobals.ConvertHexToNumericInteger(tempStr);
                    lngTemp = lngTemp * 2;
                    // The whole record is four header characters, the data and two trailing
                    // characters.
                    devData = Strings.Mid(strData, 1, lngTemp + 6);
                    // The next record begins one character past the current one, skipping the
                    // separator.
                    strData = Strings.Mid(strData, lngTemp + 8, dataLen);
                    // The four header characters are dropped and the data is kept.
                    devData = Strings.Mid(devData, 5, lngTemp + 8);
                    devData = Strings.Mid(devData, 1, lngTemp);
                    aryData[i] = devData;
                    i = i + 1;
                    dataLen = strData.Length;
                }
                devListData = aryData;
                return true;
            }
            catch
            {
                // Malformed counts or lengths end up here instead of throwing to the caller.
                strError = Properties.Resources.Info_InvalidDataReceivedReadingDeviceList;
                objInterrogator.RaiseErrorMessage(strError, MsgBoxStyle.Exclamation, ref nBTN);
                bResult = false;
            }

            return bResult;
        }

        /// <summary>
        /// Sends a bare carriage return and treats '&gt;' as "in programming mode". A 'v' reply
        /// means the radio is in normal mode, and it is logged in with '#'. Timeouts are expected
        /// and only reported when raiseTimeoutMessage is true. Sets RadioError and
        /// _connectedToRadio.
        /// </summary>
        public virtual bool UnitInProgMode(Iinterrogation objInterrogator, Worker worker, bool raiseTimeoutMessage = false)
        {
            string reply = string.Empty;

            // The timeout is enforced for this check only and turned off right after.
            worker.EnforceTimeout = true;
            // Either character ends the command, so a normal-mode radio does not wait for the full
            // timeout.
            string[] responses = { RADIO_READY_REPLY, NORMAL_RESET_REPLY };

            var cmd = new [] { new SerialCommand('\r'.ToString(), responses) };
            
            // 1000 ms is enough for a unit that is listening.
            eRadioResult result = SendCommand(objInterrogator, cmd, clngTIMEOUT_NULLCOMMAND, ref reply, worker);  
            worker.EnforceTimeout = false;
            bool success = false;

            switch (result)
            {
                case eRadioResult.ERROR_USER_CANCELLED:
                    success = false;
                    break;
                // No reply means not in programming mode, which callers use to decide whether to
                // connect.
                case eRadioResult.ERROR_RPI_TIMEOUT:
                    success = false;
                    //a comms timeout is expected when we are just validating the radio is still in prog mode
                    //so only show the error when asked to
                    if (raiseTimeoutMessage)
                    {
                        RadioReturnedError(result);
                    }
                    break;
                case eRadioResult.ERROR_CMD_OK:
                    // The reply contains the normal reset character, so the unit is logged in
                    // again before success is reported.
                    if (reply.Contains(NORMAL_RESET_REPLY))
                    {
                        //we are in normal mode
                        success = LogInToProgrammingMode(objInterrogator, worker, reply, COMMAND_TIMEOUT) == eRadioResult.ERROR_CMD_OK;
                    }
                    else
                    {
                        success = true;
                    }
                    break;
                default:
                    RadioReturnedError(result);
                    break;
            }
            objInterrogator.RadioError = result;
            // ResetRadio only sends its reset while this flag is true.
            _connectedToRadio = success;
            return success;
        }

        /// <summary>
        /// Converts a command/response pair of strings into an IEnumerable of SerialCommands
        /// </summary>
        /// <param name="command"></param>
        /// <param name="response"></param>
        /// <returns>An enumerable of commands, with one element for every response separated by |</returns>
        private IEnumerable<SerialCommand> CommandResponsePairStringsToCommandEnumerable(string command, string response)
        {
            // Commands and responses are split on '|' and paired by position; response must have
            // at least as many parts as command. "^|%" with "v|-" gives "^" waiting for "v" and
            // "%" waiting for "-".
            var commandStrings = command.Split('|');
            var responseStrings = response.Split('|');

            var commandList = new List<SerialCommand>();

            for (int i = 0; i <= commandStrings.Length - 1; i++)
            {
                var packedResponseEnum = new List<IEnumerable<byte>>();
                // Each response string becomes one byte sequence from its characters' codes.
                packedResponseEnum.Add(responseStrings[i].ToCharArray().Select(c => Convert.ToByte(Strings.Asc(c))));
                commandList.Add(new SerialCommand(commandStrings[i], packedResponseEnum));
            }

            return commandList;
        }

        /// <summary>
        /// Wraps a command and response string into SerialCommands and sends them synchronously. An
        /// empty command returns ERROR_UNKNOWN without sending.
        /// </summary>
        private eRadioResult SendCommand(Iinterrogation interrogator, string command, string response, int timeout, ref string result, Worker worker)
        {
            if (string.IsNullOrEmpty(command))
            {
                return eRadioResult.ERROR_UNKNOWN;
            }

            //create SerialCommand
            IEnumerable<SerialCommand> commands = CommandResponsePairStringsToCommandEnumerable(command, response);
            return SendCommand(interrogator, commands, timeout, ref result, worker);
        }

        /// <summary>
        /// Sends the commands synchronously through the worker and maps the outcome: cancel, then
        /// timeout, then worker error, otherwise the reply's error check. Returns ERROR_UNKNOWN
        /// without sending when the timeout is not positive, there are no commands or the
        /// interrogator or worker is null. result is empty unless the send finished normally.
        /// </summary>
        private Types.eRadioResult SendCommand(Iinterrogation interrogator, IEnumerable<SerialCommand> commands, int timeout, ref string result, Worker worker)
        {
            int oldTimeout = 0;
            var eResultCode = Types.eRadioResult.ERROR_UNKNOWN;

            result = string.Empty;

            // commands.Any() enumerates the sequence, so it should be a list rather than a
            // one-shot enumerable.
            if (timeout > 0 && commands.Any() && interrogator != null && worker != null)
            {
                 interrogator.ResetRadioCommsFlags();

                //save current timeout so we can put it back at the end
                oldTimeout = worker.CommandTimeout;

                //set new timeout
                worker.CommandTimeout = timeout;

                worker.ClearInBuffer();

                // SendCommands blocks until the worker finishes or times out.
                worker.SendCommands(commands);

                // The checks run in order, so a cancel hides a timeout and a timeout hides a
                // worker error.
                if (interrogator.UserCancelledCommsAction)
                {
                    eResultCode = Types.eRadioResult.ERROR_USER_CANCELLED;
                }
                else if (worker.Timedout)
                {
                    eResultCode = Types.eRadioResult.ERROR_RPI_TIMEOUT;
                }
                else if (interrogator.WorkerError)
                {
                    eResultCode = Types.eRadioResult.ERROR_UNKNOWN;
                }
                else
                {
                    result = worker.GetCompleteBuffer();
                    eResultCode = CheckForRadioError(result).Result;
                }
                worker.CommandTimeout = oldTimeout;
            }
            return eResultCode;
        }

        /// <summary>
        /// Sends raw bytes and waits for a reply ending in terminator. Returns ERROR_UNKNOWN
        /// without sending when the timeout is not positive or the interrogator or worker is null.
        /// result holds whatever SendBinaryData returned, even on timeout; the error check runs
        /// only when nothing else went wrong.
        /// </summary>
        public Types.eRadioResult SendCommandBinary(Iinterrogation interrogator, byte[] command, byte terminator,
                                                    int timeout, ref byte[] result, Worker worker)
        {
            var eResultCode = Types.eRadioResult.ERROR_UNKNOWN;

            if (timeout > 0 && interrogator != null && worker != null)
            {
                //resets the event handle for the next 
                interrogator.ResetRadioCommsFlags();

                //save current timeout so we can put it back at the end
                int oldTimeout = worker.CommandTimeout;

                //set new timeout
                worker.CommandTimeout = timeout;

                // SendBinaryData blocks and returns the received bytes.
                result = worker.SendBinaryData(command, terminator);

                // Restored straight after the send, before the outcome is checked.
                worker.CommandTimeout = oldTimeout;

                if (interrogator.UserCancelledCommsAction)
                {
                    eResultCode = Types.eRadioResult.ERROR_USER_CANCELLED;
                }
                else if (worker.Timedout)
                {
                    eResultCode = Types.eRadioResult.ERROR_RPI_TIMEOUT;
                }
                else if (interrogator.WorkerError)
                {
                    eResultCode = Types.eRadioResult.ERROR_UNKNOWN;
                }
                else
                {
                    // A normal reply can still carry an error code in its first bytes.
                    eResultCode = CheckForRadioErrorBin(result);
                }
            }

            return eResultCode;
        }

        /// <summary>
        /// Finds the first '{' in a text reply and reads an error code from it. "{Cnn}" gives code
        /// nn, "{Xnn}" gives 1000 | nn, and "{Enn-info}" gives code nn with "info" as extra text.
        /// Anything else, including text shorter than five characters or without '{', is
        /// ERROR_CMD_OK.
        /// </summary>
        internal RadioResponse CheckForRadioError(string buffer)
        {
            Types.eRadioResult eResultCode = Types.eRadioResult.ERROR_CMD_OK;
            string resultCode = string.Empty;

            //check for standard "normal error mode" e.g. "Ke}" & "Ec54}" or "Xc8001}"
            if (buffer.Length >= 5)  //min error code "{CxY}" length = 5
            {
                //was a valid error returned
                int bracketPos = buffer.IndexOf("{");
                // The type letter follows the '{' and the two code digits follow the letter.
                if (bracketPos != -1)
                {
                    bracketPos += 1;
                    // Substring throws if the reply ends right after '{'; the length check above
                    // only covers the whole reply.
                    string type = buffer.Substring(bracketPos, 1);
                    bracketPos += 1;
                    string code = buffer.Substring(bracketPos, 2);
                    bracketPos += 2;
                    // The first '}' in the reply, wherever it is.
                    int bracketEndPos = buffer.IndexOf("}");

                    // C and X frames must close right after the two digits; E frames must have '-'
                    // there instead.
                    if (((type != "E") && (bracketPos == bracketEndPos)) || ((type == "E") && (buffer[bracketPos] == '-')))
                    {
                        int codeNum = 0;
                        if (Int32.TryParse(code, out codeNum))
                        {
                            switch (type)
                            {
                                case "C":
                                    // "{C04}" becomes result code 4.
                                    eResultCode = (Types.eRadioResult)codeNum;
                                    break;
                                    
                                case "E":
                                    // The code comes from the digits as for C frames.
                                    eResultCode = (Types.eRadioResult)codeNum; 
                                    
                                    bracketPos += 1;
                                    // For "{E20-5}" the extra text is "5", taken between '-' and
                                    // '}'.
                                    resultCode = buffer.Substring(bracketPos, bracketEndPos - bracketPos); //extract what was transmitted from the radio
                                    break;

                                case "X":
                                    // 1000 | 1 gives 1001, keeping X codes apart from C codes.
                                    eResultCode = (Types.eRadioResult)(1000 | codeNum); //simply offset the value to generate a unique code
                                    break;

                                default:
                                    eResultCode = Types.eRadioResult.ERROR_UNKNOWN;
                                    break;
                            }
                        }
                    }
                }
            }

            // The extra text is trimmed before it is returned.
            return new RadioResponse(eResultCode, resultCode.Trim());
        }

        /// <summary>
        /// Sends the reset request with a 500 ms wait for the normal reply, but only while a
        /// session is open or when forced. Always marks the session closed and sets the global baud
        /// rate back to 19200. Returns true only when the radio answered.
        /// </summary>
        public bool ResetRadio(Iinterrogation objInterrogator, Worker worker, bool forceReset = false)
        {
            bool bResult = false;
            string reply = string.Empty;

            //This function sends the reset command to the radio
            //Forcereset is there to try forcing the radio out of that state
            if (_connectedToRadio || forceReset)
            {
                // The short timeout keeps a reset of an unresponsive radio quick.
                eRadioResult result = SendCommand(objInterrogator, RESET_REQUEST, NORMAL_RESET_REPLY, 500, ref reply, worker);
                bResult = result == eRadioResult.ERROR_CMD_OK;
                // After a timeout, late reply bytes are cleared so they are not read as the next
                // command's reply.
                if (worker.Timedout)
                {
                    worker.ClearInBuffer();
                }
                // Closed whatever the reply, so a second call without force sends nothing.
                _connectedToRadio = false;
            }
            // Only the global value is changed; the worker's own baud rate is left as it is.
            modProjectGlobals.glngBaudRate = 19200;
            return bResult;
        }

        /// <summary>
        /// For each partition the radio lets itself be switched to, reads item 1 (the table
        /// definitions), checks its packets and decodes it into the partition. Partitions that
        /// cannot be selected are skipped. Returns false at the first read or packet error.
        /// </summary>
        public bool ReadTableDefinitions(Types.Iprovider objProvider, Iinterrogation objInterrogator, Worker worker)
        {
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;
            string strResult = string.Empty;
            string strTemp = string.Empty;

            foreach (Types.IdbPartition objCurPartition in objProvider.colPartitions)
            {
                // SelectPartition chooses the device by the partition's device type.
                if (SelectPartition(objInterrogator, objCurPartition, worker))
                {
                    eResultCode = ReadItem(objInterrogator, 1, ref strResult, worker, objProvider);
                    // Any radio result for which RadioReturnedError signals failure stops the
                    // whole read.
                    if (RadioReturnedError(eResultCode))
                    {
                        return false;
                    }

                    // Checks sequence, length and checksum of each packet and joins the data.
                    if (!SetItemData(objInterrogator, strResult, 1, ref strTemp))
                    {
                        return false;
                    }

                    // The joined data is stored on the item and then decoded into its fields.
                    objCurPartition.Items[1].RPIString = strTemp;
                    modPhoenixRPIProcessing.GetDataFromRPIstring(objCurPartition.Items[1], objCurPartition);
                }
            }

            return true;
        }

        /// <summary>
        /// Reads one field of every current record of the field's item and stores the values in the
        /// field. The record count comes from the partition's item 1; if the item is not listed,
        /// one record is read. Returns false for an unknown item (silently) or any other reported
        /// error.
        /// </summary>
        public bool ReadField(Iinterrogation objInterrogator, Types.IdbPartition objPartition, Types.IdbField objField, Worker worker)
        {
            string strData = string.Empty;
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;
            int lngRecCount = 1;
            clsDbField oField = null;

            // Item 1 lists, per item, its ItemID and CurrentRecordCount; records are 1-based.
            Types.IdbItem itemTable = objPartition.Items[1];
            for (int i = 1; i <= itemTable.RecordCount; i++)
            {
                if (itemTable.Fields["ItemID"].get_ValueLong(i) == objField.ItemID)
                {
                    // The first record whose ItemID matches gives the count.
                    lngRecCount = itemTable.Fields["CurrentRecordCount"].get_ValueLong(i);
                    break;
                }
            }
            oField = (clsDbField)objField;

            //Set radio to correct partietion
            eResultCode = ReadField(objInterrogator, objPartition.DeviceType, objPartition.PartitionNumber, objField.ItemID,
                                    Convert.ToInt32(oField.msngFieldIdx), lngRecCount, worker, ref strData, false);
            //Trap radio errors
            if (eResultCode == eRadioResult.ERROR_ITEM_UNKNOWN)
            {
                // An unknown item returns false without a message.
                return false;
            }

            if (RadioReturnedError(eResultCode))
            {
                return false;
            }

            // Spreads the field data over lngRecCount records of the field.
            modPhoenixRPIProcessing.SetFieldData(objInterrogator, objField, strData, lngRecCount);
            return true;
        }

        /// <summary>
        /// Reads a single field from the given partition of the radio
        /// </summary>
        /// <param name="objInterrogator"></param>
        /// <param name="data"></param>
        /// <returns></returns>
        public eRadioResult ReadField(Iinterrogation objInterrogator, int partitionDevice, int partitionNumber, int itemNumber, int fieldIndex, int recordCount, Worker worker, ref string data, bool isDeviceId)
        {
            // Overload that discards the read/write-protection flag.
            bool unused = false;
            return ReadField(objInterrogator, partitionDevice, partitionNumber, itemNumber, fieldIndex, recordCount, worker, ref data, isDeviceId, ref unused);
        }
        /// <summary>
        /// Selects the partition, then reads one field of records 0 to recordCount-1 of an item
        /// with an "x" command followed by "rs". Authorisation challenges are answered for both
        /// commands and set readWriteProtectionEnabled. Returns the first non-OK result or the
        /// result of the data read; data holds the last reply.
        /// </summary>
        public eRadioResult ReadField(Iinterrogation objInterrogator, int partitionDevice, int partitionNumber, int itemNumber, int fieldIndex, int recordCount, Worker worker, ref string data, bool isDeviceId, ref bool readWriteProtectionEnabled)
        {
            eRadioResult result = eRadioResult.ERROR_CMD_OK;

            //set correct partition for reading
            SelectPartition(objInterrogator, partitionDevice, partitionNumber, worker, isDeviceId); 

            // Item 0x27, one record and field 0 give "x27" + "0000" + "0000" + "00" + "00" and a
            // carriage return; the record range starts at 0 and ends at recordCount - 1.
            var field = string.Format("{0:X2}", fieldIndex);

            //Start field read and receive first field
            var command ="x" +string.Format("{0:X2}", itemNumber) + "0000" + string.Format("{0:X4}", (recordCount - 1)) +
                Strings.Right("0" + field, 2) +                      //start on this field
                Strings.Right("0" + field, 2) + '\r';                //end on the same field

            // Any non-OK reply to the "x" command returns at once.
            do
            {
                result = SendCommand(objInterrogator, command, RADIO_READY_REPLY, clngTIMEOUT_NULLCOMMAND, ref data, worker);
                // Returned before the challenge check, so an error reply is not answered.
                if (result != eRadioResult.ERROR_CMD_OK)
                {
                    return result;
                }

                // The challenge is answered and the "x" command repeated until the reply is not a
                // challenge.
                if (IsNonBinaryAuthorisationChallenge(data))
                {
                    result = ProcessNonBinaryAuthorisationChallenge(objInterrogator, data, worker); 
                    readWriteProtectionEnabled = true;
                }
            } while (!(!IsNonBinaryAuthorisationChallenge(data) || result != eRadioResult.ERROR_CMD_OK));

            if (result != eRadioResult.ERROR_CMD_OK)
            {
                return result;
            }
            
            //Read out the field data
            do
            {
                // "rs" returns the selected field data and gets 10 s, longer than the start
                // command.
                result = SendCommand(objInterrogator, "rs" + '\r', RADIO_READY_REPLY, 10000, ref data, worker);
                if (result == eRadioResult.ERROR_CMD_OK && IsNonBinaryAuthorisationChallenge(data))
                {
                    result = ProcessNonBinaryAuthorisationChallenge(objInterrogator, data, worker);
                    readWriteProtectionEnabled = true;
                }
            } while (!(!IsNonBinaryAuthorisationChallenge(data) || result != eRadioResult.ERROR_CMD_OK));

            return result;
        }

        /// <summary>
        /// This reads the serial number of the device
        /// (and should be the only way because the field is read only now!)
        /// </summary>
        public bool ReadSSN(Iinterrogation objInterrogator, Types.IdbField objField, Worker worker)
        {
            // Reads the serial number through the calibration command path: resets into the
            // pseudo-baud mode with "^" then "%", sends command "94", converts the text before the
            // first carriage return to a number and stores it at index 1 of the field's value
            // list, then resets with "^". Returns false if either of the first two sends fails.
            bool bResult = false;
            clsDbField oField = (clsDbField)objField;

            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;

            string strResult = string.Empty;
            string reply = string.Empty;

            // Adds a value if the list is empty so there is an entry to overwrite; the list is
            // used both as List and SearchableVector.
            if (((List<double>)oField.mvdTemp).Count == 0)
            {
                ((SearchableVector<double>)oField.mvdTemp).Add(0);
            }

            //Reset comms./phoenix pseudo baud mode
            eResultCode = SendCommand(objInterrogator, "^|%", "v|-", 15000, ref strResult, worker);
            // Both commands must succeed, since the reply to the second is the field value.
            if (RadioReturnedError(eResultCode))
            {
                return false;
            }

            // Only a 5 ms pause between the mode change and the command.
            Thread.Sleep(5); //Get rid of beep noise...

            // The command text is held in reply before it is sent.
            reply = "94";
            // The reply must end with a carriage return followed by '-'.
            eResultCode = SendCommand(objInterrogator, reply + '\r', "\r" + "-", clngRESET_TIMEOUT, ref strResult, worker);
            if (RadioReturnedError(eResultCode))
            {
                return false;
            }
            // InStr is 1-based, so Left keeps everything up to and including the first carriage
            // return.
            strResult = Strings.Left(strResult, Strings.InStr(1, strResult, "\r", CompareMethod.Binary));

            ((Vector<double>)oField.mvdTemp)[1] = Convert.ToDouble(strResult);
            bResult = true;

            // Reset comms.
            eResultCode = SendCommand(objInterrogator, "^", "v", clngRESET_TIMEOUT, ref strResult, worker);
            // A failed final reset is reported but does not change the result.
            RadioReturnedError(eResultCode);
            return bResult;
        }

        /// <summary>
        /// chooses the device and partition in the radio to interrogate
        /// </summary>
        /// <param name="interrogator"></param>
        /// <param name="partition"></param>
        /// <param name="worker"></param>
        /// <remarks></remarks>
        public bool SelectPartition(Iinterrogation interrogator, Types.IdbPartition partition, Worker worker)
        {
            // Selects by the partition's device type, letting SelectPartition find a device of
            // that type.
            return SelectPartition(interrogator, partition.DeviceType, partition.PartitionNumber, worker, false);
        }

        /// <summary>
        /// This is used instead of the function above when we need to read or write 2 devices from the same partition
        /// (i.e. in the case of the radio+callbox reading the call control initial version database uses the same device as the telephone
        /// thus we can only select the device and partition once for 2 reads and writes)
        /// </summary>
        /// <param name="interrogator"></param>
        /// <param name="partitionDevice"></param>
        /// <param name="partitionNumber"></param>
        /// <param name="worker"></param>
        /// <param name="isDeviceId"></param>
        /// <remarks></remarks>
        public bool SelectPartition(Iinterrogation interrogator, int partitionDevice, int partitionNumber, Worker worker, bool isDeviceId)
        {
            // Makes sure the unit is in programming mode, lists the devices, chooses a device and
            // sends "dNN" then "pNN". The device is partitionDevice itself when isDeviceId is
            // true; otherwise the first listed device of that product type among the selected
            // devices, or failing that the first of that type. Returns false if no device matches,
            // the partition is unknown or a radio error is reported.
            string strResult = string.Empty;
            int[,] lngDevices = null;
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;
            
            // A unit already logged in is not reset.
            if (!UnitInProgMode(interrogator, worker))
            {
                if (!ConnectToRadio(interrogator, worker, true))
                {
                    return false;
                }
            }

            //Find available devices
            var success = RadioActiveDeviceList(interrogator, ref lngDevices, worker);
            // The device list is read fresh every time a partition is selected.
            if (!success)
            {
                return false;
            }

            string commandString = string.Empty;
            // A device id is sent as given, without checking it against the list.
            if (isDeviceId)
            {
                commandString = GetSelectDeviceCommand(partitionDevice);
            }
            //Select multi device
            else if (AreDevicesSelected())
            {
                // Only devices in the current selection are considered first.
                commandString = GetSelectDeviceCommand(lngDevices, partitionDevice, (devId => _selectedDevices.Any(d => d.DeviceId == devId)));
            }

            //need to find which device the partition was located in
            if (string.IsNullOrWhiteSpace(commandString))
            {
                // Falls back to any device of the type when none of the selected devices has it.
                commandString = GetSelectDeviceCommand(lngDevices, partitionDevice, (devId => true)); //select first device we find
            }

            // No device of the type means the partition cannot be reached.
            if (string.IsNullOrWhiteSpace(commandString))
            {
                return false;
            }

            // The select must be answered with the '>' prompt.
            eResultCode = SendCommand(interrogator, commandString, RADIO_READY_REPLY, clngTIMEOUT_NULLCOMMAND, ref strResult, worker);
            // Invalid parameter from the select is ignored and the partition command is still
            // sent.
            if (eResultCode != eRadioResult.ERROR_CMD_INVALID_PARAMETER)
            {
                if (RadioReturnedError(eResultCode))
                {
                    return false;
                }
            }

            // Partition 1 gives "p01" and a carriage return.
            commandString = "p" + string.Format("{0:00}", partitionNumber) + '\r';
            //On one device error 14 is returned when the partition does not exist
            eResultCode = SendCommand(interrogator, commandString, RADIO_READY_REPLY, clngTIMEOUT_NULLCOMMAND, ref strResult, worker);
            // Unknown partition returns false without a message.
            if (eResultCode == eRadioResult.ERROR_PARTITION_UNKNOWN)
            {
                return false;
            }

            if (RadioReturnedError(eResultCode))
            {
                return false;
            }
            return true;
        }

        //This function will match the right device to the given partition
        private string GetSelectDeviceCommand(int[,] devices, int deviceType, Func<int, bool> matchingDevice)
        {
            // Scans columns in list order and returns the select command for the first whose
            // product number (row 1) equals deviceType and whose id passes matchingDevice; null
            // when none does.
            for(int i = 0; i <= devices.GetUpperBound(1); i++)
            {
                int curDeviceType = devices[1, i];
                int curDeviceId = devices[0, i];

                if (deviceType == curDeviceType && matchingDevice(curDeviceId))
                {
                    return GetSelectDeviceCommand(devices[0, i]);
                }
            }
            return null;
        }

        /// <summary>
        /// Builds the select command: device 7 gives "d07" and a carriage return.
        /// </summary>
        private string GetSelectDeviceCommand(int deviceId)
        {
            return "d" + string.Format("{0:00}", deviceId) + '\r';
        }

        /// <summary>
        /// Builds display labels for every device and either selects them all (two or fewer
        /// devices) or asks the user through RaiseGetSelectedDevices (more than two). The chosen
        /// devices are returned in ret in table order; the torso device's data is copied into the
        /// decoder's last decoded record. Returns false with ret null when nothing is chosen or the
        /// prompt was cancelled.
        /// </summary>
        private bool GetSelectedDevices(bool blnMultiSelect, ref clsRadioInfo[] ret, ref bool blnCancelled, bool blnCheckBand = false)
        {
            string[] DevList = null;
            bool[] DevSel = null;
            int i = 0;
            int j = _devices.Length;
            int lngElts = 0;
            // With two or fewer devices everything is selected and no prompt appears.
            bool blnDoNotSelect = _devices.Length > 2;

            DevList = new string[j];
            DevSel = new bool[j];

            for (i = 0; i < j; i++)
            {
                // The first four characters of the hardware id pick the label: TMAB adds "Body"
                // and the serial number, TMAC adds "Head", anything else shows the id alone.
                switch (Strings.Left(_devices[i].HardwareIdString, 4))
                {
                    case "TMAB":
                        {
                            // Body
                            DevList[i] = "Body " + _devices[i].HardwareIdString + " (" + _devices[i].SerialNumber + ")";
                            break;
                        }
                    case "TMAC":
                        {
                            DevList[i] = "Head " + _devices[i].HardwareIdString;
                            break;
                        }
                    default:
                        {
                            DevList[i] = _devices[i].HardwareIdString;
                            break;
                        }
                }

                // Pre-selects all devices only when there will be no prompt.
                DevSel[i] = (!blnDoNotSelect);
            }

            //User explicitly selects devices from list.
            if (blnDoNotSelect)
            {
                // The prompt may change the selections and set blnCancelled; blnCheckBand is
                // passed on unchanged.
                modProjectGlobals.gobjMsg.RaiseGetSelectedDevices(blnMultiSelect, DevList, ref DevSel, ref blnCancelled, blnCheckBand);
            }
            
            // Counts how many devices ended up selected.
            lngElts = DevSel.Count(selected => selected);

            //Device is selected - populate the array of devices we want to communicate with
            if (lngElts != 0 && !blnCancelled)
            {
                // The array holds the same device objects as _devices, not copies.
                ret = new clsRadioInfo[lngElts];
                lngElts = 0;

                for (i = 0; i < DevSel.Length; i++)
                {
                    if (DevSel[i])
                    {
                        ret[lngElts] = _devices[i];
                        lngElts += 1;
                        // Each selected torso device is copied into LastDecoded, so with several
                        // torsos the last one wins.
                        if (modRadioIdentification.DeviceTypeFromHIS(_devices[i].ProductCodeFull) == 0) // Torso only
                        {
                            _devices[i].CloneTo(ConfigDecoder.LastDecoded);
                        }
                    }
                }
                return true;
            }
            // ret is cleared so callers see no selection.
            ret = null;
            return false;
        }

        /// <summary>
        /// The selection stays until ClearDeviceSelection or a new interrogation clears it.
        /// </summary>
        private bool AreDevicesSelected()
        {
            return _selectedDevices != null;
        }

        ///<summary>
        ///Finds the device id of the device that holds the given serial number.
        ///</summary>
        ///<param name="objInterrogator"></param>
        ///<param name="objProvider"></param>
        ///<param name="lngSerialNumber"></param>
        ///<param name="worker"></param>
        ///<returns>The device id, -1 if no device matches, -3 if the radio assembly partition could not be read</returns>
        public int FindDeviceIdOfSerialNumber(Iinterrogation objInterrogator, Types.Iprovider objProvider, int lngSerialNumber, Worker worker)
        {
            string strResult = string.Empty;
            eRadioResult result = eRadioResult.ERROR_CMD_OK;

            string szItemData = string.Empty;
            int lngDevTgtType = 0;
            int defaultDbDevType = 0;
            int lngItemSerialNbr = 0;

            // Goes through every device in the table and returns the id of the first whose serial
            // number matches. Devices with a SerialNumber field in item 34 are read directly;
            // otherwise the radio assembly partition is read and its serial compared. Returns -1
            // if nothing matches and -3 if the assembly partition cannot be read.
            for (int i = 0; i < _devices.Length; i++) //control can have multiple sections
            {
                clsRadioInfo currentDevice = _devices[i];

                // The select result is not checked.
                string select = "d" + Strings.Right("00" + currentDevice.DeviceId, 2) + '\r';
                SendCommand(objInterrogator, select, ">", 5000, ref strResult, worker);

                //setup partition
                lngDevTgtType = modRadioIdentification.DeviceTypeFromHIS(currentDevice.ProductCodeFull);
                // Body devices use partition 1 and head devices partition 0; other types keep the
                // value from the previous device, 0 for the first.
                switch ((DeviceType)lngDevTgtType)
                {
                    case DeviceType.Body: //torso
                        defaultDbDevType = 1;
                        break;
                    case DeviceType.Head: //head
                        defaultDbDevType = 0;
                        break;
                }

                // The partition is selected before the item read; its result is not checked.
                string partition = "p" + Strings.Right("00" + defaultDbDevType, 2) + '\r';
                SendCommand(objInterrogator, partition, ">", 5000, ref strResult, worker);

                //varies between torso and callbox
                Types.IdbItem serialItem = objProvider.colPartitions[lngDevTgtType, defaultDbDevType].Items[34];

                // Item 34 of the matching provider partition decides which way the serial is read.
                if (serialItem.Fields.Exists("SerialNumber"))
                {
                    result = ReadItem(objInterrogator, serialItem.ItemID, ref strResult, worker, objProvider);
                    // A failed read or bad packets skip this device instead of failing the search.
                    if (result != eRadioResult.ERROR_CMD_OK || !SetItemData(objInterrogator, strResult, serialItem.ItemID, ref szItemData))
                    {
                        continue;
                    }

                    // The checked data is stored on the item and decoded into its fields.
                    serialItem.RPIString = szItemData;

                    modPhoenixRPIProcessing.GetDataFromRPIstring(serialItem, objProvider.colPartitions[lngDevTgtType, defaultDbDevType]);

                    lngItemSerialNbr = serialItem.Fields["SerialNumber"].get_ValueLong(1);
                    if (lngItemSerialNbr != lngSerialNumber)
                    {
                        continue;
                    }

                    return currentDevice.DeviceId;
                }
                else
                {
                    //backwards compatibility the callbox part must be read later for 9000
                    if (objProvider.RadioAssemblyPartition != null)
                    {
                        // Reads the whole assembly partition in text mode, then compares the
                        // provider's serial number.
                        if (ReadPartition(objProvider, objProvider.RadioAssemblyPartition, worker, objInterrogator))
                        {
                            if (objProvider.SerialNumber != lngSerialNumber)
                            {
                                continue;
                            }

                            return currentDevice.DeviceId;
                        }
                        else
                        {
                            // Failing to read the assembly partition ends the search at once.
                            return -3;
                        }
                    }
                }
            }

            // No device matched.
            return -1;
        }

        /// <summary>
        /// The next read, program or feature call will prompt for devices again when there are more
        /// than two.
        /// </summary>
        public void ClearDeviceSelection()
        {
            _selectedDevices = null;
        }

        /// <summary>
        /// Checks a binary reply for an error. A first byte of 0xA2 or 0xA3 marks an error whose
        /// code is the second byte; a '{' at index 0 with '}' at index 4 is also read as an error
        /// frame from bytes 2 and 3. Anything else is ERROR_CMD_OK.
        /// </summary>
        public eRadioResult CheckForRadioErrorBin(byte[] packet)
        {
            if (packet[0] == 0xA2 || packet[0] == 0xA3)
            {
                return (eRadioResult)packet[1];
            }
            else if (packet.Length > 4 && packet[0] == 0x7B && packet[4] == 0x7D)
            {
                return (eRadioResult)(Strings.Chr(packet[2]) + Strings.Chr(packet[3]));
            }
            return eRadioResult.ERROR_CMD_OK;
        }

        /// <summary>
        /// Applies a device's capabilities: binary support sets blnBinary and the packet length
        /// (255 bytes binary, 32 bytes text) with twice that in characters; binary devices also
        /// move to their highest baud rate the worker supports; devices with extended error codes
        /// get the "te" command.
        /// </summary>
        private void SetCaps(clsRadioInfo d, ref bool blnBinary, Iinterrogation objInterrogator, Worker worker)
        {
            blnBinary = d.SupportsBinaryRpi;
            // The packet length globals are used by every later write and by WriteLine's length
            // check.
            int tmpPacketLength = blnBinary == false ? 32 : 0xFF;

            // The highest rate both the device and the worker support.
            var maxBaudRate = d.GetMaxBaudRate(b => worker.IsBaudRateSupported(b)); 

            modProjectGlobals.glngMaxPacketLength = tmpPacketLength;
            // Two hex characters per byte: 32 bytes allow 64-character lines.
            modProjectGlobals.glngMaxPacketLengthChars = modProjectGlobals.glngMaxPacketLength * 2;

            // Text mode always stays at 19200 baud.
            if (blnBinary && maxBaudRate != 19200)
            {
                SetBaud(objInterrogator, worker, maxBaudRate);
            }

            //Set flag so that rpi returns more descriptive errors
            if (d.SupportsExtendedErrorCodes)
            {
                // The result of "te" is not checked; a failure only means less detailed error
                // codes.
                WriteLine(objInterrogator, "te", worker, COMMAND_TIMEOUT);
            }

        }

        /// <summary>
        /// A non-zero override from the UI replaces the device's rate; a final rate of 19200 sends
        /// nothing.
        /// </summary>
        private void SetBaud(Iinterrogation objInterrogator, Worker worker, int baudRate)
        {
            // The override applies whenever it is above zero, even if the device does not support
            // it.
            if (modProjectGlobals.glngOverrideBaudRate > 0) // an override was set in the ui
            {
                baudRate = modProjectGlobals.glngOverrideBaudRate;
            }

            // 19200 is the rate sessions already run at.
            if (baudRate != 19200)
            {
                ChangeBaud(objInterrogator, worker, baudRate);
            }
        }

        /// <summary>
        /// Sends the binary 0x93 command with the new rate as four bytes, waits for '&gt;', then
        /// switches the worker and the global baud value. Nothing changes locally if the radio does
        /// not answer OK.
        /// </summary>
        private void ChangeBaud(Iinterrogation objInterrogator, Worker worker, int newBaudRate)
        {
            clsBinDataBuffer baudBuffer = null;

            byte[] packet = null;
            byte[] command = { 0x93 };
            byte[] RawData = null;

            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;

            //Setup temporary buffer
            baudBuffer = new clsBinDataBuffer();

            //add 4 bytes for baud rate
            baudBuffer.Length = 4;
            // The rate is written as four bytes and then byte-swapped before being packed behind
            // the 0x93 header.
            baudBuffer.WriteBytes(Convert.ToUInt32(newBaudRate), 4u);
            baudBuffer.SwapEndianess();

            //Add header byte
            command[0] = 0x93;
            baudBuffer.CursorPos = 0;

            // Packs the four bytes after the header into one packet.
            if (baudBuffer.Packet(command, ref packet, 4, 1))
            {
                eResultCode = SendCommandBinary(objInterrogator, packet, 0x3E, 5000, ref RawData, worker);
                if (eResultCode != eRadioResult.ERROR_CMD_OK)
                {
                    return;
                }

                // 50 ms pause before the worker switches, so the radio has changed its rate first.
                Thread.Sleep(50); //allow more time for the command to properly set the baud

                //Set new baudrate
                worker.BaudRate = newBaudRate;
                modProjectGlobals.glngBaudRate = newBaudRate;
            }
        }

        /// <summary>
        /// Empties the decoder's last decoded record; the decoder is created if needed.
        /// </summary>
        public void ClearLastDecodedConfig()
        {
            ConfigDecoder.ClearLastDecoded();
        }

        /// <summary>
        /// The next use of ConfigDecoder creates a new decoder.
        /// </summary>
        public void DisposeConfigDecoder()
        {
            _configDecoder = null;
        }

        /// <summary>
        /// Returns the decoder's own record, so later interrogations change what the caller holds.
        /// </summary>
        public clsRadioInfo GetLastDecoded()
        {
            return ConfigDecoder.LastDecoded;
        }

        /// <summary>
        /// Answers an authorisation challenge: removes the two-character "ac" prefix, all carriage
        /// returns and all '&gt;' from the reply, has the interrogator encrypt the rest and sends
        /// "ar" with the answer. "ac1A2B" plus a carriage return and '&gt;' gives "1A2B". An empty
        /// answer returns ERROR_AUTH_REJECTED without sending. Callers repeat their original
        /// command afterwards.
        /// </summary>
        private eRadioResult ProcessNonBinaryAuthorisationChallenge(Iinterrogation objInterrogator, string strChallengeFromRadio, Worker worker)
        {
            string strWholeCmd = null;
            string strDataFromRadio = string.Empty;
            string strChallengeToRadio = null;
            string strResponseToRadio = null;
	
            // Strings.Mid from position 3 drops the first two characters.
            strChallengeFromRadio = Strings.Mid(strChallengeFromRadio, 3);
            strChallengeFromRadio = Strings.Replace(strChallengeFromRadio, "\r", "", 1, -1, CompareMethod.Binary);
            strChallengeToRadio = Strings.Replace(strChallengeFromRadio, ">", "", 1, -1, CompareMethod.Binary);
	
            // The interrogator produces the answer; this class only transports it.
            strResponseToRadio = objInterrogator.EncryptAuthorisationChallenge(strChallengeToRadio);
            if(string.IsNullOrEmpty(strResponseToRadio))
            {
                return eRadioResult.ERROR_AUTH_REJECTED;
            }
	
            // The answer must be acknowledged with '>' within 5 s.
            strWholeCmd = "ar" + strResponseToRadio + '\r';
            var commandResult = SendAsync(objInterrogator, CommandResponsePairStringsToCommandEnumerable(strWholeCmd, ">"), 5000, ref strDataFromRadio, worker).Result;
            return commandResult;
        }

        /// <summary>
        /// A reply starting with "ac" is a challenge; every text command loop in this class checks
        /// for it.
        /// </summary>
        private bool IsNonBinaryAuthorisationChallenge(string strValueFromRadio)
        {
            return Strings.Left(strValueFromRadio, 2) == "ac";
        }

        /// <summary>
        /// Writes one annunciation slot: erases it, sends the data in packets of up to
        /// glngMaxPacketLength bytes with header [0x9D, slot high byte, slot low byte, packet id,
        /// length], then sends the finished and verify commands. Packet ids run 0, 1, 2, … and wrap
        /// after 127 to 1. Any failing step returns false.
        /// </summary>
        private bool WriteSlot(Iinterrogation interrogator, Worker worker, Types.ISlotData slotData)
        {
            // The slot is erased before any data is sent.
            if (!EraseSlot(interrogator, worker, slotData.Number))
            {
                return false;
            }

            // The slot data is copied into a buffer that Packet cuts into frames.
            clsBinDataBuffer dataBuffer = new clsBinDataBuffer();
            int dataLength = slotData.Data.Length;
            dataBuffer.Length = dataLength;
            dataBuffer.WriteBytes(slotData.Data, 0, dataLength);

            byte parcelLength = 0;
            var command = new List<byte>();
            // Slot 5 gives the slot bytes 0x00, 0x05 through the big-endian converter.
            command.Add(0x9D);
            command.AddRange(GetSlotBytes(slotData.Number));
            byte packID = 0x00;
            command.Add(packID);
            // The first packet carries up to one full packet length; 600 bytes with 255-byte
            // packets are sent as 255, 255 and 90.
            parcelLength = (dataLength < modProjectGlobals.glngMaxPacketLength) ? Convert.ToByte(dataLength) : Convert.ToByte(modProjectGlobals.glngMaxPacketLength);
            command.Add(parcelLength);
            var commandBytes = command.ToArray();

            byte[] packet = null;
            int parcelCount = 0;
            int totalParcelLength = 0;
            byte[] rawData = null;

            dataBuffer.CursorPos = 0;
            // Packet reads the next parcelLength bytes from the buffer behind the header.
            while (dataBuffer.Packet(commandBytes, ref packet, parcelLength, 1))
            {
                parcelCount += 1;
                totalParcelLength += parcelLength;
                interrogator.SendProgressPing(1, string.Format(Properties.Resources.VoiceAnnunciation_WritingSlot, slotData.Number), string.Format("{0:0.0%}", (double)totalParcelLength / dataLength));

                // Each packet must be answered with '>' within 5 s.
                var sendResponse = SendCommandBinary(interrogator, packet, 0x3E, 5000, ref rawData, worker);
                interrogator.RadioError = sendResponse;
                switch (sendResponse)
                {
                    case Types.eRadioResult.ERROR_USER_CANCELLED:
                        return false;
                    case Types.eRadioResult.ERROR_CMD_OK:
                        break;
                    default:
                        RadioReturnedError(sendResponse);
                        return false;
                }

                commandBytes[commandBytes.Length - 1] = packID;
                int remainingLength = dataLength - totalParcelLength;
                // Header bytes 3 and 4 are the packet id and length for the next packet.
                if (remainingLength > 0)
                {
                    parcelLength = (remainingLength < modProjectGlobals.glngMaxPacketLength) ? Convert.ToByte(remainingLength) : Convert.ToByte(modProjectGlobals.glngMaxPacketLength);
                    commandBytes[4] = parcelLength;
                    // Packet ids go 0 → 1 → … → 127 → 1.
                    packID = Convert.ToByte((packID % 127) + 1);
                    commandBytes[3] = packID;
                }
            }

            // Finishing and verifying happen only after all packets were accepted.
            if (!FinishedProgrammingSlot(interrogator, worker, slotData.Number))
            {
                return false;
            }

            if (!VerifySlot(interrogator, worker, slotData.Number))
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Sends the erase command for one slot.
        /// </summary>
        private bool EraseSlot(Iinterrogation interrogator, Worker worker, int slotNumber)
        {
            return SendSlotCommand(interrogator, worker, rpiBinaryCommands.command_va_eraseSlot, slotNumber);
        }


        /// <summary>
        /// Sends the verify command for one slot after its data is written.
        /// </summary>
        private bool VerifySlot(Iinterrogation interrogator, Worker worker, int slotNumber)
        {
            return SendSlotCommand(interrogator, worker, rpiBinaryCommands.command_va_verfiySlot, slotNumber);
        }

        /// <summary>
        /// Tells the radio the slot's data sequence is complete.
        /// </summary>
        private bool FinishedProgrammingSlot(Iinterrogation interrogator, Worker worker, int slotNumber)
        {
            return SendSlotCommand(interrogator, worker, rpiBinaryCommands.command_va_sequenceFinished, slotNumber);
        }

        /// <summary>
        /// int.MinValue tells SendSlotCommand to send no slot bytes, as this command applies to all
        /// slots.
        /// </summary>
        private bool SetSlotsValid(Iinterrogation interrogator, Worker worker)
        {
            return SendSlotCommand(interrogator, worker, rpiBinaryCommands.command_va_setValid, int.MinValue);
        }

        /// <summary>
        /// Sends [command, slot high byte, slot low byte, 0x0D], or [command, 0x0D] when slotNumber
        /// is int.MinValue, and waits for '&gt;'. Returns true only when RadioReturnedError reports
        /// no failure, which means OK, or an upgrade offer answered Yes.
        /// </summary>
        private bool SendSlotCommand(Iinterrogation interrogator, Worker worker, rpiBinaryCommands command, int slotNumber)
        {
            var commandList = new List<byte>();
            byte[] dataFromRadio = null;

            commandList.Add((byte)command);
            // int.MinValue is the "no slot" marker; any real slot number must fit 0-65535.
            if (slotNumber != int.MinValue)
            {
                commandList.AddRange(GetSlotBytes(slotNumber));
            }
            commandList.Add(0x0D);

            var commandResult = SendCommandBinary(interrogator, commandList.ToArray(), 0x3E, COMMAND_TIMEOUT, ref dataFromRadio, worker);

            return !RadioReturnedError(commandResult);
        }

        /// <summary>
        /// Sends [0xA0, 0x0D] and reads the slot count from bytes 1 and 2 of the reply, big-endian:
        /// bytes 0x00 and 0x10 give 16. Returns -1 when the command fails.
        /// </summary>
        private int GetNumberOfSlots(Iinterrogation interrogator, Worker worker)
        {
            var command = new List<byte>();
            eRadioResult eResult = eRadioResult.ERROR_CMD_OK;
            byte[] RawData = null;

            command.Add(0xA0);
            command.Add(0x0D);

            eResult = SendCommandBinary(interrogator, command.ToArray(), 0x3E, COMMAND_TIMEOUT, ref RawData, worker);
            if (RadioReturnedError(eResult))
            {
                return -1;
            }
            // The reply must hold at least three bytes.
            return GetSlotId(RawData, 1);
        }

        /// <summary>
        /// Reads a slot header and allows empty slots.
        /// </summary>
        private Types.ISlotData ReadSlotHeader(Iinterrogation interrogator, Worker worker, int slotNumber)
        {
            return ReadSlotData(interrogator, worker, slotNumber, rpiBinaryCommands.command_va_readHeader, true);
        }

        /// <summary>
        /// Reads a whole slot; an empty slot counts as an error here.
        /// </summary>
        private Types.ISlotData ReadSlot(Iinterrogation interrogator, Worker worker, int slotNumber)
        {
            return ReadSlotData(interrogator, worker, slotNumber, rpiBinaryCommands.command_va_readSlot, false);
        }

        /// <summary>
        /// Sends [command, slot bytes, 0x0D], reads the slot id from bytes 1-2 of the reply and
        /// parses the reply into a buffer. Returns the slot data, a SlotData with null data for an
        /// empty slot when allowEmpty is true, or null after an error or parse failure.
        /// </summary>
        private Types.ISlotData ReadSlotData(Iinterrogation interrogator, Worker worker, int slotNumber, rpiBinaryCommands command, bool allowEmpty)
        {
            eRadioResult eResultCode = eRadioResult.ERROR_CMD_OK;
            byte[] RawData = null;
            var commandList = new List<byte>();
            clsBinDataBuffer dataBuffer = new clsBinDataBuffer();

            commandList.Add((byte)command);
            commandList.AddRange(GetSlotBytes(slotNumber));
            commandList.Add(0x0D);

            // Set on the worker and not restored; SendCommandBinary also sets 5 s for this
            // command.
            worker.CommandTimeout = 5000;

            eResultCode = SendCommandBinary(interrogator, commandList.ToArray(), 0x3E, 5000, ref RawData, worker);
            // Empty slots are normal when reading headers, so no error is reported.
            if (allowEmpty && eResultCode == Types.eRadioResult.ERROR_EP_SLOT_EMPTY)
                return new SlotData(slotNumber, null);
            // RadioReturnedError shows the error and returns true for failures.
            if (!RadioReturnedError(eResultCode))
            {
                // The slot id comes from the reply, not from the request.
                int slotId = GetSlotId(RawData, 1);
                MsgBoxResult nBTN = 0;
                string szMsg = string.Empty;
                string[] RenderArgs = null;
                // ParseSlot fills the buffer and reports problems through szMsg and RenderArgs.
                if (dataBuffer.ParseSlot(RawData, slotId, ref szMsg, ref RenderArgs))
                {
                    byte[] slotData = new byte[dataBuffer.Length];
                    dataBuffer.CursorPos = 0;
                    dataBuffer.ReadBytes(slotData, 0, dataBuffer.Length);
                    return new SlotData(slotNumber, slotData);
                }
                interrogator.RaiseErrorMessage(szMsg, MsgBoxStyle.Exclamation, ref nBTN, RenderArgs);
            }
            return null;
        }

        /// <summary>
        /// Two bytes, big-endian, through the BitConverter property; Convert.ToUInt16 throws for
        /// numbers outside 0-65535.
        /// </summary>
        private byte[] GetSlotBytes(int slotNumber)
        {
            return BitConverter.GetBytes(Convert.ToUInt16(slotNumber));
        }

        /// <summary>
        /// Reads two bytes at startIndex as a big-endian unsigned number.
        /// </summary>
        private int GetSlotId(byte[] inputData, int startIndex)
        {
            return BitConverter.ToUInt16(inputData, startIndex);
        }

        /// <summary>
        /// Hides System.BitConverter inside this class, so the slot helpers use the big-endian
        /// converter.
        /// </summary>
        private Garteno.Utilities.GulliversBitConverter BitConverter
        {
            get
            {
                return Garteno.Utilities.GulliversBitConverter.GetBigEndian();
            }
        }

        /// <summary>
        /// The torso partition is the one holding item 0x22 for serial number handling.
        /// </summary>
        private Types.IdbPartition GetMainPartiton(Types.Iprovider provider)
        {
            return provider.TorsoPartition;
        }

        /// <summary>
        /// Copies the radio's serial number into the programming database's item 0x22 SerialNumber
        /// field. Returns true without radio traffic when the item or field does not exist, and
        /// false when the unit is not in programming mode. The reading provider is moved to its
        /// torso partition and left there.
        /// </summary>
        public bool SetupSerialNumber(Iinterrogation interrogator, Worker worker, Types.Iprovider providerForProgramming, Types.Iprovider providerForReading)
        {
            // Nothing to set up when the programming database has no item 0x22.
            if (!((Types.IPartitionReader)providerForProgramming).Items.Exists(0x22))
            {
                return true;
            }

            Types.IdbItem programmingItem = ((Types.IPartitionReader)providerForProgramming).Items[0x22];
            // The item may exist without a serial field; that also counts as done.
            if (!programmingItem.Fields.Exists("SerialNumber"))
            {
                return true;
            }

            // A timeout here is reported, unlike the quiet check elsewhere.
            if (!UnitInProgMode(interrogator, worker, true))
            {
                return false;
            }
            // The reading provider's current partition becomes the torso partition.
            Types.IdbPartition mainPartition = GetMainPartiton(providerForReading);
            providerForReading.SetCurrentPartition(mainPartition.DeviceType, mainPartition.PartitionNumber);
            Types.IdbItem readingItem = ((Types.IPartitionReader)providerForReading).Items[0x22];

            // Table definitions are read so the field read knows the record counts; the result is
            // not checked.
            ReadTableDefinitions(providerForReading, interrogator, worker);
            // The read goes through the interrogator, which stores the value in the reading item's
            // field.
            interrogator.ReadField(mainPartition, readingItem.Fields["SerialNumber"]);
            int serialNumber = readingItem.Fields["SerialNumber"].get_ValueLong(1);

            // Record 1 of the programming field gets the radio's serial.
            if (programmingItem.Fields.Exists("SerialNumber"))
            {
                programmingItem.Fields["SerialNumber"].set_ValueLong(1, serialNumber);
            }

            return true;
        }

        /// <summary>
        /// Programs one partition in binary mode: makes it current, regenerates items one and two,
        /// starts the progress bar with its packet count, programs it and puts the earlier current
        /// partition back. Returns ProgramPartition's result.
        /// </summary>
        public bool ProgramPartitionWithSetup(Types.Iprovider provider, Types.Iprovider providerForReading, Types.IdbPartition partitionToProgram, Worker worker, Iinterrogation interrogator)
        {
            // Saved so the provider's cursor can be restored; not done if ProgramPartition throws.
            Types.IdbPartition before = provider.colPartitions.CurrentPartition;
            provider.SetCurrentPartition(partitionToProgram.DeviceType, partitionToProgram.PartitionNumber);
            // Regenerated before sizing so the packet count includes them as they will be sent.
            partitionToProgram.GeneratePhoenixItemOne();
            partitionToProgram.GeneratePhoenixItemTwo();
            int totalPacketCount = 0;
            foreach (Types.IdbItem pItem in partitionToProgram.Items)
            {
                if (!pItem.Derived && pItem.ItemID != 0x00)
                {
                    clsDbItem oItem = (clsDbItem)pItem;
                    oItem.SetDataToBuffer();
                    int ItemSize = oItem.BinData.Length;
                    if (ItemSize != 0)
                    {
                        totalPacketCount += (int)Math.Ceiling((ItemSize / (double)modProjectGlobals.glngMaxPacketLength));
                    }
                }
            }

            interrogator.ProgressBarStart(totalPacketCount, Properties.Resources.Info_ProgrammingRadioCaption);
            // Binary mode is forced; the programming parameters are built with true and a null
            // item list.
            var result = ProgramPartition(interrogator, provider, providerForReading, partitionToProgram.DeviceType, true, worker,
                new XpaCore.ProgrammingParameters(true, (IEnumerable<XpaCore.dsdbm_items_main>)null));
            // Restores the partition the caller had selected.
            provider.SetCurrentPartition(before.DeviceType, before.PartitionNumber);
            return result;
        }

        /// <summary>
        /// Reads one partition in text mode into the provider, setting Partition for the
        /// record-count lookups, and restores the provider's current partition in all cases.
        /// </summary>
        public bool ReadPartition(Types.Iprovider provider, Types.IdbPartition partitionToProgram, Worker worker, Iinterrogation interrogator)
        {
            Types.IdbPartition before = provider.colPartitions.CurrentPartition;
            try
            {
                provider.SetCurrentPartition(partitionToProgram.DeviceType, partitionToProgram.PartitionNumber);
                Partition = partitionToProgram;
                // Text mode is used whatever the device supports.
                return ReadPartitionImpl(interrogator, provider, false, worker);

            }
            finally
            {
                // Runs even when the read throws.
                provider.SetCurrentPartition(before.DeviceType, before.PartitionNumber);
            }
        }

        /// <summary>
        /// This function formulates the string to send to the radio for enabling or disabling
        /// the given feature. If enabling then the featureCodeData is the feature level - if
        /// disabling featureCodeData is the feature code.
        /// </summary>
        /// <param name='enableFeature'></param>
        /// <param name='featureCodeData'></param>
        /// <remarks></remarks>
        public string GetFeatureEnablerCommand(bool enableFeature, string featureCodeData)
        {
            // "00" enables, "01" disables; the data after it is the licence string or the feature
            // code.
            string enableDisableTag = enableFeature ? "00" : "01";

            string command = enableDisableTag + featureCodeData;

            // The checksum covers the tag and data: enabling with "ABC" sends "f00ABC", the
            // checksum of "00ABC" and a carriage return.
            return "f" + command + modProjectGlobals.GenerateCheckSum(command) + '\r';
        }
    }
}
