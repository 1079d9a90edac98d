/*
 * Implements the Tx9100 tier's validation interface by passing each request to a Tx9100-specific
 * static helper (records, triggers, form and field validation, enabled state, form permission,
 * final and pre-program checks) or to the delegate tier's validator. Initialize stores the primary
 * tier, delegate tier and validator that most members read, so it must run before them.
 * FieldValidated picks a side effect by upper-cased UIID and hands unmatched UIIDs, and some
 * matched ones, to the delegate. For tri-mode programming tiers the delegate's final and
 * pre-program checks run first, and a failure stops the call.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Extensions;
using TerminalSupportSoftwareResources.Schema;
using Garteno.CalibrationParametersReader;
using Garteno.DataSchema;
using Garteno.ProductionSoftware.TerminalSupportSoftware.Validation;
using Garteno.XpaPublicInterface;
using Types;
using XpaCore;
using TerminalSupportSoftwareResources.UI;
using TerminalSupportSoftwareResources.Providers.FeatureCheckers;
using Garteno.Utilities;

namespace Tiers.Tx9100
{
    /// <summary>
    /// Holds no validation rules of its own beyond FieldValidated, HowManyRowsCanBeAddedToGrid and
    /// AllowedToProgram; everything else routes to Tx9100 helpers with the two tiers as arguments.
    /// </summary>
    public class Tx9100TierValidator : ItierValidator
    {
        /// <summary>
        /// Set by Initialize or the Validator property; AddSideEffect forwards to it, so it must be
        /// non-null before that call.
        /// </summary>
        private Ivalidator _validator;
        /// <summary>
        /// The tier whose provider and messenger the Tx9100 helpers and FieldValidated work on;
        /// Initialize assigns it.
        /// </summary>
        private Itier _primaryTier;
        /// <summary>
        /// Fallback tier: its validator handles focus events and unmatched UIIDs and grids, and it
        /// runs first for tri-mode final and pre-program checks.
        /// </summary>
        private Itier _delegateTier;

        /// <summary>
        /// Backing field for Tx9100PreProgramValidator; stays null until that property is first
        /// read.
        /// </summary>
        private Tx9100PreProgramValidation _tx9100PreProgramValidation;

        /// <summary>
        /// Creates the pre-program validation object on first read and returns the same instance
        /// afterwards, so RunPreProgramValidation and GetRequiredFeatures share one object.
        /// </summary>
        private Tx9100PreProgramValidation Tx9100PreProgramValidator
        {
            get
            {
                if (_tx9100PreProgramValidation == null)
                {
                    _tx9100PreProgramValidation = new Tx9100PreProgramValidation();
                }
                return _tx9100PreProgramValidation;
            }
        }

        /// <summary>
        /// Checks whether the tier is allowed to be programmed, currently this is only relevant to P25 tiers to prevent programming TP9000 while there are 9X00 control channels programmed
        /// </summary>
        public bool AllowedToProgram(Itier tier, Func<Iprovider> providerFunc, Func<Iprovider, IEnumerable<int>, Dictionary<int, IdbItem>> getRadioItemsByItemNumbers)
        {
            // The radio is read only when the trunking profiles fail the key check; if they pass,
            // the method skips all radio access and returns true.
            if (!TierSupport.gobjLocalTier.ChannelProfile.CheckTrunkingProfilesHaveValidKey(tier))
            {
                Iprovider provider = null;
                // Provider creation can throw for an unsupported database version or a bad
                // argument; both count as having no provider, so the user sees a message rather
                // than an exception.
                try
                {
                    provider = providerFunc();
                }
                catch (UnsupportedDBVersionException)
                {
                    provider = null;
                }
                catch (ArgumentException)
                {
                    provider = null;
                }
                // Without a provider the radio cannot be compared, so the user is warned and
                // programming is refused.
                if (provider == null)
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotProgramRadioDueToTaskRestrictions, MsgBoxStyle.Exclamation);
                    return false;
                }
                // The seven item numbers read from the radio; each one is looked up in the
                // returned dictionary below, so the two lists have to stay in step.
                var itemNumbersToRetrieve = new List<int>
                {
                    (int)dsdbm_items_main.DSDBM_ITEM_GROUP,
                    (int)dsdbm_items_main.DSDBM_ITEM_CHANNEL_PROFILE,
                    (int)dsdbm_items_main.DSDBM_ITEM_CHN_NW_APCO_TRUNKED_P25,
                    (int)dsdbm_items_main.DSDBM_ITEM_TG,
                    (int)dsdbm_items_main.DSDBM_ITEM_CHN_NW_APCO_TRUNKED_ANALOG,
                    (int)dsdbm_items_main.DSDBM_ITEM_APCO_TRUNKED_CC_CHANNEL,
                    (int)dsdbm_items_main.DSDBM_ITEM_CHN_NW_APCO_TRUNKED_TETRA,
                };
                // The caller-supplied function returns the radio's records keyed by item number,
                // read through the provider obtained above.
                var dbItems = getRadioItemsByItemNumbers(provider, itemNumbersToRetrieve);
                // A null result refuses programming without showing a message, unlike the
                // missing-provider case.
                if (dbItems == null)
                {
                    return false;
                }

                // Each lookup uses an item number from the request list, keyed by its integer
                // value.
                IdbItem group = dbItems[(int)dsdbm_items_main.DSDBM_ITEM_GROUP];
                IdbItem channel = dbItems[(int)dsdbm_items_main.DSDBM_ITEM_CHANNEL_PROFILE];

                IdbItem p25Trunk = dbItems[(int)dsdbm_items_main.DSDBM_ITEM_CHN_NW_APCO_TRUNKED_P25];
                IdbItem talkGroup = dbItems[(int)dsdbm_items_main.DSDBM_ITEM_TG];
                IdbItem anaTrunk = dbItems[(int)dsdbm_items_main.DSDBM_ITEM_CHN_NW_APCO_TRUNKED_ANALOG];
                IdbItem ControlChannel9000 = dbItems[(int)dsdbm_items_main.DSDBM_ITEM_APCO_TRUNKED_CC_CHANNEL];
                IdbItem trunkTetra = dbItems[(int)dsdbm_items_main.DSDBM_ITEM_CHN_NW_APCO_TRUNKED_TETRA];
                
                // Final decision: programming is allowed only if the profiles have a valid key or
                // match what the radio already holds, judged from the items read above.
                return TierSupport.gobjLocalTier.ChannelProfile.CheckTrunkingProfilesHaveValidKeyOrAreIdenticalToRadio(tier, provider, group, channel, 
                                                                                                                        p25Trunk, talkGroup, anaTrunk, ControlChannel9000, trunkTetra);
            }
            // Profiles already passed the key check, so no radio comparison is needed.
            return true;
        }

        /// <summary>
        /// Dynamically adds new records to the tiers
        /// </summary>
        public bool AddRecord(int itemNumber, int recordCount)
        {
            // Adds recordCount records of the given item through the Tx9100 helper, which receives
            // both tiers.
            return Tx9100AddRecord.AddRecord(itemNumber, recordCount, _primaryTier, _delegateTier);
        }

        public bool DeleteRecords(int itemNumber, IEnumerable<int> recordNumbers)
        {
            // Deletes the listed record numbers of an item through the Tx9100 helper.
            return Tx9100DeleteRecord.DeleteRecords(itemNumber, recordNumbers, _primaryTier, _delegateTier);
        }

        public bool EnterFocusByUIID(string uiid, object value, int recordNumber)
        {
            // Focus entry has no Tx9100-specific handling and goes straight to the delegate tier's
            // validator.
            return _delegateTier.Validator.EnterFocusByUIID(uiid, value, recordNumber);
        }

        public bool ExecuteByTriggerID(string triggerId, int recordNumber, params object[] arguments)
        {
            // Triggers are resolved by the Tx9100 helper with both tiers; extra arguments are
            // passed through unchanged.
            return Tx9100Trigger.ExecuteByTriggerID(triggerId, recordNumber, _primaryTier, _delegateTier, arguments);
        }

        public bool ExitFocusByUIID(string uiid, object value, int recordNumber)
        {
            // Focus exit, like focus entry, is handled entirely by the delegate tier's validator.
            return _delegateTier.Validator.ExitFocusByUIID(uiid, value, recordNumber);
        }

        /// <summary>
        /// Formvalidates the form with the passed in name and then the forms child name
        /// </summary>
        public bool FormValidationByFormName(string formName, bool closingForm = true, bool isParentNavigatorChange = false)
        {
            // closingForm and isParentNavigatorChange pass unchanged to the helper, which decides
            // how they affect validation.
            return Tx9100FormValidation.FormValidationByFormName(formName, _primaryTier, _delegateTier, closingForm, isParentNavigatorChange);
        }

        /// <summary>
        /// Gets the enabled state of an item based on the passed in UIID
        /// </summary>
        public bool GetEnabledStatebyUIID(string uiid, int recordNumber = 1)
        {
            // recordNumber defaults to 1, which the interface treats as the first record.
            return Tx9100FieldEnabled.GetEnabledStateByUIID(_primaryTier, _delegateTier, uiid, recordNumber);
        }
        /// <summary>
        /// Initialize the tiers and validator
        /// </summary>
        public void Initialize(Itier tier, Itier delegateTier, Ivalidator validator)
        {
            // Stores references only; no validation runs here, and calling it again replaces all
            // three.
            _primaryTier = tier;
            _delegateTier = delegateTier;
            _validator = validator;
        }

        /// <summary>
        /// Determines whether we can open a certain form or not
        /// </summary>
        public bool PermissionToOpenFormByFormName(string formName)
        {
            // Only the primary tier is passed, so the delegate tier takes no part in form
            // permissions.
            return Tx9100PermitOpenForm.PermissionToOpenFormByFormName(formName, _primaryTier);
        }

        /// <summary>
        /// Is called right before actual programming occurs
        /// </summary>
        public bool RunFinalValidation()
        {
            // For a tri-mode programming tier the delegate's final validation must pass first; if
            // it fails, the Tx9100 check never runs.
            if (CommonGlobals.IsTriModeProgTier(_primaryTier.CurrentTierInfo.TierName) && !_delegateTier.Validator.RunFinalValidation())
            {
                return false;
            }

            // Reached for non-tri-mode tiers, or after the delegate passed, and decides the final
            // result alone.
            return Tx9100FinalValidation.RunFinalValidation(_primaryTier);
        }

        /// <summary>
        /// Is called before the program process starts to gather the reader object. Can be used to validate radio states.
        /// </summary>
        public bool RunPreProgramValidation(IProviderReader<IPartitionReader> targetProvider, IRadioInfo targetRadioInfo)
        {
            // Same ordering as final validation: a tri-mode tier needs the delegate's pre-program
            // check to pass before the Tx9100 one runs.
            if (CommonGlobals.IsTriModeProgTier(_primaryTier.CurrentTierInfo.TierName) && !_delegateTier.Validator.RunPreProgramValidation(targetProvider, targetRadioInfo))
            {
                return false;
            }

            // Uses the lazily created instance, which also serves GetRequiredFeatures.
            return Tx9100PreProgramValidator.RunPreProgramValidation(_primaryTier, targetProvider, targetRadioInfo);
        }

        /// <summary>
        /// Get a collection of all required features that are left on the radio after this program tier is done.
        /// </summary>
        public IEnumerable<IFeature> GetRequiredFeatures()
        {
            // Gets features from the same pre-program validation instance, working from the
            // primary tier.
            return Tx9100PreProgramValidator.GetRequiredFeatures(_primaryTier);
        }

        /// <summary>
        /// Validate a UIID. Get the value, does an actual validation, and locks in new value.
        /// </summary>
        public bool ValidatingByUIID(string uiid, ref object value, int recordNr)
        {
            // value is passed by ref, so the helper can replace the entered value that the caller
            // then stores.
            return Tx9100FieldValidation.ValidatingByUIID(uiid, ref value, recordNr, _primaryTier, _delegateTier);
        }

        /// <summary>
        /// Writes a record's long value back onto itself through the field's indexer: the value
        /// stays the same, but whatever the setter does on assignment runs again.
        /// </summary>
        private void ForceUpdateUiField(IdbField field, int recordNumber)
        {
            field.ValueLong[recordNumber] = field.ValueLong[recordNumber];
        }

        public void FieldValidated(string uiid, object oldValue, int recordNumber)
        {
            // UIIDs are matched after ToUpperInvariant, so callers may send any casing; unmatched
            // ones go to the default case.
            switch (uiid.ToUpperInvariant())
            {
                case "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE":
                    // A failsoft zone change is handed to the talk group logic with the whole
                    // primary tier, not only its provider.
                    TierSupport.gobjLocalTier.TalkGroups.OnFailsoftZoneChanged(_primaryTier, recordNumber);
                    break;
                case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE":
                    // The previous zone becomes a string for the handler; Convert.ToString turns a
                    // null old value into an empty string instead of throwing.
                    TierSupport.gobjLocalTier.TrunkedNetwork.OnDynamicRegroupingZoneChanged(_primaryTier, Convert.ToString(oldValue), recordNumber);
                    break;
                case "EMERGENCYENABLED":
                case "EMCHANNELTYPE":
                    // Either emergency setting re-pushes both companion fields of the same record,
                    // so anything derived from them updates.
                    ForceUpdateUiField(_primaryTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_ZONE_EMERGENCY_CHANNEL_COMPANION].Fields["DSDBM_53_ZONE_ID"], recordNumber);
                    ForceUpdateUiField(_primaryTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_ZONE_EMERGENCY_CHANNEL_COMPANION].Fields["DSDBM_53_CHANNEL_NUMBER"], recordNumber);
                    break;
                case "EMCALLOUTTYPE":
                case "EMCALLOUTNUMBER":
                    // Both callout fields lead to the repeat interval check for the changed
                    // record.
                    TierSupport.gobjLocalTier.Emergency.CheckRepeatInterval(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_53_ZONE_ID":
                    // A new zone ID re-pushes only the channel number of that companion record,
                    // since the zone ID was just set by the user.
                    ForceUpdateUiField(_primaryTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_ZONE_EMERGENCY_CHANNEL_COMPANION].Fields["DSDBM_53_CHANNEL_NUMBER"], recordNumber);
                    break;
                case "DSDBM_3WAY_SCANNING_ZONEID":
                    TierSupport.gobjLocalTier.ThreeWaySelectors.OnChange3WayScanningZone(_primaryTier.CurrentProvider, recordNumber);
                    break;

                case "SCANTYPE_T9K":
                    // oldValue is unboxed straight to the scan type enum, so the caller must pass
                    // a boxed value of that type.
                    TierSupport.gobjLocalTier.ScanGroups.ScanTypeValidated(_primaryTier, (pscvcs_scanType_t)oldValue, recordNumber);
                    break;
                case "DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID":
                case "DSDBM_PRIORITY_1CHANNEL_ZONE_ID":
                case "DSDBM_PRIORITY_2CHANNEL_ZONE_ID":
                    // The three zone fields share one handler, which gets the UIID to tell which
                    // reference changed.
                    TierSupport.gobjLocalTier.ScanGroups.UpdateGroupMemberRefsOnZoneChange(_primaryTier, uiid, recordNumber);
                    break;
                case "DSDBM_NETWORK_MODULATION_TYPE":
                    TierSupport.gobjLocalTier.ChannelProfile.OnModulationTypeChanged(_primaryTier, recordNumber);
                    break;
                case "DSDBM_APCO_DUAL_TX_MODE":
                    TierSupport.gobjLocalTier.ChannelProfile.ResetReportingFormatIfRequired(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber);
                    // Besides resetting the reporting format when needed, a dual TX mode change
                    // updates the conventional or P25 configuration for compliance.
                    TierSupport.gobjLocalTier.Compliance.UpdateConventionalOrP25ConfigurationForBrazilCompliance(_primaryTier);
                    break;
                case "DSDBM_NETWORK_PACKET_DATA_SERVICES":
                    TierSupport.gobjLocalTier.ChannelProfile.ResetReportingFormatIfRequired(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber);
                    // A packet data change may reset both the reporting format and the GPS
                    // use-data encryption setting of the same record.
                    TierSupport.gobjLocalTier.Encryption.ResetGpsUseDataSettingsIfRequired(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_NETWORK_APCO_ENCRYPT_PROPER_KEY_DETECTION":
                    TierSupport.gobjLocalTier.Encryption.ClearApplyProperKeyDetectWhenEncryptionDisabledIfRequired(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER":
                    // oldValue is unboxed to the control status enum, the field's previous state.
                    TierSupport.gobjLocalTier.ScanGroups.InZoneScanMemberChanged(_primaryTier, (pcapps_controlStatus_t)oldValue, recordNumber);
                    break;
                case "DSDBM_CUSTOM_REPEATER_TOGGLE_MENU_LABEL":
                    TierSupport.gobjLocalTier.Menu.SetCustomRepeaterToggleMenuString(_primaryTier);
                    break;
                case "DSDBM_CUSTOM_REPEATER_LABEL":
                    // After the repeater menu strings are rebuilt, the delegate also gets the
                    // change, so both tiers react.
                    TierSupport.gobjLocalTier.Menu.SetCustomRepeaterMenuStrings(_primaryTier);
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    break;
                case "DSDBM_NETWORK_REPEATER_DCA_MODE":
                    TierSupport.gobjLocalTier.RepeaterNetwork.DcaModeValidated(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_GROUP_GROUP_NUMBER_UI":
                    // The delegate is notified before the scan group members are updated with the
                    // old group number; oldValue must be a boxed int.
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.ScanGroups.UpdateScanGroupMembers(_primaryTier, (int)oldValue, recordNumber);
                    break;
                case "DSDBM_GROUP_CHANNEL_ZONE_ID":
                case "DSDBM_GROUP_CHANNEL_NR":
                    // Runs for both zone and channel number changes of a group member.
                    TierSupport.gobjLocalTier.ScanGroups.UpdateMemberType(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber);
                    // Reads the current scan group from record 1 of the scan group list; that
                    // number is then used as the record index for every scan group field below.
                    int groupNumber = _primaryTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_SCAN_GROUP_LIST].Fields["CurrentScanGroup"].ValueLong[1];
                    // Re-pushes the priority 1, priority 2 and preset TX channel fields with their
                    // zones, so the selected scan group's display follows the member change.
                    ForceUpdateUiField(_primaryTier.CurrentProvider.Items[(int) dsdbm_items_main.DSDBM_ITEM_SCAN_GROUP].Fields["Priority1ChannelUI"], groupNumber);
                    ForceUpdateUiField(_primaryTier.CurrentProvider.Items[(int) dsdbm_items_main.DSDBM_ITEM_SCAN_GROUP].Fields["DSDBM_PRIORITY_1CHANNEL_ZONE_ID"], groupNumber);
                    ForceUpdateUiField(_primaryTier.CurrentProvider.Items[(int) dsdbm_items_main.DSDBM_ITEM_SCAN_GROUP].Fields["Priority2ChannelUI"], groupNumber);
                    ForceUpdateUiField(_primaryTier.CurrentProvider.Items[(int) dsdbm_items_main.DSDBM_ITEM_SCAN_GROUP].Fields["DSDBM_PRIORITY_2CHANNEL_ZONE_ID"], groupNumber);
                    ForceUpdateUiField(_primaryTier.CurrentProvider.Items[(int) dsdbm_items_main.DSDBM_ITEM_SCAN_GROUP].Fields["ScanPresetTxChannelUI"], groupNumber);
                    ForceUpdateUiField(_primaryTier.CurrentProvider.Items[(int) dsdbm_items_main.DSDBM_ITEM_SCAN_GROUP].Fields["DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID"], groupNumber);
                    break;
                case "DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI":
                    TierSupport.gobjLocalTier.RepeaterNetwork.FormatRepeaterChannelFrequencies(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "CHANNELNETWORKID_T9K":
                    // The delegate runs before the scan group handler; the order matters if that
                    // handler reads state the delegate changes.
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.ScanGroups.OnChangeChannelProfileId(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "SIGNALLINGTYPE":
                    // The delegate gets the signalling type change first, then the Tx9100 channel
                    // profile handler runs.
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    TierSupport.gobjLocalTier.ChannelProfile.OnSignallingTypeValidated(_primaryTier, recordNumber);
                    break;
                case "DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX":
                    var control_channel_nac_field = _primaryTier.CurrentProvider.Items[(int)dsdbm_items_main.DSDBM_ITEM_CHN_NW_APCO_TRUNKED_P25].Fields["DSDBM_APCO_TRUNKED_ALTERNATE_NAC_HEX"];
                    // Left-pads the stored alternate NAC to at least three characters with zeros;
                    // for example "A5" becomes "0A5", while "1F3" stays the same.
                    control_channel_nac_field.ValueString[recordNumber] = control_channel_nac_field.ValueString[recordNumber].PadLeft(3,'0');
                    break;
                case "DSDBM_NETWORK_GPS_REPORTING_FORMAT":
                    TierSupport.gobjLocalTier.ChannelProfile.OnGpsReportingFormatValidated(_primaryTier.CurrentProvider, _primaryTier.Messenger, recordNumber);
                    break;
                case "DSDBM_GPS_SEND_NMEA_OVER_UDP_IP":
                    // Unlike the per-record reporting format check above, this one takes no record
                    // number and goes over all channel profiles.
                    TierSupport.gobjLocalTier.ChannelProfile.ResetAllProfilesReportingFormatIfRequired(_primaryTier.CurrentProvider, _primaryTier.Messenger);
                    break;
                case "DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED":
                    TierSupport.gobjLocalTier.Emergency.OnManualResponseValidated(_primaryTier, recordNumber);
                    break;
                case "DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI":
                    // The spacing value is reformatted as kHz by a shared helper that is told
                    // which UIID to work on.
                    TierSupport.gobjLocalTier.Channels.FormatFrequencykHz(_primaryTier.CurrentProvider, uiid, recordNumber);
                    break;
                case "DSDBM_CURRENT_CONTROL_CHANNEL_LIST_RECORD":
                    // A change of the current control channel list record needs only the tier, not
                    // a record number.
                    TierSupport.gobjLocalTier.ControlChannelLists.OnControlChannelListChanged(_primaryTier);
                    break;
                case "DSDBM_APCO_CC_CHANNEL_TYPE_UI":
                    TierSupport.gobjLocalTier.ControlChannelLists.OnControlChannelTypeChanged(_primaryTier, recordNumber);
                    break;
                case "DSDBM_NETWORK_APCO_GPS_ENCRYPTION_USE_DATA_SETTING":
                    TierSupport.gobjLocalTier.Encryption.OnGpsUseDataSettingsChanged(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_NETWORK_APCO_INDIVIDUAL_CALL_ENCRYPTION_USE_PROFILE_SETTING":
                    TierSupport.gobjLocalTier.Encryption.OnUseProfileSettingsChanged(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPTION_USE_VOICE_SETTING":
                    TierSupport.gobjLocalTier.Encryption.OnUseVoiceSettingsChanged(_primaryTier.CurrentProvider, recordNumber);
                    break;
                case "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE":
                    // User data encryption mode: the handler gets the channel profile item plus
                    // the mode and label field names to keep in step for that record.
                    TierSupport.gobjLocalTier.Encryption.OnEncryptionModeChanged(
                     _primaryTier.CurrentProvider, dsdbm_items_main.DSDBM_ITEM_CHANNEL_PROFILE, recordNumber,
                     "DSDBM_NETWORK_APCO_USER_DATA_ENCRYPT_MODE", "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL");
                    break;
                case "DSDBM_NETWORK_APCO_ENCRYPT_MODE":
                    // Voice encryption mode uses the same handler with the profile's voice mode
                    // and its label field.
                    TierSupport.gobjLocalTier.Encryption.OnEncryptionModeChanged(
                        _primaryTier.CurrentProvider, dsdbm_items_main.DSDBM_ITEM_CHANNEL_PROFILE, recordNumber,
                        "DSDBM_NETWORK_APCO_ENCRYPT_MODE", "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL");
                    break;
                case "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE":
                    // Dynamic patch encryption lives on the P25 trunked network item, so that item
                    // number is passed instead of the channel profile.
                    TierSupport.gobjLocalTier.Encryption.OnEncryptionModeChanged(
                        _primaryTier.CurrentProvider, dsdbm_items_main.DSDBM_ITEM_CHN_NW_APCO_TRUNKED_P25, recordNumber,
                        "DSDBM_APCO_TRUNKED_PATCH_DYNAMIC_ENCRYPT_MODE", "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL");
                    break;
                case "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE":

                    // Supergroup patch encryption also uses the P25 trunked network item, with its
                    // own mode and label fields.
                    TierSupport.gobjLocalTier.Encryption.OnEncryptionModeChanged(
                        _primaryTier.CurrentProvider, dsdbm_items_main.DSDBM_ITEM_CHN_NW_APCO_TRUNKED_P25, recordNumber,
                        "DSDBM_APCO_TRUNKED_PATCH_SUPERGROUP_ENCRYPT_MODE", "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL");
                    break;
                default:
                    // Any UIID not listed above is handled only by the delegate tier's validator.
                    _delegateTier.Validator.FieldValidated(uiid, oldValue, recordNumber);
                    break;
            }
        }

        /// <summary>
        /// Return the item's maximum record count minus the radio's record count.
        /// </summary>
        /// <returns>
        /// number of records that can still be added.
        /// </returns>
        public int HowManyRowsCanBeAddedToGrid(string gridId)
        {
            // Grid IDs are compared with case-sensitive string matching, unlike the upper-cased
            // UIIDs in FieldValidated.
            switch (gridId)
            {
                case "TalkGroups":
                {
                    int gridItemNumber = (int)dsdbm_items_main.DSDBM_ITEM_TG;
                    // Remaining room is the item's maximum record count minus the records now
                    // held; for example 100 maximum and 40 present gives 60.
                    int dbCapacity = _primaryTier.CurrentProvider.Items[gridItemNumber].MaxRecords;
                    int radioRecordCount = _primaryTier.CurrentProvider.Items[gridItemNumber].RecordCount;

                    return dbCapacity - radioRecordCount;
                }
                case "TrkControlChannels9000":
                {                        
                    // Control channels use the same capacity-minus-count rule on the control
                    // channel item.
                    int NumOfControlChannelsItemNo = (int)dsdbm_items_main.DSDBM_ITEM_APCO_TRUNKED_CC_CHANNEL;
                    int dbCapacity = _primaryTier.CurrentProvider.Items[NumOfControlChannelsItemNo].MaxRecords;
                    int radioRecordCount = _primaryTier.CurrentProvider.Items[NumOfControlChannelsItemNo].RecordCount;
                    return dbCapacity - radioRecordCount;
                }                    
                default:
                    // Other grids are sized by the delegate tier's validator.
                    return _delegateTier.Validator.HowManyRowsCanBeAddedToGrid(gridId);
            }
        }

        /// <summary>
        /// Exposes the validator stored by Initialize and lets callers swap it; AddSideEffect uses
        /// whichever one is current.
        /// </summary>
        public Ivalidator Validator
        {
            get { return _validator; }
            set
            {
                _validator = value;
            }
        }

        public void AddSideEffect(Action action)
        {
            // Side effects are not kept here; they go to the current validator, which must be set.
            _validator.AddSideEffect(action);
        }
    }
}
