/*
 * Declares the contracts and shared values for talking to a radio: a queue-based slider interface,
 * a wider interrogation interface covering reading, programming, feature codes, comms setup,
 * worker waits and progress reporting, and internal constants for defaults, text labels, timeouts
 * and partition type codes. Three byte-backed enums hold the binary packet prefixes, command codes
 * and special characters. Nothing here runs on its own, so any call order is set by the
 * implementers.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Types;
using Routines = TerminalSupportSoftwareResources.Properties.Resources;

namespace DataProvider
{
	/// <summary>
	/// Each member takes a queue name, so one implementer can serve several named queues.
	/// </summary>
	public interface ISliderCommunication
	{
		void SliderCommand(string queueName, string command);

		void StartSlider(string queueName);

		void EndSlider(string queueName);
	}

	/// <summary>
	/// Because Iinterrogation extends IDisposable, whoever creates an implementer owns its
	/// disposal.
	/// </summary>
	public interface Iinterrogation : IDisposable, ISliderCommunication
	{
		void ClearLastDecodedConfig();
		bool RequestInitiateProgrammingMode();
		IRadioInfo GetLastDecodedConfigData();
		/// <summary>
		/// Callers that leave out additionalErrorText pass an empty string.
		/// </summary>
		string PhoenixCommand(string command, string additionalErrorText = "");
		bool RequestChangeRadioState(int NewState, string commPort);
		/// <summary>
		/// Both flags default to false when omitted.
		/// </summary>
		IRadioInfo RequestInterrogateRadio(bool blnProgramming = false, bool reading = false);
		IEnumerable<IRadioInfo> RequestInterrogateRadioForDevices();
		/// <summary>
		/// Callers that leave out resetAfterRead pass true.
		/// </summary>
		bool RequestReadRadio(Iprovider useThisProvider, bool resetAfterRead = true);
		bool RequestProgramRadio(Iprovider providerForProgramming, Iprovider providerForReading, XpaCore.ProgrammingParameters programmingParams);
		bool RequestProgramPartition(Iprovider provider, Iprovider providerForReading, IdbPartition partition);
		bool RequestReadPartition(Iprovider provider, IdbPartition partition);
		ePhoenix_Radio_State PhoenixState { get; }
		bool ResetRadio(bool forceReset = false);
		/// <summary>
		/// Besides the int return value, results come back through the ref parameters
		/// featureCodeResults and serialNumber.
		/// </summary>
		int ReadFLC(string featureCodesToRead, ref string featureCodeResults, bool stayConnected, bool programming, Iprovider provider, ref string serialNumber);
		int EnableFeature(string strFLC, int lngDevId, bool resetAfterEnable);
		/// <summary>
		/// strFLC is passed by ref, so the method may replace the caller's string.
		/// </summary>
		int DisableFeature(string strFC, ref string strFLC, int lngDevId);
		string GetEnableFeatureCommand(string flc);
		bool StayConnected { get; set; }
		ITransMessage TransMessage { get; set; }
		void CancelAsyncCmd();
		bool InitialiseComms();
		void CloseComms();
		bool UserCancelledCommsAction { get; set; }
		string CommPort { get; set; }
		eRadioResult RadioError { get; set; }
		bool ReadTableDefinitions(Iprovider provider);
		bool ReadField(IdbPartition partition, IdbField field);
		bool ReadSSN(IdbField field);
		int FindDeviceIdForSerialNumber(Iprovider provider, int serialNumber);
		bool ReadItem(Iprovider provider, IdbItem item);
		/// <summary>
		/// This overload takes a partition instead of a provider; the WriteItem counterpart takes
		/// only a provider.
		/// </summary>
		bool ReadItem(IdbPartition partition, IdbItem item);
		bool WriteItem(Iprovider provider, IdbItem item);
		int BaudRate { get; set; }
		string GetCalibrationTier(string strRadioHardwareId);
		void ResetRadioCommsFlags();
		void ResetWorkerWaitHandle();
		void WaitForWorker();
		bool WorkerError { get; }
		bool WorkerComplete { get; }
		void ProgressBarStart(int max, string progressTitle);
		/// <summary>
		/// answer is ref so the chosen button can reach the caller, and parameters accepts any
		/// number of extra strings, including none.
		/// </summary>
		void RaiseErrorMessage(string text, MsgBoxStyle buttons, ref MsgBoxResult answer, params string[] parameters);
		void SendProgressPing(int lngIncrement, string strItemName, string strItemPercentage);
		string EncryptAuthorisationChallenge(string strPlainTextChallenge);
	}

	internal static class modProjectConstants
	{
		/// <summary>
		/// Default values for derived, validation, combo and default-value settings are false or
		/// empty strings.
		/// </summary>
		public const bool cDERIVEDDEFAULT = false;
		public const string cVALIDATIONDEFAULT = "";
		public const string cCOMBOINDEXDEFAULT = "";
		public const string cCOMBOITEMSDEFAULT = "";
		public const string cDEFAULTVALUEDEFAULT = "";
		public const string cDEFAULTIDTRACKERUIIDS = "";

		/// <summary>
		/// Every label except cRADIOLABEL_PHX ends in "=", so a value can follow it directly.
		/// cRADIOLABEL_PHX already holds a full key=value pair.
		/// </summary>
		public const string cCOMMENTSEP = "###";
		public const string cDATASEP = "---";
		public const string cRADIOLABEL_PHX = "Radio=TM8000";
		public const string cDATELABEL = "Date=";
		public const string cTIERLABEL = "Tier=";
		public const string cDBVERLABEL = "DBVer=";
		public const string cHWVERLABEL = "HWVer=";
		public const string cBUILDLABEL = "Build=";
		public const string cPARTITIONMAPLABEL = "PartitionMap=";
		public const string cBANDLABEL = "Band=";

		/// <summary>
		/// SFE_ITEM_TIMEOUT_PERIOD is twice ITEM_TIMEOUT_PERIOD (10000 against 5000).
		/// </summary>
		public const int SFE_ITEM_TIMEOUT_PERIOD = 10000;
		public const int ITEM_TIMEOUT_PERIOD = 5000;
		public const string cTIMEOUT = "UNKNOWN";

		public const int cDEVICE_NUMBER = 0;
		public const int cDEVICE_TYPE = 1;

		/// <summary>
		/// Partition types are two-digit strings from "00" to "04". cPARTITION_TYPE_INVALID is null
		/// rather than a code, so comparisons against it must allow for null.
		/// </summary>
		public const string cPARTITION_NAME = "Partition Type = ";
		public const string cPARTITION_TYPE_CALIBRATION = "00";
		public const string cPARTITION_TYPE_TORSO = "01";
		public const string cPARTITION_TYPE_HEAD = "02";
		public const string cPARTITION_TYPE_POR_HEAD = "03";
		public const string cPARTITION_TYPE_RADIO_ASSEMBLY = "04";
		public const string cPARTITION_TYPE_INVALID = null;
	}

    /// <summary>
    /// The enum is backed by byte, so each prefix fits in one byte. The four values run
    /// consecutively from 0xA0 to 0xA3.
    /// </summary>
    public enum rpiBinaryPacketPrefixes : byte
    {
        WithoutChecksum = 0xA0,
        WithChecksum = 0xA1,
        BasicError = 0xA2,
        ExtendedError = 0xA3
    }

    /// <summary>
    /// Command codes fall in three runs: 0x80–0x8B, 0x90–0x93 and 0x9B–0xA2.
    /// </summary>
    public enum rpiBinaryCommands : byte
    {
        command_beginTransaction =  0X80,
        /// <summary>
        /// Closes the transaction opened by command_beginTransaction.
        /// </summary>
        command_endTransaction =    0X81,
        command_abortTransaction =  0X82,
        command_initialisePartition = 0x83,
        command_listItems =         0X84,
        command_readItem =          0X85,
        command_itemSize =          0X86,
        command_readSelected =      0X87,
        command_select =            0X88,
        command_writeItem =         0X89,
        command_setDevice =         0X8A,
        command_writeSelected =     0X8B,
        command_listDevices =       0X90,
        command_setPartition =      0X91,
        command_featureEnabled =    0X92,
        command_setBaudRate =       0X93,

        command_va_eraseSlot = 0x9B,
        command_va_readHeader = 0x9C,
        command_va_writeSlot = 0x9D,
        command_va_verfiySlot = 0x9E,
        command_va_readSlot = 0x9F,
        command_va_numberOfSlots = 0xA0,
        command_va_setValid = 0xA1,
        command_va_sequenceFinished = 0xA2
    }

	public enum rpiBinarySpecialChars : byte
	{
		special_escapeChar = 0X10,
		special_promptChar = 0x3E,
		/// <summary>
		/// The char '^' is cast to byte, which keeps its ASCII value.
		/// </summary>
		special_resetChar = (byte)'^',
		special_endOfPacket = 0X0D
	}
}
