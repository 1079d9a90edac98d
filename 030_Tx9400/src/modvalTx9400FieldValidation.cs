/*
 * Validates a value the user entered, based on its UIID, before the value is accepted. Wi-Fi
 * fields go to the Wi-Fi support. Listed fields are checked, or acted on, by the local tier's
 * feature supports. Any other UIID goes to the delegate tier's validator, which some cases also
 * call after their local check passes. Because value is passed by reference, any changes the
 * delegate makes reach the caller.
 */
using System;
using System.Linq;
using Types;
using XpaCore.CommonTier;
using XpaCore;
using Garteno.DataSchema;
using dsdbm_items_main = XpaCore.dsdbm_items_main;
using cpapcv_networkModulationType_t = XpaCore.cpapcv_networkModulationType_t;

namespace Tx9400
{
    static class modvalTx9400FieldValidation
    {
        public static bool ValidatingByUIID(string uiid, ref object value, int recordNr, Itier tier, Itier delegateTier)
        {
            // Adaptive WIFI stuff
            if (uiid.Contains("_WIFI_"))
            {
                return TierSupport.gobjLocalTier.Wifi.ValidateByUIID(tier, uiid, recordNr, value);
            }
            switch (uiid.ToUpper())
            {
                case "DSDBM_VOICE_ANNUNCIATION":
                    return TierSupport.gobjLocalTier.VoiceAnnunciation.ValidateVoiceAnnunciationEnabled(value, tier);
                case "DSDBM_APCO_MENU_ENABLED":
                    // The cast unboxes value directly, so value must hold a boxed dsdbm_enable_t
                    // or its underlying integer type, or an InvalidCastException is thrown. The
                    // same applies to the other enum casts below. The menu check must pass before
                    // the delegate runs.
                    if (!TierSupport.gobjLocalTier.Menu.ValidateMenuItemByRecordNumber(tier, recordNr, (dsdbm_enable_t)value))
                        return false;
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                case "FUNCTIONKEY1":
                case "FUNCTIONKEY2":
                case "FUNCTIONKEY3":
                case "FUNCTIONKEY4":
                case "FUNCTIONKEY5":
                case "FUNCTIONKEY6":
                    // Function keys 1 to 6 must pass the key-settings check and then the
                    // delegate's check.
                    if (TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeys(tier, uiid, value, recordNr))
                        return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                    return false;
                case "DSDBM_CHANNEL_VA_FILENAME":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL":
                    // File changes for both channel and battery-level annunciations are checked
                    // against the channel item.
                    return TierSupport.gobjLocalTier.VoiceAnnunciation.ValidateVoiceAnnunciationFileChange(tier, uiid, Convert.ToString(value), recordNr, dsdbm_items_main.DSDBM_CHANNEL_CHANNEL);
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FLAT_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_LOW_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_GOOD_PLAY":
                case "DSDBM_APCO_VIRTUAL_BATTERY_LEVEL_VOICE_ANNUNCIATION_FULL_PLAY":
                case "DSDBM_CHANNEL_VA_FILENAME_PLAY":
                    // Validating a play field plays the annunciation and returns the result of
                    // playing it.
                    return TierSupport.gobjLocalTier.VoiceAnnunciation.PlayAnnunciation(tier, uiid, recordNr);
                case "CURRENTZONENR":
                    // The delegate must accept the zone change first. Only then are the channel
                    // annunciation file names updated and the channel number grid refreshed.
                    if (delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr))
                    {
                        TierSupport.gobjLocalTier.VoiceAnnunciation.UpdateChannelVAFileNames(tier);
                        tier.Messenger.RefreshGridByUIID("DSDBM_CHANNEL_CHANNEL_NUMBER");
                        return true;
                    }
                    return false;
                case "DSDBM_ENHANCED_TERMINAL":
                    // Convert.ToBoolean accepts values such as bools, numbers and "True"/"False"
                    // strings. Other strings throw a FormatException.
                    return TierSupport.gobjLocalTier.Specifications.ValidateEnhancedTerminal(tier, Convert.ToBoolean(value));                   
                case "DSDBM_NETWORK_MODULATION_TYPE":
                    return TierSupport.gobjLocalTier.ChannelProfiles.ValidateModulationType(tier, delegateTier, (cpapcv_networkModulationType_t)value, recordNr);
                case "DSDBM_SCANNING_THRESHOLD_USE_GLOBAL":
                    // The new use-global state is passed as a bool that is true only when value is
                    // the enabled value.
                    return TierSupport.gobjLocalTier.ScanGroups.HandleUseGlobalIndicatorStateChange(tier, (dsdbm_enable_t) value == dsdbm_enable_t.DSDBM_ENABLED, recordNr);
                case "DSDBM_GLOBAL_SCANNING_THRESHOLD":
                    // A change to the global threshold is passed, as the raw value, to the
                    // scan-group support.
                    return TierSupport.gobjLocalTier.ScanGroups.ApplyGlobalScanningThresholdToSubscribers(tier, value);
                case "DSDBM_BLUETOOTH_DEVICE_NAME_UI":
                    return TierSupport.gobjLocalTier.Bluetooth.ValidateDeviceName(tier, Convert.ToString(value), recordNr);
                case "DSDBM_BLUETOOTH_DEVICE_PASSCODE_UI":
                    return TierSupport.gobjLocalTier.Bluetooth.ValidatePassCode(tier, Convert.ToString(value));
                case "DSDBM_BLUETOOTH_USE_MULTI_DEVICE_UI":
                    return TierSupport.gobjLocalTier.Bluetooth.ValidatingMultiDeviceUi(tier, (dsdbm_enable_t)value);
                case "DSDBM_BLUETOOTH_HEADSET_POWER_ON_ACTION":
                    return TierSupport.gobjLocalTier.Bluetooth.ValidatingHeadsetPowerOnAction(tier, (dsdbm_bluetoothPowerOnAction_t)value);
                case "DSDBM_APCO_TRUNKED_PHASE2_OPERATION":
                    return TierSupport.gobjLocalTier.TrunkedNetwork.ValidatePhase2Operation(tier.CurrentProvider, tier.Messenger, (dsdbm_enable_t)value, recordNr);
                default:
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
            }
        }
    }
}
