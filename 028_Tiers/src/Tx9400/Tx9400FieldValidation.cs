/*
 * Validates a single field change, identified by its UI id, for the 9400 tier. Ids containing
 * "_WIFI_" and a fixed set of 9400 ids go to handlers on TierSupport.gobjLocalTier, and every
 * other id goes to the delegate tier's validator. For the menu-enable and key-action ids, both
 * checks run: the local check comes first, and the delegate validator is asked only when the local
 * check passes. A false result rejects the change.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using Garteno.DataSchema;
using Types;

namespace Tiers.Tx9400
{
    [SuppressMessage("Microsoft.Maintainability", "CA1502:AvoidExcessiveComplexity",
     Justification = "Team agreement that this method does not warrant breaking into smaller methods")]
    internal static class Tx9400FieldValidation
    {
        public static bool ValidatingByUIID(string uiid, ref object value, int recordNr, Itier tier, Itier delegateTier)
        {
            // This check is case-sensitive and runs before the switch, so an id containing
            // "_WIFI_" is settled by the Wi-Fi handler alone and never reaches the delegate.
            if (uiid.Contains("_WIFI_"))
                return TierSupport.gobjLocalTier.Wifi.ValidateByUIID(tier, uiid, recordNr, value);

            // Ids are upper-cased before matching, so "dsdbm_primary_action" and
            // "DSDBM_PRIMARY_ACTION" take the same case.
            switch (uiid.ToUpperInvariant())
            {
                case "DSDBM_APCO_MENU_ENABLED":
                {
                    // The boxed value is unboxed straight to the enum type, so it must hold a
                    // value of that enum or of its underlying type, or the cast throws.
                    if (TierSupport.gobjLocalTier.Menu.ValidateMenuItemByRecordNumber(tier, recordNr, (dsdbm_enable_t)value))
                        return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                    // When the local menu check fails, the code breaks to the final return false
                    // without consulting the delegate.
                    break;
                }
                case "DSDBM_PRIMARY_ACTION":
                case "DSDBM_LONGPRESS_ACTION":
                {
                    if (TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeys(tier, uiid, (pcapps_functionKey_t)value, recordNr))
                        return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);

                    break;
                }
                case "DSDBM_ENHANCED_TERMINAL":
                    // Convert.ToBoolean accepts booleans, numbers (any non-zero number is true)
                    // and "True"/"False" strings, so the stored value need not be a bool.
                    return TierSupport.gobjLocalTier.Specifications.ValidateEnhancedTerminal(tier, Convert.ToBoolean(value));
                case "DSDBM_NETWORK_MODULATION_TYPE":
                    return TierSupport.gobjLocalTier.ChannelProfiles.ValidateModulationType(tier, delegateTier, (cpapcv_networkModulationType_t)value, recordNr);
                case "DSDBM_SCANNING_THRESHOLD_USE_GLOBAL":
                    // Only the enabled enum value maps to true; any other value is passed as
                    // false.
                    return TierSupport.gobjLocalTier.ScanGroups.HandleUseGlobalIndicatorStateChange(tier, (dsdbm_enable_t)value == dsdbm_enable_t.DSDBM_ENABLED_EN, recordNr);
                case "DSDBM_GLOBAL_SCANNING_THRESHOLD":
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
                // Every id not listed above, and not containing "_WIFI_", is validated entirely by
                // the delegate tier.
                default:
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
            }

            return false;
        }
    }
}
