/*
 * Registers a tier's programmable IO pins and its output and input action tables. It converts
 * between localized display strings and numeric IDs for digital IO active states, audio tap types
 * and unmute conditions, and classifies tap IDs by audio path. It also supplies display indicator
 * settings and checks frequencies against reserved distress ranges. The PTT helpers move PTT
 * control data in both directions between item 25, which holds three records, and the single
 * record of item 1096, whose field names carry a suffix from 1 to 3. GetGeneratePTT fills item
 * 1096 from item 25, and SetGeneratePTT rebuilds item 25 from item 1096.
 */
using System;
using System.Windows.Forms;

using Garteno.XpaPublicInterface;
using Garteno.DataSchema;

using Types;
using ComVectorLib1;

namespace Tiers.T8100
{
    using Properties = TerminalSupportSoftwareResources.Properties;

    /// <summary>
    /// Stateless helpers for programmable IO. The Get...Name and Get...ID methods are meant to be
    /// used in pairs, so a value shown in the UI can be turned back into the ID that was stored.
    /// </summary>
    static class modProgrammableIODefinitions
    {
        /// <summary>
        /// Fills the tier's shared ProgIODefinitions collection in place. ClassConstruct runs first
        /// to size the collection, and then each index is set. The first size argument, 15, matches
        /// the pin indices 0 to 14 used below. The output action table gets indices 0 to 33 and the
        /// input table gets indices 0 to 25.
        /// </summary>
        public static void InitialiseProgIOCollections(Itier objTier)
        {            
            // Define the state names.
            // Low = 0, High = 1, Unspecified = 2 
            // Define where the port pins are located
            // Define the action names
            clsProgIODefs colProgIODefs = objTier.ProgIODefinitions;

            // Set the initial collection sizes 
            colProgIODefs.ClassConstruct(15, 37, 28);

            //*** Set the location names used on the ProgIOTab.
            //*** DO NOT CHANGE THE ORDER OR REMOVE ANY OF THE NAMES AS THIS AFFECTS THE SQL.
            colProgIODefs.SetPinData(0, 22, "AUX_GPI1", "AUX", true, false);
            // Each pin's second argument is its index plus 22, so pin 0 gets 22 and pin 14 gets
            // 36. The three entries named GPI pass false as the last argument, and every GPIO
            // entry passes true.
            colProgIODefs.SetPinData(1, 23, "AUX_GPI2", "AUX", true, false);
            colProgIODefs.SetPinData(2, 24, "AUX_GPI3", "AUX", true, false);
            colProgIODefs.SetPinData(3, 25, "AUX_GPIO4", "AUX", true, true);
            colProgIODefs.SetPinData(4, 26, "AUX_GPIO5", "AUX", true, true);
            colProgIODefs.SetPinData(5, 27, "AUX_GPIO6", "AUX", true, true);
            colProgIODefs.SetPinData(6, 28, "AUX_GPIO7", "AUX", true, true);
            colProgIODefs.SetPinData(7, 29, "IOP_GPIO1", "IOP", true, true);
            colProgIODefs.SetPinData(8, 30, "IOP_GPIO2", "IOP", true, true);
            colProgIODefs.SetPinData(9, 31, "IOP_GPIO3", "IOP", true, true);
            colProgIODefs.SetPinData(10, 32, "IOP_GPIO4", "IOP", true, true);
            colProgIODefs.SetPinData(11, 33, "IOP_GPIO5", "IOP", true, true);
            colProgIODefs.SetPinData(12, 34, "IOP_GPIO6", "IOP", true, true);
            colProgIODefs.SetPinData(13, 35, "IOP_GPIO7", "IOP", true, true);
            colProgIODefs.SetPinData(14, 36, "CH_GPIO1", "CH", true, true);

            //*** Set the action names used on the ProgIOTab.
            //*** DO NOT CHANGE THE ORDER OR REMOVE ANY OF THE NAMES AS THIS AFFECTS THE SQL.
            // Output Actions
            colProgIODefs.SetActionData(0, true, 0x00, "NO_ACTION", Properties.Resources.NoAction, false);                                // Don't change this array index
            // A second argument of true puts the entry in the output action table. The first
            // argument is the table index and the byte is the action code. Codes are not in index
            // order: index 4 gets 0x03 and index 6 gets 0x12. Moving a row therefore changes the
            // index an action is stored under, even though its code stays the same.
            colProgIODefs.SetActionData(1, true, 0x01, "TOGGLE_SLEEP_MODE", Properties.Resources.ToggleStandbyMode, true);
            colProgIODefs.SetActionData(2, true, 0x02, "IGNITION_STATE", Properties.Resources.PowerSenseIgnition, true);
            // This code comes from the uiprio enum cast to a byte rather than from a literal. The
            // cast keeps only the low eight bits of the enum value.
            colProgIODefs.SetActionData(3, true, (byte)uiprio_inputTriggeredActions_t.UIPRIO_INPUT_TRIGGERED_ACTION_EMERGENCY_CALL_TRIGGER, "SEND_EMERGENCY_CALL", Properties.Resources.EnterEmergencyMode, false);
            // Within each table, an index and the code it carries are independent. Here index 4
            // carries 0x03, after the enum-coded emergency entry at index 3.
            colProgIODefs.SetActionData(4, true, 0x03, "SEND_INDEXED_TX_CALL", Properties.Resources.SendChannelPresetCall1, false);
            colProgIODefs.SetActionData(5, true, 0x05, "SEND_FREE_FORMAT_PRESET", Properties.Resources.SendNetworkPresetCall1, false);
            colProgIODefs.SetActionData(6, true, 0x12, "EXT_PTT_1", Properties.Resources.ExternalPtt1, true);
            colProgIODefs.SetActionData(7, true, 0x13, "EXT_PTT_2", Properties.Resources.ExternalPtt2, true);
            colProgIODefs.SetActionData(8, true, 0x1e, "TOGGLE_PTT_INHIBIT", Properties.Resources.InhibitPtt, true);
            colProgIODefs.SetActionData(9, true, 0x14, "TOGGLE_TX_INHIBIT", Properties.Resources.ToggleTxRfInhibit, true);
            colProgIODefs.SetActionData(10, true, 0x15, "DRECREMENT_CHANNEL", Properties.Resources.DecrementChannel, false);
            colProgIODefs.SetActionData(11, true, 0x16, "INCREMENT_CHANNEL", Properties.Resources.IncrementChannel, false);
            colProgIODefs.SetActionData(12, true, 0x18, "GOTO_HOME_CHANNEL", Properties.Resources.HomeChannel, false);
            colProgIODefs.SetActionData(13, true, 0x19, "BCD_INPUT_0", Properties.Resources.BcdPin0, true);
            colProgIODefs.SetActionData(14, true, 0x1a, "BCD_INPUT_1", Properties.Resources.BcdPin1, true);
            colProgIODefs.SetActionData(15, true, 0x1b, "BCD_INPUT_2", Properties.Resources.BcdPin2, true);
            colProgIODefs.SetActionData(16, true, 0x1c, "BCD_INPUT_3", Properties.Resources.BcdPin3, true);
            colProgIODefs.SetActionData(17, true, 0x1d, "BCD_INPUT_4", Properties.Resources.BcdPin4, true);
            colProgIODefs.SetActionData(18, true, (byte)uiprio_inputTriggeredActions_t.UIPRIO_INPUT_TRIGGERED_ACTION_GOTO_USER_CH_INDEXDIGITAL, "PRESET_CHANNEL", Properties.Resources.PresetChannel, true);
            colProgIODefs.SetActionData(19, true, (byte)uiprio_inputTriggeredActions_t.UIPRIO_INPUT_TRIGGERED_ACTION_TOGGLE_AUDIO_MUTE, "TOGGLE_MUTE_EXTERNAL_AUDIO_INPUT", Properties.Resources.MuteExternalAudioInput, true);
            colProgIODefs.SetActionData(20, true, (byte)uiprio_inputTriggeredActions_t.UIPRIO_INPUT_TRIGGERED_ACTION_MUTE_SPEAKER_SELECT, "MUTE_AUDIO_OUTPUT_PATH", Properties.Resources.Info_ProgIOMuteAudioOutput, true);
            colProgIODefs.SetActionData(21, true, (byte)uiprio_inputTriggeredActions_t.UIPRIO_INPUT_TRIGGERED_ACTION_MUTE_SPEAKER_DESELECT, "UNMUTE_AUDIO_OUTPUT_PATH", Properties.Resources.UnmuteAudioOutputPath, true);
            colProgIODefs.SetActionData(22, true, 0x25, "ROUTE_MIC_AUDIO_TO_SPEAKER", Properties.Resources.SendMicAudioToSpkr, true);
            colProgIODefs.SetActionData(23, true, 0x1f, "SWITCH_ON_AUDIO_POWER_AMP", Properties.Resources.ForceAudioPaOn, true);
            colProgIODefs.SetActionData(24, true, 0x20, "SWITCH_OFF_AUDIO_POWER_AMP", Properties.Resources.ForceAudioPaOff, true);
            colProgIODefs.SetActionData(25, true, 0x09, "FN1_KEY", Properties.Resources.SimulateF1Key, true);
            colProgIODefs.SetActionData(26, true, 0x0a, "FN2_KEY", Properties.Resources.SimulateF2Key, true);
            colProgIODefs.SetActionData(27, true, 0x0b, "FN3_KEY", Properties.Resources.SimulateF3Key, true);
            colProgIODefs.SetActionData(28, true, 0x0c, "FN4_KEY", Properties.Resources.SimulateF4Key, true);
            colProgIODefs.SetActionData(29, true, 0x0d, "TOGGLE_FN1_KEY_LED", Properties.Resources.ToggleF1KeyLed, true);
            colProgIODefs.SetActionData(30, true, 0x10, "TOGGLE_FN4_KEY_LED", Properties.Resources.ToggleF4KeyLed, true);
            colProgIODefs.SetActionData(31, true, 0x22, "ACTIVATE_ALARM_MODE", Properties.Resources.ToggleAlarmMode, true);
            colProgIODefs.SetActionData(32, true, 0x24, "THSD_MODEM", Properties.Resources.ActivateThsdModem, true);
            colProgIODefs.SetActionData(33, true, 0x21, "RTS_CONTROL", Properties.Resources.RtsControlDce, true);

            // Input Actions
            colProgIODefs.SetActionData(0, false, 0x00, "NO_ACTION", Properties.Resources.NoAction, false);                                // Don't change this array index
            // A second argument of false selects the input action table. Its indices restart at 1
            // after NO_ACTION at 0, so input and output entries can share an index without
            // clashing. Every input entry passes false as the last argument.
            colProgIODefs.SetActionData(1, false, 0x01, "BUSY_STATUS", Properties.Resources.BusyStatus, false);
            colProgIODefs.SetActionData(2, false, 0x18, "RADIO_TRANSMISSION_STATUS", Properties.Resources.RadioTransmissionStatus, false);
            colProgIODefs.SetActionData(3, false, 0x06, "LOCK_DETECT_STATUS", Properties.Resources.ChannelLockStatus, false);
            colProgIODefs.SetActionData(4, false, 0x0c, "PTT_STATUS", Properties.Resources.ReflectPttStatus, false);
            colProgIODefs.SetActionData(5, false, 0x19, "EXTERNAL_ALERT_1", Properties.Resources.ExternalAlert1, false);
            colProgIODefs.SetActionData(6, false, 0x1d, "EXTERNAL_ALERT_2", Properties.Resources.ExternalAlert2, false);
            colProgIODefs.SetActionData(7, false, 0x17, "PUBLIC_ADDRESS_STATUS", Properties.Resources.PublicAddressStatus, false);
            colProgIODefs.SetActionData(8, false, 0x21, "SERIAL_DATA_TX_IN_PROGRESS", Properties.Resources.SerialDataTxInProgress, false);
            colProgIODefs.SetActionData(9, false, 0x1e, "REFLECT_PTT_INHIBIT_STATUS", Properties.Resources.ReflectPttInhibitStatus, false);
            colProgIODefs.SetActionData(10, false, 0x1f, "REFLECT_THSD_MODEM_STATUS", Properties.Resources.ReflectThsdModemStatus, false);
            colProgIODefs.SetActionData(11, false, 0x05, "SIGNALLING_AUDIO_MUTE_STATUS", Properties.Resources.SignallingAudioMuteStatus, false);
            colProgIODefs.SetActionData(12, false, 0x08, "INBAND_TONE_RECEIVING", Properties.Resources.SibtReceived, false);
            colProgIODefs.SetActionData(13, false, 0x09, "MONITOR_STATUS", Properties.Resources.MonitorStatus, false);
            colProgIODefs.SetActionData(14, false, 0x0B, "MIC_HOOKSWITCH_STATUS", Properties.Resources.HookswitchStatus, false);
            colProgIODefs.SetActionData(15, false, 0x15, "CALL_SETUP_STATUS", Properties.Resources.CallSetupStatus, false);
            colProgIODefs.SetActionData(16, false, 0x1A, "OTA_INCOMING_STATUS_CONTROL_1", Properties.Resources.ControlStatusRxLine1, false);
            colProgIODefs.SetActionData(17, false, 0x1B, "OTA_INCOMING_STATUS_CONTROL_2", Properties.Resources.ControlStatusRxLine2, false);
            colProgIODefs.SetActionData(18, false, 0x1C, "OTA_INCOMING_STATUS_CONTROL_3", Properties.Resources.ControlStatusRxLine3, false);
            colProgIODefs.SetActionData(19, false, 0x03, "RADIO_STUNNED", Properties.Resources.RadioStunned, false);
            colProgIODefs.SetActionData(20, false, 0x0d, "FN1_KEY_STATUS", Properties.Resources.F1KeyStatus, false);
            colProgIODefs.SetActionData(21, false, 0x0e, "FN2_KEY_STATUS", Properties.Resources.F2KeyStatus, false);
            colProgIODefs.SetActionData(22, false, 0x0f, "FN3_KEY_STATUS", Properties.Resources.F3KeyStatus, false);
            colProgIODefs.SetActionData(23, false, 0x10, "FN4_KEY_STATUS", Properties.Resources.F4KeyStatus, false);
            colProgIODefs.SetActionData(24, false, 0x0a, "FFSK_DATA_RECEIVING", Properties.Resources.FfskDataReceivedStatus, false);
            colProgIODefs.SetActionData(25, false, 0x16, "CTS_CONTROL", Properties.Resources.CtsControlDce, false);
        }

        /// <summary>
        /// Compares the string against the localized Low and High resources, returning 0 and 1
        /// respectively. Any other text gives 2, including an empty string, null or text in a
        /// different UI language. objMessenger does not affect the result.
        /// </summary>
        public static int GetDigitalIOActiveStateID(string strActiveState, ITransMessage objMessenger)
        {
            if (strActiveState == Properties.Resources.Low)
            {
                return 0;
            }
            else if (strActiveState == Properties.Resources.High)
            {
                return 1;
            }
            else
            {
                return 2;
            }
        }

        /// <summary>
        /// Inverse of GetDigitalIOActiveStateID for 0 and 1. The value 2, and any other number,
        /// gives an empty string rather than a name.
        /// </summary>
        public static string GetDigitalIOActiveStateName(int lngActiveState)
        {
            if (lngActiveState == 0)
            {
                return Properties.Resources.Low;
            }
            else if (lngActiveState == 1)
            {
                return Properties.Resources.High;
            }
            else
            {
                return string.Empty;
            }
        }

        /// <summary>
        /// Maps tap IDs 0 to 4 to their localized names. Any other ID gives an empty string,
        /// including IDs that TapPointRxPath recognizes, such as 5, 7 and 19.
        /// </summary>
        public static string GetAudioIOTapTypeName(int lngTapType)
        {
            switch (lngTapType)
            {
                case 0:     // UiprioTxInternalMic:
                    return Properties.Resources.ABypassIn;
                case 1:     // UiprioTxCombine:
                    return Properties.Resources.BCombine;
                case 2:     // UiprioTxExternalMic:
                    return Properties.Resources.CBypassOut;
                case 3:     // UiprioTxSplit:
                    return Properties.Resources.DSplit;
                case 4:     // UiprioTxSplice:
                    return Properties.Resources.ESplice;
                default:
                    return string.Empty;
            }
        }

        /// <summary>
        /// ABypassIn is never compared, so it shares the fallthrough return of 0 with every
        /// unmatched string, including empty and null. For example, "" gives 0, and
        /// GetAudioIOTapTypeName(0) then gives ABypassIn.
        /// </summary>
        public static int GetAudioIOTapTypeID(string strTapType)
        {
            if (strTapType == Properties.Resources.BCombine)
            {
                return 1;   // UiprioTxCombine
            }
            else if (strTapType == Properties.Resources.CBypassOut)
            {
                return 2;   //UiprioTxExternalMic
            }
            else if (strTapType == Properties.Resources.DSplit)
            {
                return 3;   // UiprioTxSplit
            }
            else if (strTapType == Properties.Resources.ESplice)
            {
                return 4;   // UiprioTxSplice
            }
            return 0;       //  UiprioTxInternalMic
        }

        /// <summary>
        /// -1 marks "not specified" and gives an empty string, as does any ID outside -1 to 4. IDs
        /// 0 to 4 give their localized names.
        /// </summary>
        public static string GetUnmuteConditionName(int lngUnmuteCondition)
        {
            switch (lngUnmuteCondition)
            {
                case -1:                        // Not specified
                    return string.Empty;
                case 0:     // UnmuteOnPtt = 0  
                    return Properties.Resources.OnPtt;
                case 1:     // UnmuteOnBusyDetect
                    return Properties.Resources.BusyDetect;
                case 2:     // UnmuteOnBusyDetectSubaud
                    return Properties.Resources.BusyDetectSubaud;
                case 3:     // UnmuteOnRxMuteOpen
                    return Properties.Resources.RxMuteOpen;
                case 4:     // UnmuteOnExceptPtt
                    return Properties.Resources.ExceptOnPtt;
                default:
                    return string.Empty;
            }
        }

        /// <summary>
        /// A null or empty string gives -1. This matches the -1 case of GetUnmuteConditionName, so
        /// a blank selection survives a round trip.
        /// </summary>
        public static int GetUnmuteConditionID(string strUnmuteCondition)
        {
            if (string.IsNullOrEmpty(strUnmuteCondition))
            {
                return -1;
            }
            else if (strUnmuteCondition == Properties.Resources.BusyDetect)
            {
                return 1;       // UiprioUnmuteOnBusyDetect
            }
            else if (strUnmuteCondition == Properties.Resources.BusyDetectSubaud)
            {
                return 2;       // UiprioUnmuteOnBusyDetectSubaud
            }
            else if (strUnmuteCondition == Properties.Resources.RxMuteOpen)
            {
                return 3;       // UiprioUnmuteOnRxMuteOpen
            }
            else if (strUnmuteCondition == Properties.Resources.ExceptOnPtt)
            {
                return 4;       // UiprioUnmuteOnExceptPtt
            }
            return 0;           // UiprioUnmuteOnPtt
        }

        // Determine if the tap point is in the transmit path or receive path
        public static bool TapPointRxPath(int lngTapTypeID)
        {
            // This false is what the default branch returns, so every ID not listed gives false.
            // For example, 3 (UiprioTxSplit) falls to the default. IDs 1, 2, 4, 5, 7 and 10 return
            // true. IDs 0, 19, 20, 21, 24, 28 and 29 return false.
            bool TapPointRxPathRet = false;

            switch (lngTapTypeID)
            {
                case 0:     //  UiprioTxInternalMic
                    return false;
                case 1:     // UiprioTxCombine
                    return true;
                case 2:     //  UiprioTxExternalMic
                    return true;
                case 4:     // UiprioTxSplice
                    return true;
                case 5:     // UiprioTxAudioSummingAmplifierOutput
                    return true;
                case 7:     // UiprioTxPstn
                    return true;
                case 10:    // UiprioTxExternalDtmfIn
                    return true;
                case 19:    // UiprioRxExternalSpeakerOut
                    return false;
                case 20:    // UiprioRxInternalSpeakerOut
                    return false;
                case 21:    // UiprioRxPublicAddressOut
                    return false;
                case 24:    // UiprioRxPstn
                    return false;
                case 28:    // UiprioRxSsi
                    return false;
                case 29:    // UiprioRxAudioSummingAmplifierOutput
                    return false;
                default:
                    return TapPointRxPathRet;
            }
        }

        
    }

    /// <summary>
    /// Static helpers for the front panel display indicators and for checking frequencies against
    /// reserved distress and safety ranges.
    /// </summary>
    static class modProjectGlobals
    {
        /// <summary>
        /// The below function returns through its parameters the display indicator values for the given indicator number.
        /// IndicatorNumber          Label Mode Duration Opaque
        /// 1                         "r"   0        0       0
        /// 2                         "C"   0        0       1
        /// 3                         "P"   0        0       1
        /// 4                         "L"   2        0       1
        /// 5                         "o"   0        0       0
        /// 6                         "CC"  0        0       0
        /// 7                         "CL"  0        0       1
        /// 8                         " "   0        0       0
        /// 9                         "EE"  0        0       1
        /// 10                        "EE"  0        0       1
        /// 11                        "EE"  0        0       1
        /// 12                        "--"  0        0       1
        /// 13                        "Pr"  0        0       1
        /// 14                        "--"  1        0       1
        /// 15                        "OL"  2        0       1
        /// 16                        " "   0        0       0
        /// 17                        "SC"  0        0       0
        /// 18                        " "   0        0       0
        /// 19                        " "   0        0       0
        /// 20                        " "   0        0       0
        /// </summary>

        #region Direct Phoenix Displays

        // Previously CreateDisplayIndicators
        public static bool PhoenixDisplayIndicator(int IndicatorNumber, ref string Label, ref int Mode, ref int Duration, ref int Opaque)
        {
            // The method only ever returns true. An unknown indicator number throws instead of
            // returning false, so callers can ignore the result but must pass a number from 1 to
            // 20. Every case assigns all four ref parameters, so none keeps its value from the
            // caller.
            bool PhoenixDisplayIndicatorRet = true;
            switch (IndicatorNumber)
            {
                case 1:      // Radio Wide Band Rx
                    // Every label in this switch is exactly two characters. Single-letter labels
                    // carry a leading space, and blank indicators use two spaces, so a label
                    // written to the display always covers both positions.
                    Label = " r";
                    Mode = 0;
                    Duration = 0;
                    Opaque = 0;
                    break;
                case 2:      // Radio Wide Band Tx
                    Label = " C";
                    Mode = 0;
                    Duration = 0;
                    Opaque = 1;
                    break;
                case 3:      // Radio Wide Band Power Level
                    Label = " P";
                    Mode = 0;
                    Duration = 0;
                    Opaque = 1;
                    break;
                case 4:      // Radio Wide Band Receiver Inhibit
                    Label = " L";
                    // Mode 2 appears only for indicators 4 and 15, and Mode 1 only for indicator
                    // 14. Every other indicator uses Mode 0, and Duration is 0 in every case.
                    Mode = 2;
                    Duration = 0;
                    Opaque = 1;
                    break;
                case 5:      // Radio Wide band Internal Speaker
                    Label = " o";
                    Mode = 0;
                    Duration = 0;
                    Opaque = 0;
                    break;
                case 6:      // Radio Wide Band Call Clear
                    Label = "CC";
                    Mode = 0;
                    Duration = 0;
                    Opaque = 0;
                    break;
                case 7:      // Radio Wide Band Call Lock
                    Label = "CL";
                    Mode = 0;
                    Duration = 0;
                    Opaque = 1;
                    break;
                case 8:     // Radio Wide Band ND Status
                    // Writing two spaces overwrites both positions, clearing whatever was there
                    // before. Cases 16, 18, 19 and 20 rely on the same approach.
                    Label = "  ";   // Clear whatever was previously written
                    Mode = 0;
                    Duration = 0;
                    Opaque = 0;
                    break;
                case 9:      // Radio Wide Band Emergency
                    Label = "EE";
                    Mode = 0;
                    Duration = 0;
                    Opaque = 1;
                    break;
                case 10:      // Radio Wide Band Emergency (Cleared)
                    Label = "EE";
                    Mode = 0;
                    Duration = 0;
                    Opaque = 1;
                    break;
                case 11:      // Radio Wide Band Emergency(Cancel Emergency)
                    Label = "EE";
                    Mode = 0;
                    Duration = 0;
                    Opaque = 1;
                    break;
                case 12:      // Radio Wide Band Confirmed (Confirmed)
                    Label = "--";
                    Mode = 0;
                    Duration = 0;
                    Opaque = 1;
                    break;
                case 13:      // Radio Wide Band Confirmed (Pending)
                    // The pending state has two forms. Indicator 13 shows a steady "Pr", while
                    // indicator 14 shows "--" with Mode 1.
                    Label = "Pr";
                    Mode = 0;
                    Duration = 0;
                    Opaque = 1;
                    break;
                case 14:      // Radio Wide Band Confirmed (Pending, currently flashing)
                    Label = "--";
                    Mode = 1;
                    Duration = 0;
                    Opaque = 1;
                    break;
                case 15:      // Radio Wide Band Channel locked
                    Label = "OL";
                    Mode = 2;
                    Duration = 0;
                    Opaque = 1;
                    break;
                case 16:      // Radio Wide Band Signalling audio mute
                    Label = "  ";   // Clear whatever was previously written
                    Mode = 0;
                    Duration = 0;
                    Opaque = 0;
                    break;
                case 17:      // Radio Wide Band Scan Status
                    Label = "SC";
                    Mode = 0;
                    Duration = 0;
                    Opaque = 0;
                    break;
                case 18:      // Radio Wide Band Stunned          
                    Label = "  ";   // Clear whatever was previously written
                    Mode = 0;
                    Duration = 0;
                    Opaque = 0;
                    break;
                case 19:      // Incoming status message 1
                    Label = "  ";    // This status message displays on the display until it is replaced by the next message.
                    Mode = 0;
                    Duration = 0;
                    Opaque = 0;
                    break;
                case 20:      // Incoming status message 2
                    Label = "  ";    // This status message displays on the display until it is replaced by the next message.
                    Mode = 0;
                    Duration = 0;
                    Opaque = 0;
                    break;
                default:
                    // Any number outside 1 to 20, including 0 and negative values, reaches this
                    // line. The message includes the number that was passed.
                    throw new ArgumentException("Could not get Display Indicators for indicator number " + IndicatorNumber);
            }
            return PhoenixDisplayIndicatorRet;
        }

        #endregion Display Commands

        /// <summary>
        /// Returns a warning only when the frequency is inside the inclusive range 156425000 to
        /// 157175000. Those bounds lie 375000 either side of 156800000. For example, 156800000 gets
        /// the warning, while 157175001 gets an empty string.
        /// </summary>
        public static string GetMaritimeFrequencyWarning(int lngFrequency)
        {
            // An empty string is the "no warning" result. Callers can test for empty rather than
            // for null.
            string maritimeFrequencyWarning = string.Empty;

            if (lngFrequency >= 156425000 && lngFrequency <= 157175000)
            {
                // The message is the shared heading, followed by two line breaks, followed by the
                // range-specific text.
                return Properties.Resources.DistressAndSafetyFrequencies + System.Environment.NewLine + System.Environment.NewLine +
                    Properties.Resources.TheFrequencyRange1568Mhz375KhzAreReservedWorldwideForUseAsMaritimeDistressFrequenciesDoNotProgramTran;
            }
            return maritimeFrequencyWarning;
        }

        /// <summary>
        /// Checks for distress beacon frequencies and uses the same empty-string convention as
        /// GetMaritimeFrequencyWarning.
        /// </summary>
        public static string GetDistressBeaconFrequencyError(int lngFrequency)
        {
            string distressBeaconFrequencyError = string.Empty;

            // There are two inclusive ranges. The first is 242995000 to 243005000, which is
            // 243000000 plus or minus 5000. The second is 406000000 to 406100000. For example,
            // 243000000 and 406100000 both give the error, while 406100001 gives an empty string.
            if (((lngFrequency >= 242995000) && (lngFrequency <= 243005000))
                || ((lngFrequency >= 406000000) && (lngFrequency <= 406100000)))
            {
                return Properties.Resources.DistressAndSafetyFrequencies + System.Environment.NewLine + System.Environment.NewLine +
                    Properties.Resources.TheFrequencyRanges243Mhz5KhzAnd4060To4061MhzAreReservedWorldwideForUseByDistressBeaconsYouCannotProgr;
            }
            return distressBeaconFrequencyError;
        }              
       
    }

    /// <summary>
    /// Moves PTT control settings between the three records of item 25 and the numbered fields of
    /// item 1096's single record.
    /// </summary>
    static class modPTT
    {     
        /// <summary>
        /// Get the database fields defined for the start and end defines
        /// </summary>
        public static void GetGeneratePTT(Iprovider provider)
        {
            // Each field of item 25 is copied, record by record, into item 1096 record 1 under the
            // name FieldName plus the record number. For example, PTTPriority in record 2 becomes
            // 1096.PTTPriority2.
            short lngCounter = 0;
            string strField = string.Empty;
            int lngData = 0;
            IdbField objField = null;
            bool PreventValidatePttSetting = false;

            // Ensures record 1 exists, because every write below targets record 1 of item 1096.
            if (provider.Items[1096].RecordCount < 1)
            {
                provider.Items[1096].AddRecord();
            }
            PreventValidatePttSetting = false;
            // When records 1 and 2 of item 25 hold the same PTTPriority and the same MicSelect,
            // the records are not copied as they stand. The branch below writes a fixed priority
            // order and fixed mic selections instead.
            if (provider.get_Field("25.PTTPriority").get_ValueLong(1) ==
                provider.get_Field("25.PTTPriority").get_ValueLong(2) &&
                provider.get_Field("25.MicSelect").get_ValueLong(1) ==
                provider.get_Field("25.MicSelect").get_ValueLong(2))
            {
                PreventValidatePttSetting = true;
            }

            if (PreventValidatePttSetting)
            {
                for (lngCounter = 1; lngCounter <= 3; lngCounter++)
                {
                    foreach (IdbField Field in provider.Items[25].Fields)
                    {
                        objField = Field;
                        strField = "1096." + objField.FieldName + lngCounter;
                        // Comparing the full field string only matches when FieldName is
                        // PTTPriority. The priority written is the absolute value of lngCounter
                        // minus 3, so record 1 gets 2, record 2 gets 1 and record 3 gets 0.
                        if (strField == "1096.PTTPriority" + lngCounter)
                        {
                            // Change the order
                            provider.get_Field(strField).set_ValueLong(1, Math.Abs(lngCounter - 3));
                        }
                        else if (strField == "1096.MicSelect" + lngCounter)
                        {
                            // The default MicSelect is 1 for the first entry and 2 for entries 2
                            // and 3.
                            switch (lngCounter)
                            {
                                case 1:
                                    provider.get_Field(strField).set_ValueLong(1, 1);
                                    break;
                                case 2:
                                    provider.get_Field(strField).set_ValueLong(1, 2);
                                    break;
                                case 3:
                                    provider.get_Field(strField).set_ValueLong(1, 2);
                                    break;
                                default:
                                    provider.get_Field(strField).set_ValueLong(1, 2);
                                    break;
                            }
                        }
                        else
                        {
                            // Any other field is copied only when item 1096 defines a numbered
                            // field with that name, so fields of item 25 with no counterpart are
                            // skipped.
                            if (provider.Items[1096].Fields.Exists(objField.FieldName + lngCounter))
                            {
                                provider.get_Field(strField).set_ValueLong(1, objField.get_ValueLong(lngCounter));
                            }
                        }
                    }
                }
            }
            else
            {
                for (lngCounter = 1; lngCounter <= 3; lngCounter++)
                {
                    foreach (IdbField Field in provider.Items[25].Fields)
                    {
                        objField = Field;
                        if (objField.FieldName == "MicSelect")
                        {
                            // MicSelect is not copied directly. Its stored value plus one is used
                            // as a record number in 59.AudioIOMicSource, and the value found there
                            // is written. For example, a MicSelect of 0 reads record 1 of item 59.
                            lngData = provider.get_Field("59.AudioIOMicSource").get_ValueLong(objField.get_ValueLong(lngCounter) + 1);
                        }
                        else
                        {
                            lngData = objField.get_ValueLong(lngCounter);
                        }
                        strField = "1096." + objField.FieldName + lngCounter;
                        // The same existence check as in the other branch applies here, so only
                        // numbered fields defined in item 1096 receive data.
                        if (provider.Items[1096].Fields.Exists(objField.FieldName + lngCounter))
                        {
                            provider.get_Field(strField).set_ValueLong(1, lngData);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Set the database fields defined for the start and end defines
        /// </summary>
        public static void SetGeneratePTT(Iprovider provider)
        {
            // Reverse of GetGeneratePTT. Item 25 is rebuilt as three records from the numbered
            // fields in record 1 of item 1096.
            IcolDbFields colUiprioPttCtrlIdf = provider.Items[1096].Fields;
            int lngCounter = 0;
            IdbItem objUiprioPttCtrl = provider.Items[25];

            // Emptying item 25 first means the three AddRecord calls below create records 1, 2 and
            // 3. Those are the record numbers that set_ValueLong addresses with lngCounter.
            objUiprioPttCtrl.EmptyItem(true);
            for (lngCounter = 1; lngCounter <= 3; lngCounter++)
            {
                // Each record is added before its values are written, so record lngCounter exists
                // when the loop assigns to it.
                objUiprioPttCtrl.AddRecord();
                foreach (IdbField Field in objUiprioPttCtrl.Fields)
                {
                    // There is no existence check on this path. Every field of item 25 needs a
                    // matching FieldName plus 1 to 3 in item 1096. MicSelect is copied back as it
                    // is stored in item 1096, with no lookup in item 59.
                    Field.set_ValueLong(lngCounter, colUiprioPttCtrlIdf[Field.FieldName + lngCounter].get_ValueLong(1));
                }
            }
        }
    }


    
}
