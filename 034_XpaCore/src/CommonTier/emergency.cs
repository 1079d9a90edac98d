/*
 * Gathers the emergency, duress and lone-worker rules over a provider's items, reading and writing
 * fields by name or UIID per record. Query methods test flags, prime addresses and dial strings.
 * Most Validate methods show a warning through the messenger's MsgBox and return false when a rule
 * fails. The On, Clear, Reset and Disable methods correct dependent fields after another setting
 * changes, and OnModulationTypeValidated runs four of them in turn for one network record.
 * Hold-time validators together keep emergency < duress < cancel, and the dial-string validators
 * check the format of the entered text. Most members are virtual and can be overridden one by one.
 */
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using System.Linq;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace XpaCore.CommonTier
{
    public class Emergency
    {
        /// <summary>
        /// Maps a function key to the radio's emergency/duress key actions: slot 0 is the key going
        /// down and slot 1 the key coming up, both with the key's label, and functionKeyData needs
        /// at least 2 entries.
        /// </summary>
        public virtual void GetRawFunctionKeyActionForEmergencyDuress(IdbField functionKeyField, rdclcm_uiOpMode_t opMode, int uiAction, FunctionKeyRawData[] functionKeyData, FunctionKeys functionKey)
        {
            functionKeyData[1].actionType = rdclcm_proxyActionType_t.ACTION_TYPE_TORSO;
            functionKeyData[1].torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_EMERGENCY_DURESS_KEY_UP;
            // uiAction indexes the label list that FunctionKeyComboLabels returns for this field
            // and mode, so it must be within that list's range.
            functionKeyData[1].Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)[uiAction];

            functionKeyData[0].actionType = rdclcm_proxyActionType_t.ACTION_TYPE_TORSO;
            functionKeyData[0].torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_EMERGENCY_DURESS_KEY_DOWN;
            functionKeyData[0].Label = functionKey.FunctionKeyComboLabels(functionKeyField, opMode)[uiAction];
        }

        /// <summary>
        /// Only a stored value of exactly 1 counts as enabled; 0 or any other value gives false.
        /// The record number indexes the callout item, also when a caller passes record numbers
        /// taken from the profile-parameters item.
        /// </summary>
        public virtual bool IsEmergencyEnabled(Iprovider provider, int recordNumber)
        {
            return provider.Items[(int)Xpadbm_t.XPADBM_CALLOUT].Fields["EmergencyEnabled"].get_ValueLong(recordNumber) == 1;
        }

        /// <summary>
        /// The raw stored number is cast straight to the enum without a range check, so a value
        /// outside the enum passes through unchanged.
        /// </summary>
        public virtual pscvem_calloutCyclingOption_t GetCyclingType(Iprovider provider, int recordNumber)
        {
            return (pscvem_calloutCyclingOption_t)provider.Items[(int)Xpadbm_t.XPADBM_EMERGENCYCALLOUT].Fields["CyclingType"].get_ValueLong(recordNumber);
        }

        public virtual bool IsCyclingEnabled(Iprovider provider, int recordNumber)
        {
            // Short-circuits: when emergency is off, the cycling type is not read and the result
            // is false; otherwise any nonzero cycling type counts.
            return IsEmergencyEnabled(provider, recordNumber) && GetCyclingType(provider, recordNumber) != 0;
        }

        public virtual bool EmergencySendToCurrentWorkgroup(Iprovider provider, int recordNumber)
        {
            // Only a stored 1 counts as set; any other value gives false.
            return provider.Items[(int)Xpadbm_t.XPADBM_FLEET_IDENTITY].Fields["DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP"].get_ValueLong(recordNumber) == 1;
        }

        public virtual bool GetMptEmergencyDialStringEnabledState(Iprovider provider, int recordNumber)
        {
            var fleetIdentity = provider.Items[(int)Xpadbm_t.XPADBM_FLEET_IDENTITY];
            // True only when the number, prefix and ident of the prime emergency address are all
            // 0; any nonzero part, for example prefix 5 with the rest 0, makes it false.
            return fleetIdentity.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"].get_ValueLong(recordNumber) == 0 &&
                   fleetIdentity.Fields["DSDBM_MPT_PRIME_EMERGENCY_PREFIX"].get_ValueLong(recordNumber) == 0 &&
                   fleetIdentity.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"].get_ValueLong(recordNumber) == 0;
        }

        public virtual bool GetMptNumPrefixIdentEnabledState(Iprovider provider, int recordNumber)
        {
            var fleetIdentity = provider.Items[(int)Xpadbm_t.XPADBM_FLEET_IDENTITY];
            // True when the MPT emergency dial string is null or empty; the counterpart of the
            // check above, which looks at the prime address instead.
            return string.IsNullOrEmpty(fleetIdentity.Fields["DSDBM_MPT_EMERGENCY_DIAL_STRING"].get_ValueString(recordNumber));
        }

        public virtual bool ValidateMptEmergencyDuressKeyEmergencyTiming(Iprovider provider, ITransMessage messenger, int newValue)
        {
            var systemParams = provider.Items[(int)Xpadbm_t.XPADBM_SYSTEM_PARAMETERS];
            // System parameters are read from record 1. The emergency hold time must be strictly
            // less than the duress hold time: with duress at 3000, 2999 passes, while 3000 shows
            // the warning and fails.
            if (newValue < systemParams.Fields["DSDBM_DURESS_KEY_HOLD_TIME"].get_ValueLong(1))
            {
                return true;
            }
            messenger.MsgBox(Resources.TheEmergencyHoldDurationMustBeLessThanTheDuressHoldDuration, MsgBoxStyle.Exclamation);
            return false;
        }

        public virtual bool ValidateMptEmergencyDuressKeyDuressTiming(Iprovider provider, ITransMessage messenger, int newValue)
        {
            var systemParams = provider.Items[(int)Xpadbm_t.XPADBM_SYSTEM_PARAMETERS];
            // The duress hold time must lie strictly between the emergency and cancel hold times:
            // with emergency at 2000 and cancel at 5000, values from 2001 to 4999 pass, and 2000
            // or 5000 fail.
            if (newValue > systemParams.Fields["DSDBM_EMERGENCY_KEY_HOLD_TIME"].get_ValueLong(1) && newValue < systemParams.Fields["DSDBM_CANCEL_CALL_KEY_HOLD_TIME"].get_ValueLong(1))
            {
                return true;
            }
            messenger.MsgBox(Resources.TheDuressHoldDurationMustBeBetweenEmergencyAndCancelHoldTime, MsgBoxStyle.Exclamation);
            return false;
        }

        public virtual bool ValidateMptEmergencyDuressKeyCancelTiming(Iprovider provider, ITransMessage messenger, int newValue)
        {
            var systemParams = provider.Items[(int)Xpadbm_t.XPADBM_SYSTEM_PARAMETERS];
            // The cancel hold time must be strictly greater than the duress hold time, which
            // closes the chain emergency < duress < cancel kept by the three validators.
            if (newValue > systemParams.Fields["DSDBM_DURESS_KEY_HOLD_TIME"].get_ValueLong(1))
            {
                return true;
            }
            messenger.MsgBox(Resources.TheCancelHoldDurationMustBeGreaterThanTheDuressHoldDuration, MsgBoxStyle.Exclamation);
            return false;
        }

        public virtual IEnumerable<int> MptDmrEmergencyEnabledNetworks(Iprovider provider)
        {
            var fleetIdentity = provider.Items[(int)Xpadbm_t.XPADBM_FLEET_IDENTITY];
            // Returns a lazy query, so IsMptDmrEmergencyEnabled runs again for every record each
            // time the result is enumerated.
            return fleetIdentity.RecordNumbers.Where(recordNumber => IsMptDmrEmergencyEnabled(provider, recordNumber));
        }

        public virtual bool IsMptDmrEmergencyEnabled(Iprovider provider, int recordNumber)
        {
            var fleetIdentity = provider.Items[(int)Xpadbm_t.XPADBM_FLEET_IDENTITY];

            // A network counts as enabled when any one condition holds, checked in order with
            // short-circuit: prime address number above 0, prime ident above 0, a non-empty dial
            // string, send-to-current-workgroup equal to 1, or an emergency workgroup name that
            // differs from record 1's default value of the virtual workgroup name field. The
            // prefix alone does not count. The last three fields are guarded by Exists, so a
            // schema without them skips those tests.
            return fleetIdentity.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"].get_ValueLong(recordNumber) > 0 ||
                fleetIdentity.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"].get_ValueLong(recordNumber) > 0 ||
                (fleetIdentity.Fields.Exists("DSDBM_MPT_EMERGENCY_DIAL_STRING") && !string.IsNullOrEmpty(fleetIdentity.Fields["DSDBM_MPT_EMERGENCY_DIAL_STRING"].get_ValueString(recordNumber))) ||
                (fleetIdentity.Fields.Exists("DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP") && fleetIdentity.Fields["DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP"].get_ValueLong(recordNumber) == 1) ||
                (fleetIdentity.Fields.Exists("DSDBM_EMERGENCY_WORKGROUP_NAME") && fleetIdentity.Fields["DSDBM_EMERGENCY_WORKGROUP_NAME"].get_ValueString(recordNumber) != provider.Items[(int)Xpadbm_t.XPADBM_VIRTUAL_WORKGROUP].Fields["DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"].get_DefaultRecordValue(1));
        }

        public virtual bool ValidateEmergencyAndDuressAreEnabledOnAtLeastOneNetwork(Itier tier)
        {
            var fleetIdentity = tier.CurrentProvider.Items[(int)Xpadbm_t.XPADBM_FLEET_IDENTITY];
            // Collects the networks lacking emergency or duress, meaning those where emergency is
            // not enabled or the duress dial string is empty. The query is lazy and is evaluated
            // again by both Any and Count.
            var enabledNetworks =
                fleetIdentity.RecordNumbers.Select(
                    recordNumber =>
                    new { record = recordNumber, duressDialString = fleetIdentity.Fields["DSDBM_MPT_DURESS_DIAL_STRING"].get_ValueString(recordNumber) })
                            .Where(c =>
                            !IsMptDmrEmergencyEnabled(tier.CurrentProvider, c.record) || string.IsNullOrEmpty(c.duressDialString))
                            .Select(c => c.record);
            // When no network is lacking, validation passes without a message.
            if (!enabledNetworks.Any())
            {
                return true;
            }
            // When every network is lacking, it warns and fails. For example, with 3 networks, 3
            // lacking fails here, while 1 lacking only warns below and still passes.
            if (enabledNetworks.Count() == fleetIdentity.RecordCount)
            {
                tier.Messenger.MsgBox(Resources.EmergencyOrDuressIsNotDefinedForAllNetworks, MsgBoxStyle.Exclamation, Environment.NewLine);
                return false;
            }
            tier.Messenger.MsgBox(Resources.EmergencyOrDuressIsNotDefinedForSomeNetworks, MsgBoxStyle.Exclamation, Environment.NewLine);
            return true;
        }

        public virtual bool FinalValidation(Itier tier, FunctionKeys keySettings)
        {
            // The network check runs only when the emergency-mode function is on an MPT or DMR
            // trunked key; without such a key the result is true and no message is shown.
            if (keySettings.IsFunctionAssignedToMptOrDmrTrunkedKey(
                tier.CurrentProvider,
                pcapps_functionKey_t.PCAPPS_FK_EMERG_MODE) &&
                !ValidateEmergencyAndDuressAreEnabledOnAtLeastOneNetwork(tier))
            {
                return false;
            }

            return true;
        }

        public virtual void OnModulationTypeValidated(
            Itier tier, cpapcv_networkModulationType_t oldValue, int recordNumber, bool isAnalogOrDualWithAnalog, FunctionKeys functionKeys)
        {
            // oldValue is the modulation type before the change. Each of the four steps tests its
            // own condition and may change fields or show a message, so one call can show several
            // messages.
            DisableForceEmergencyCallsToClearCommsIfRequired(tier.CurrentProvider, recordNumber, isAnalogOrDualWithAnalog);
            ClearDialStringsIfRequired(tier.CurrentProvider, tier.Messenger, oldValue, recordNumber);
            ClearEmergencyDuressFunctionKeyIfRequired(tier.CurrentProvider, tier.Messenger, functionKeys);
            ResetCyclingEnabledFieldsIfRequired(tier.CurrentProvider, oldValue, recordNumber);
        }

        public virtual void DisableForceEmergencyCallsToClearCommsIfRequired(Iprovider provider, int recordNumber, bool reset)
        {
            // Nothing changes when reset is false, which is the case when the caller's
            // analog-or-dual-with-analog flag is false.
            if (!reset)
            {
                return;
            }

            var callout = provider.Items[(int)Xpadbm_t.XPADBM_EMERGENCYCALLOUT];

            // The field may be absent from the schema, so it is set to 0 only where it exists.
            if (callout.Fields.Exists("DSDBM_FORCE_EMERGENCY_CALLS_TO_CLEAR_COMMS"))
            {
                callout.Fields["DSDBM_FORCE_EMERGENCY_CALLS_TO_CLEAR_COMMS"].set_ValueLong(recordNumber, 0);
            }
        }

        public virtual void OnEmergencySendToCurrentWorkgroupValidated(Iprovider provider, int recordNumber)
        {
            // Turning on send-to-current-workgroup sets all three prime emergency address parts to
            // 0, after which GetMptEmergencyDialStringEnabledState returns true for the record.
            if (EmergencySendToCurrentWorkgroup(provider, recordNumber))
            {
                var fleetIdentity = provider.Items[(int)Xpadbm_t.XPADBM_FLEET_IDENTITY];
                fleetIdentity.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_NUM"].set_ValueLong(recordNumber, 0);
                fleetIdentity.Fields["DSDBM_MPT_PRIME_EMERGENCY_PREFIX"].set_ValueLong(recordNumber, 0);
                fleetIdentity.Fields["DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT"].set_ValueLong(recordNumber, 0);
            }
        }

        public virtual bool EmergencySendToCurrentWorkgroupIsUsedOnAtLeastOneNetwork(Iprovider provider)
        {
            return provider.Items[(int)Xpadbm_t.XPADBM_FLEET_IDENTITY].RecordNumbers.Any(r => EmergencySendToCurrentWorkgroup(provider, r));
        }

        public virtual bool BackwardsCompatibilityValidateSendToCurrentWorkgroupNotEnabled(Iprovider provider, ITransMessage messenger)
        {
            // Fails when any network has send-to-current-workgroup set; the message gets the
            // field's label and the form name as arguments.
            if (EmergencySendToCurrentWorkgroupIsUsedOnAtLeastOneNetwork(provider))
            {
                var label = messenger.GetFieldLabel("DSDBM_TRUNKED_EMERGENCY_SEND_TO_CURRENT_WORKGROUP");
                messenger.MsgBox(Resources._NotSupportedInTheTargetDatabaseVersionPleaseReviewEachNetworkOnThe_Form, MsgBoxStyle.Exclamation, label, Resources.FormName_usrctlDmrFleetParameters);
                return false;
            }
            return true;
        }
        
        public virtual bool IsEmergencyDialStringSet(Iprovider provider, int recordNumber)
        {
            // Null and empty both count as not set, here and in the duress and lone-worker checks
            // below.
            return !string.IsNullOrEmpty(provider.Items[(int)Xpadbm_t.XPADBM_PROFILE_PARAMETERS].Fields["DSDBM_EMERGENCY_DIAL_STRING"].get_ValueString(recordNumber));
        }

        public virtual bool IsAnyEmergencyDialStringSet(Iprovider provider)
        {
            // True as soon as one profile-parameters record has an emergency dial string; false
            // for a table with no records.
            return provider.Items[(int)Xpadbm_t.XPADBM_PROFILE_PARAMETERS].RecordNumbers.Any(r => IsEmergencyDialStringSet(provider, r));
        }

        public virtual bool IsDuressDialStringSet(Iprovider provider, int recordNumber)
        {
            return !string.IsNullOrEmpty(provider.Items[(int)Xpadbm_t.XPADBM_PROFILE_PARAMETERS].Fields["DSDBM_DURESS_DIAL_STRING"].get_ValueString(recordNumber));
        }

        public virtual bool IsAnyDuressDialStringSet(Iprovider provider)
        {
            return provider.Items[(int)Xpadbm_t.XPADBM_PROFILE_PARAMETERS].RecordNumbers.Any(r => IsDuressDialStringSet(provider, r));
        }

        public virtual bool IsLoneWorkerDialStringSet(Iprovider provider, int recordNumber)
        {
            return !string.IsNullOrEmpty(provider.Items[(int)Xpadbm_t.XPADBM_PROFILE_PARAMETERS].Fields["DSDBM_LONEWORKER_DIAL_STRING"].get_ValueString(recordNumber));
        }
        
        public virtual bool BackwardsCompatibilityCheckForEmergencyDuressMode(Iprovider provider, ITransMessage messenger, FunctionKeys functionKeys)
        {
            // Short-circuits, so one message is shown whichever condition fails first: an
            // emergency dial string on any profile, a duress dial string on any profile, or the
            // emergency-mode function on a conventional or P25 key.
            if (IsAnyEmergencyDialStringSet(provider) || IsAnyDuressDialStringSet(provider) || functionKeys.IsFunctionAssignedToConventionalOrP25Key(provider, pcapps_functionKey_t.PCAPPS_FK_EMERG_MODE))
            {
                messenger.MsgBox(Resources.EmergencyDuressFunctionalityNotSupportedRemoveToContinue, MsgBoxStyle.Exclamation);
                return false;
            }
            return true;
        }

        public virtual void ClearDialStringsIfRequired(Iprovider provider, ITransMessage messenger, cpapcv_networkModulationType_t oldType, int recordNumber)
        {
            // Only a change away from analog clears the strings; any other old type leaves them
            // untouched.
            if (oldType == cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK)
            {
                // If any one of the three strings is set, all three are emptied together and one
                // information message follows; if none is set, nothing is written or shown.
                if (IsEmergencyDialStringSet(provider, recordNumber) ||
                    IsDuressDialStringSet(provider, recordNumber) ||
                    IsLoneWorkerDialStringSet(provider, recordNumber))
                {
                    var profileParameters = provider.Items[(int)Xpadbm_t.XPADBM_PROFILE_PARAMETERS];
                    profileParameters["DSDBM_EMERGENCY_DIAL_STRING"].set_ValueString(recordNumber, string.Empty);
                    profileParameters["DSDBM_DURESS_DIAL_STRING"].set_ValueString(recordNumber, string.Empty);
                    profileParameters["DSDBM_LONEWORKER_DIAL_STRING"].set_ValueString(recordNumber, string.Empty);
                    messenger.MsgBox(Resources.EmergencyDialStringsCleared, MsgBoxStyle.Information);
                }
            }
        }
        
        public virtual void ClearEmergencyDuressFunctionKeyIfRequired(Iprovider provider, ITransMessage messenger, FunctionKeys functionKeys)
        {
            // When at least one record has emergency enabled, the function keys stay as they are.
            if (ValidateEmergencyAndDuressAreEnabledOnAtLeastOneP25TrunkedProfile(provider).Successful)
            {
                return;
            }

            // Otherwise, emergency-mode keys on conventional or P25 keys are reset to none, and
            // the message appears only when such a key existed.
            if (functionKeys.IsFunctionAssignedToConventionalOrP25Key(provider, pcapps_functionKey_t.PCAPPS_FK_EMERG_MODE))
            {
                functionKeys.ResetConventionalOrP25FunctionKeysToNone(provider, pcapps_functionKey_t.PCAPPS_FK_EMERG_MODE);
                messenger.MsgBox(Resources.EmergencyDuressFunctionKeyCleared, MsgBoxStyle.Information);
            }
        }

        public virtual bool ValidateEmergencyAndDuressAreEnabledOnAtLeastOneP25TrunkedProfile(Iprovider provider, ITransMessage messenger)
        {
            // Shows the failure text from the result-returning overload and passes its success
            // flag through.
            var result = ValidateEmergencyAndDuressAreEnabledOnAtLeastOneP25TrunkedProfile(provider);

            if (!result.Successful)
            {
                messenger.MsgBox(result.ErrorMessage, MsgBoxStyle.Exclamation);
            }

            return result.Successful;
        }

        public virtual ValidationResult ValidateEmergencyAndDuressAreEnabledOnAtLeastOneP25TrunkedProfile(Iprovider provider)
        {
            // Passes if any profile-parameters record number has EmergencyEnabled equal to 1, read
            // through IsEmergencyEnabled from the callout item; with no records it fails.
            if (provider.Items[(int)Xpadbm_t.XPADBM_PROFILE_PARAMETERS].RecordNumbers.Any(r => IsEmergencyEnabled(provider, r)))
            {
                return ValidationResult.Success();
            }

            return ValidationResult.Failure(Resources.EmergencyOrDuressIsNotDefinedForAnyP25Profile);
        }

        internal virtual void ResetCyclingEnabledFieldsIfRequired(Iprovider provider, cpapcv_networkModulationType_t oldValue, int recordNumber)
        {
            // After leaving analog, emergency cycling is switched on, and duress and lone-worker
            // cycling are switched off, for that record.
            if (oldValue == cpapcv_networkModulationType_t.DSDBM_ANALOG_NETWORK)
            {
                var emergencyCyclingParams = provider.Items[(int)Xpadbm_t.XPADBM_EMERGENCYCALLOUT];
                emergencyCyclingParams["DSDBM_EMERGENCY_CYCLING_ENABLED"].set_ValueLong(recordNumber, 1);
                emergencyCyclingParams["DSDBM_DURESS_CYCLING_ENABLED"].set_ValueLong(recordNumber, 0);
                emergencyCyclingParams["DSDBM_LONEWORKER_CYCLING_ENABLED"].set_ValueLong(recordNumber, 0);
            }
        }

        public virtual bool ValidateEmergencyDialString(Iprovider provider, ITransMessage messenger, string uiid, string value)
        {
            // An empty or null dial string is valid and shows no message.
            if (string.IsNullOrEmpty(value))
            {
                return true;
            }

            bool isValueValid = false;

            // Only zero to two leading asterisks followed by digits are checked further; anything
            // else, for example '*1*2' or '12a', stays invalid.
            if (Regex.IsMatch(value, @"^\*{0,2}\d+$"))
            {
                if (value.StartsWith("**"))
                {
                    isValueValid = value.Length > 2;
                }
                else if (value.StartsWith("*"))
                {
                    // With one asterisk, the length limit allows at most 8 digits, which keeps
                    // int.Parse within int range. The number must be from 1 to 16777214, so '*0'
                    // and '*16777215' fail.
                    if (value.Length < 10)
                    {
                        int num = int.Parse(value.Substring(1));
                        isValueValid = (0 < num && num < 16777215);
                    }
                }
                else
                {
                    // Plain digits are accepted only below 10 characters, and never for the
                    // emergency dial string field itself; for other fields, they must match a
                    // channel number.
                    if (value.Length < 10 && uiid != "DSDBM_EMERGENCY_DIAL_STRING")
                    {
                        int numZones = provider.Items[(int)Xpadbm_t.XPADBM_VIRTUAL_ZONE].RecordCount;
                        var item = provider.Items[(int)Xpadbm_t.XPADBM_ZONE_CHANNEL];
                        var intValue = int.Parse(value);

                        // Counts the zone-channel records whose channel number equals the entered
                        // value.
                        int recordsWithIntValue = (from int record in (IEnumerable<int>)item.RecordNumbers
                                                   where item[DbItemFieldUiid.ChannelChannelNumber].get_ValueLong(record) == intValue
                                                   select record).Count();

                        // Reads the across-zone channel dialling flag from record 1. When it is 1,
                        // one matching channel anywhere is enough; otherwise the match count must
                        // equal the number of zones, so with 3 zones, channel 5 found in 2 records
                        // fails.
                        if (provider.Items[38][DbItemFieldUiid.ParametersAcrossZoneChannelDialling].get_ValueLong(1) == 1)
                        {
                            isValueValid = (recordsWithIntValue > 0);
                        }
                        else
                        {
                            isValueValid = (numZones == recordsWithIntValue);
                        }
                    }
                }
            }

            // Every invalid case, including strings the regex rejected, shows the same message
            // before returning false.
            if (!isValueValid)
            {
                messenger.MsgBox(Resources.DialStringIsIncorrect, MsgBoxStyle.Exclamation);
            }

            return isValueValid;
        }

        public virtual bool ValidateUserEmergencyDialSequence(ITransMessage messenger, string newValue)
        {
            // Only an empty value or one of exactly 3 characters passes; the characters themselves
            // are not checked, so 'abc' passes and '12' fails.
            if (string.IsNullOrEmpty(newValue) || newValue.Length == 3)
            {
                return true;
            }
            messenger.MsgBox(Resources.UserDialStringIsInvalid, MsgBoxStyle.Exclamation);
            return false;
        }

        public void CheckRepeatInterval(Iprovider provider)
        {
            // Applies the single-record rule to every record number of the repeat-interval field.
            foreach (int record in provider.get_Field(DbItemFieldUiid.EmergencyCalloutRepeatIntervalUiid).RecordNumbers)
            {
                CheckRepeatInterval(provider, record);
            }
        }

        public void CheckRepeatInterval(Iprovider provider, int recordNr)
        {
            // Only a silent callout whose callout number is 1 has its repeat interval overwritten
            // with 1000; other records keep theirs.
            if (provider.get_Field(DbItemFieldUiid.EmergencyCalloutCalloutTypeUiid).get_ValueLong(recordNr) == (int)pscvc_calloutType_t.PCA_CALLOUT_SILENT &&
                provider.get_Field(DbItemFieldUiid.EmergencyCalloutCalloutNumberUiid).get_ValueLong(recordNr) == 1)
            {
                provider.get_Field(DbItemFieldUiid.EmergencyCalloutRepeatIntervalUiid).set_ValueLong(recordNr, 1000);
            }
        }
    }
}
