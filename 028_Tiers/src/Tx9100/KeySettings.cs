/*
 * Validates and maintains function-key, scroll-key and left-selection-key assignments for the
 * Tx9100 tier, and converts function-key data between two table layouts. The validators read the
 * current provider's items. When an assignment conflicts with other settings they show a message
 * box through tier.Messenger and return false to refuse it, while several cases only warn and
 * still return true. OnDeleteZone and OnChangeScanGroupID keep group-scan key parameters in step
 * after zones or scan group IDs change, and SetKeypadLockOnRskBackardCompatibility clears one head
 * setting when related choices call for it. MapToBlue turns each source key's action IDs into four
 * FunctionKeyRawData slots through ConvertMenuActionToBlue and hands them to SetActionsToDb.
 * MapFromBlue resolves each key's proxy references back into slots, has SetFunctionKeyToPreBlue
 * rewrite them as programmable-action records through the torso or head writer, and then copies
 * the head results into torso items.
 */
using System;
using System.Linq;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using XpaCore.CommonTier;

namespace Tiers.Tx9100
{
    /// <summary>
    /// Extends the T8200 key-settings base for this tier. The two overrides change which
    /// function-key actions the base sees as unique and add tier-specific left selection key
    /// checks, and everything else is reached through public methods that take the calling tier or
    /// the providers to work on. The class keeps no per-instance state; apart from the constant and
    /// the static action list, every method reads and writes only the provider tables it is given.
    /// </summary>
    public class KeySettings : T8200.clsKeySettingsBase
    {
        /// <summary>
        /// Number of FunctionKeyRawData slots per key, one for each press kind (short, long, down,
        /// up), indexed by casting FnKeyActions to int. ConvertMenuActionToBlue and MapFromBlue
        /// size their arrays with it, so every FnKeyActions value used as an index must stay below
        /// 4 or the array access throws.
        /// </summary>
        private const int FN_ACTION_COUNT = 4;

        /// <summary>
        /// This function keys actions are never send to radio, so no special handling needed.
        /// Order of value is based on BlueKitController FunctionKeyActions enum order.
        /// </summary>
        private static readonly System.Collections.Generic.IEnumerable<Garteno.DataSchema.pcapps_functionKey_t> _actionsToDelegate =
            new[]
                    {
                        Garteno.DataSchema.pcapps_functionKey_t.pcapps_functionKey_audibleIndication_toggle,// Silent_Mode,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_scrambler_toggle,// Scrambler_Status,
                        Garteno.DataSchema.pcapps_functionKey_t.iohp_callPriority_toggle,// Priority_Call,
                        Garteno.DataSchema.pcapps_functionKey_t.pcapps_functionKey_pa_toggle,// Public_Address,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_propertyCallQueuing_toggle, // Call_Queuing,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_softPot_perform,// Global_Preset,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_txPower_toggle,// Low_Power_Transmit_Mode,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_trunkedMode_toggle,// Conventional_Mpt_Mode,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_group_toggle,// Group_Activity,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_monitor_toggle,// Monitor,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_nuisanceDelete_perform,// Nuisance_Delete,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_setToCh_perform,// Preset_Channel,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_doNotDisturb_toggle,// DoNotDisturb,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_deferral_toggle,// Defer_Calls,
                        Garteno.DataSchema.pcapps_functionKey_t.pcapps_functionKey_spotCall_toggle,// Spot_Call,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_inbandTone_perform,// Single_In_Band_Tone,
                        Garteno.DataSchema.pcapps_functionKey_t.iohp_externalAlert_toggle,// Toggle_External_Alert,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_vox_toggle,// VOX_Activation,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_accessTone_toggle,// Repeater_Access_Tone_tx,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_accessTone_toggle,// Disable_Repeater_Access_Tone_TX,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_cleardown_perform,// Clear_Down_Call,
                        Garteno.DataSchema.pcapps_functionKey_t.iohp_lineOutput_activate,// Digital_Line_Output_Activate,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_twoToneResponder_toggle,// Ignore_Two_Tone,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_interUnitCallStandard_perform,// Initiate_DTMF_Patch_Call_Request,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_interUnitCallStandard_perform,// Initiate_DTMF_Patch_Call_Release,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_repeaterAccessStandard_perform,// Repeater_Talk_Around,
                        Garteno.DataSchema.pcapps_functionKey_t.iohp_portableAudioRouting_toggle,// Routing_Tx_Audio_to_Both_Radios,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_twoRadioMandown_cleardown,// Active_Radio,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_twoRadioMandown_mute,// Mute_Inactive_Radio,
                        Garteno.DataSchema.pcapps_functionKey_t.rdclcm_channelTransfer_send,// Divert_Calls_between_Radios,
                        Garteno.DataSchema.pcapps_functionKey_t.iohp_callPriority_activate,// Emergency_Mode,
                    }
                    .Concat(XpaCore.CommonTier.VoiceAnnunciations.VoiceAnnunciationFunctionKeyActions);

        /// <summary>
        /// Returns a new zero-length array on every read, so any code that enumerates this set
        /// finds no actions at all and does nothing per action; the tier's own checks for such
        /// actions are made in ValidateFunctionKeys through _actionsToDelegate and its switch.
        /// </summary>
        protected override System.Collections.Generic.IEnumerable<Garteno.DataSchema.pcapps_functionKey_t> UniqueFunctionKeyActions
        {
            get { return new Garteno.DataSchema.pcapps_functionKey_t[0]; }
        }

        /// <summary>
        /// Validate any function keys that have specific data requirements, note, blue kit also does some
        /// validation of 'UniqueFunctionKeyActions'. By, overriding T8200 generic method we stop 'UniqueFunctionKeyActions' from validating
        /// because their IOHP pins etc need checking before repeating them to the radio.
        /// </summary>
        public bool ValidateFunctionKeys(Types.Itier tier, Types.Itier delegateTier, string uiid, Garteno.DataSchema.pcapps_functionKey_t value, int recordNumber)
        {
            // Assigned on every path that reaches the final return: by the delegate tier's
            // validator in the first two branches, or set to true and then possibly overwritten by
            // a switch case in the last branch.
            bool isValidated;
            string strStatusMessage = string.Empty;
            // Starts null and is filled by each FindMatchesLong call through ref. The encryption
            // case reuses it, so each Length check reads the matches of the call just before it,
            // never those of an earlier call.
            int[] lngMatch = null;

            // Provider and messenger both come from tier; delegateTier is consulted only through
            // its Validator.
            var objDestProvider = tier.CurrentProvider;
            var messenger = tier.Messenger;

            // Turning repeater access off is decided entirely by
            // RepeaterNetwork.ValidateDependencies, given one message for a clash with a digital
            // IO action and one for repeater operations not being permitted. None of the checks
            // below run for this action, not even the delegate tier's validator.
            if (value == Garteno.DataSchema.pcapps_functionKey_t.rdclcm_repeaterAccessOff_toggle)
            {
                return TierSupport.gobjLocalTier.RepeaterNetwork.ValidateDependencies(
                    tier,
                    TerminalSupportSoftwareResources.Properties.Resources.ActivateRepeaterCannotBeSetBothAsDigitalIoActionAndFunctionKeyAction,
                    TerminalSupportSoftwareResources.Properties.Resources.ActivateRepeaterCannotBeSetAsFunctionKeyActionUnlessPermitRepeaterOperationsIsChecked);
            }

            // ValidatingByUIID takes its value by ref as object, so value is boxed into objValue.
            // Any change the validator makes to objValue is never copied back into value, and
            // every later comparison in this method keeps using the original enum value.
            object objValue = value;

            // Unassigning a key. When tier.ProgIODefinitions is null, item 1108 is scanned for a
            // digital IO pin whose action is this key's input action, and a match refuses the
            // change before the delegate validator is asked; when ProgIODefinitions is set, the
            // scan is skipped.
            if (value == Garteno.DataSchema.pcapps_functionKey_t.rdclcm_noAction)
            {
                if (tier.ProgIODefinitions == null)
                {
                    Types.IdbItem tblPIO = objDestProvider.Items[1108];
                    // The key number comes from the function-key UI row at recordNumber and builds
                    // the lookup name, for example key 3 gives "FN3_KEY", which is used as the key
                    // into progIoInputActions for the comparison below.
                    int intKeyNumber = objDestProvider.Torso().DSDBM_FUNCTION_KEYS_UI[recordNumber].KeyNumber;
                    string keyName = string.Concat("FN", intKeyNumber, "_KEY");

                    // Records are numbered from 1, so the loop runs 1 through RecordCount; an
                    // empty item 1108 skips the loop and goes straight to the delegate validator.
                    for (int ctr = 1; ctr <= tblPIO.RecordCount; ctr++)
                    {
                        // StrComp with CompareMethod.Binary returns 0 only on an exact,
                        // case-sensitive match between the pin's Action text and the input
                        // action's strName. The first matching pin stops the scan, and the message
                        // receives three tokens in order: the key number, that pin's Pin value and
                        // its Action text.
                        if (Microsoft.VisualBasic.Strings.StrComp(tblPIO.Fields["Action"].get_ValueString(ctr), TierSupport.gobjLocalTier.ProgIO.progIoInputActions[keyName].Value.strName, CompareMethod.Binary) == 0)
                        {
                            strStatusMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotUnassignFunctionKey_Tk0_AsDigitalIoLine_Tk1_IsSetTo_Tk2_;
                            messenger.MsgBox(strStatusMessage, MsgBoxStyle.Exclamation,
                                                new[] { intKeyNumber.ToString(), tblPIO.Fields["Pin"].get_ValueString(ctr), tblPIO.Fields["Action"].get_ValueString(ctr) });
                            return false;
                        }
                    }
                }

                // Passing the pin check does not decide the result: the delegate tier's validator
                // still judges the unassigned key with the given uiid and record number.
                isValidated = delegateTier.Validator.ValidatingByUIID(uiid, ref objValue, recordNumber);
            }
            else if (_actionsToDelegate.Contains(value))
            {
                // Actions in _actionsToDelegate, which also includes the voice annunciation
                // actions concatenated onto it, are judged by the delegate tier. Contains does a
                // linear scan; the repeated entries in that list, such as the access tone and DTMF
                // patch actions, make no difference to the lookup.
                isValidated = delegateTier.Validator.ValidatingByUIID(uiid, ref objValue, recordNumber);

                // A further refusal applies only after the delegate approved: item 220 must exist,
                // the action must be twoRadioMandown_cleardown, and record 1 of
                // DSDBM_3WAY_SELECTOR_ASSIGNMENT must already hold the mandown assignment. The &&
                // chain stops at the Exists check when item 220 is missing, so its field is never
                // read in that case.
                if (isValidated &&
                    tier.CurrentProvider.Items.Exists(220) &&
                    value == Garteno.DataSchema.pcapps_functionKey_t.rdclcm_twoRadioMandown_cleardown &&
                    tier.CurrentProvider.Items[220].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(1) == (int)Garteno.DataSchema.iohp_portable3WayAssignment_t.iohp_portable3WayAssignment_mandown)
                {
                    strStatusMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignFunctionKeyToRepeaterTalkaroundAsThe3WaySelectorHasAlreadyBeenAssigned;
                    messenger.MsgBox(strStatusMessage, MsgBoxStyle.Exclamation);
                    return false;
                }
            }
            else
            {
                // Actions neither unassigned nor delegated are accepted unless a case below says
                // otherwise; an action with no case in the switch passes without any check.
                isValidated = true;

                switch (value)
                {
                    case Garteno.DataSchema.pcapps_functionKey_t.rdclm_lowPowerTransmit_toggle:
                        // Record 1 of DSDBM_ENABLE_110W_BOOSTER equal to 1 only brings up an
                        // information box; isValidated stays true, so the assignment is kept.
                        // On110WBoosterEnabled gives the same warning from the other direction.
                        if (tier.CurrentProvider.get_Field("DSDBM_ENABLE_110W_BOOSTER").get_ValueLong(1) == 1)
                        {
                            strStatusMessage = TerminalSupportSoftwareResources.Properties.Resources.AssigningLowPowerTransmitToAFunctionKeyWillBeIneffectiveWhileTheRadioIsSetFor110WMobileOperation;
                            tier.Messenger.MsgBox(strStatusMessage, MsgBoxStyle.Information);
                        }
                        break;

                    case Garteno.DataSchema.pcapps_functionKey_t.rdclcm_rkeyPress_longPress:
                        // Only a warning: DisplayPriorityCallWarningIfRequired may show a message,
                        // but it returns nothing and the assignment is accepted either way.
                        DisplayPriorityCallWarningIfRequired(tier);
                        break;

                    case Garteno.DataSchema.pcapps_functionKey_t.rdclcm_gpsLogs_send:
                        // && binds tighter than ||, so this reads as (some profile uses P25 NMEA
                        // and the P25 NMEA optional extensions are enabled) or (some profile uses
                        // DEPI). For example, no NMEA profile but one DEPI profile gives true; an
                        // NMEA profile with extensions off and no DEPI profile gives false.
                        isValidated = TierSupport.gobjLocalTier.ChannelProfile.AnyProfileSetToP25Nmea(tier.CurrentProvider) &&
                                      TierSupport.gobjLocalTier.GPS.IsP25NmeaOptionalExtensionsEnabled(tier.CurrentProvider) || 
                                      TierSupport.gobjLocalTier.ChannelProfile.AnyProfileSetToDepi(tier.CurrentProvider);
                        if (!isValidated)
                        {
                            // The refusal text depends on the tier: tri-mode programming tiers get
                            // the DEPI wording, all other tiers the plain one; in both cases false
                            // reaches the final return.
                            strStatusMessage = XpaCore.CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) ? 
                                                TerminalSupportSoftwareResources.Properties.Resources.SendGPSLogsFunctionKeyActionValidationForDepi :
                                                TerminalSupportSoftwareResources.Properties.Resources.SendGPSLogsFunctionKeyActionValidation;
                            tier.Messenger.MsgBox(strStatusMessage, MsgBoxStyle.Exclamation);
                        }
                        break;
                    case Garteno.DataSchema.pcapps_functionKey_t.rdclcm_encryption_toggle:
                        // Outside tri-mode tiers, when DSDBM_PORTABLE exists and its first
                        // record's 3-way selector is assigned to call priority, encryption cannot
                        // go on a key. This refusal returns at once, before any network or
                        // talkgroup encryption setting is looked at.
                        if (!XpaCore.CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) && objDestProvider.Torso().DSDBM_PORTABLE.Exists() &&
                            objDestProvider.Torso().DSDBM_PORTABLE[1].DSDBM_3WAY_SELECTOR_ASSIGNMENT == Garteno.DataSchema.iohp_portable3WayAssignment_t.iohp_portable3WayAssignment_callPriority)
                        {
                            //TERMSW-16089
                            strStatusMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotSelectEncryptionFunctionKeyAs3WaySelectorhasAlreadyBeenAssigned;
                            messenger.MsgBox(strStatusMessage, MsgBoxStyle.Exclamation);
                            return false;
                        }
                        // Starts true and is cleared only when one of the chains below finds that
                        // every relevant record holds 0 in its encryption mode fields; a cleared
                        // flag leads to the warning further down, never to a refusal.
                        bool noEncrption = true;
                        // Three cases, chosen by how many item 200 records have
                        // DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION at 1: all of them, some of them, or
                        // none, the last handled by the outer else branch.
                        if (objDestProvider.Items[200].FindMatchesLong("DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION", 1, ref lngMatch))
                        {
                            // Every network uses talkgroup encryption, so only talkgroups matter
                            // here: if all item 202 records have DSDBM_TALKGROUP_ENCRYPT_MODE at
                            // 0, the flag is cleared.
                            if (lngMatch.Length == objDestProvider.Items[200].RecordCount)
                            {
                                if (objDestProvider.Items[202].FindMatchesLong("DSDBM_TALKGROUP_ENCRYPT_MODE", 0 /* Disabled */, ref lngMatch))
                                {
                                    if (lngMatch.Length == objDestProvider.Items[202].RecordCount)
                                    {
                                        noEncrption = false;
                                    }
                                }
                            }
                            else
                            {
                                // Some but not all networks use talkgroup encryption, for example
                                // 2 of 3 records. The flag is cleared only when all item 200
                                // records have DSDBM_NETWORK_APCO_ENCRYPT_MODE 0 and, on top of
                                // that, all item 202 records have DSDBM_TALKGROUP_ENCRYPT_MODE 0.
                                if (objDestProvider.Items[200].FindMatchesLong("DSDBM_NETWORK_APCO_ENCRYPT_MODE", 0, ref lngMatch))
                                {

                                    if (lngMatch.Length == objDestProvider.Items[200].RecordCount)
                                    {
                                        if (objDestProvider.Items[202].FindMatchesLong("DSDBM_TALKGROUP_ENCRYPT_MODE", 0 /* Disabled */, ref lngMatch))
                                        {

                                            if (lngMatch.Length == objDestProvider.Items[202].RecordCount)
                                            {
                                                noEncrption = false;
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        else
                        {
                            // No network uses talkgroup encryption, so talkgroups are ignored and
                            // the flag is cleared when every item 200 record has
                            // DSDBM_NETWORK_APCO_ENCRYPT_MODE at 0.
                            if (objDestProvider.Items[200].FindMatchesLong("DSDBM_NETWORK_APCO_ENCRYPT_MODE", 0 /* Disabled */, ref lngMatch)
                               && lngMatch.Length == objDestProvider.Items[200].RecordCount)
                            {
                                noEncrption = false;
                            }
                        }

                        // The warning is only advisory: isValidated is still true, so the key
                        // keeps the encryption action.
                        if (!noEncrption)
                        {
                            //TERMSW-16089
                            strStatusMessage = TerminalSupportSoftwareResources.Properties.Resources.WarningEncryptionHasNotBeenEnabled;
                            messenger.MsgBox(strStatusMessage, MsgBoxStyle.Exclamation);
                        }
                        
                        break;
                    case Garteno.DataSchema.pcapps_functionKey_t.rdclcm_lone_worker:
                        XpaCore.CommonTier.LoneWorker loneWorker = TierSupport.gobjLocalTier.LoneWorker;
                        // The lone worker record number is looked up by LoneWorker for the current
                        // provider, and the result of ValidateLoneWorkerIsSelectable becomes this
                        // method's answer unchanged.
                        int lwRecordNumber = loneWorker.GetConventionalOrP25RecordNumber(tier.CurrentProvider);
                        isValidated = loneWorker.ValidateLoneWorkerIsSelectable(tier, lwRecordNumber);
                        break;
                }
            }

            return isValidated;
        }

        /// <summary>
        /// reset zone actions in the function keys and switches as required.
        /// </summary>
        public void OnDeleteZone(Types.Itier tier)
        {
            // Passed by ref to FindMatchesLong; only that call's bool result is used here, the
            // matched record numbers it holds afterwards are not read.
            int[] lngFound = null;
            var objCurrentProvider = tier.CurrentProvider;

            // Every group-scan action whose group ID no longer appears in item 1016's
            // GroupIDTracker field is cleared to noAction with Parameter1 "0", so no key keeps a
            // group that is no longer listed there. Actions of any other kind are not touched.
            foreach (Garteno.DataSchema.Torso.FunctionKeyAction action in objCurrentProvider.Torso().DSDBM_FUNCTION_KEYS_UI.AllActions)
            {
                if (action.Action == Garteno.DataSchema.pcapps_functionKey_t.rdclcm_groupScan_activate)
                {
                    // Parameter1 equal to the InZone resource text is left as it is; any other
                    // value is taken as a numeric group ID. int.Parse throws a FormatException on
                    // text that is not a number, so only numbers or the InZone text can pass
                    // through this loop.
                    if (action.Parameter1 != TerminalSupportSoftwareResources.Properties.Resources.InZone)
                    {
                        int parameter = int.Parse(action.Parameter1);
                        if (!objCurrentProvider.Items[1016].FindMatchesLong("GroupIDTracker", parameter, ref lngFound))
                        {
                            // Action and parameter are reset together, so a cleared key carries no
                            // leftover group ID.
                            action.Action = Garteno.DataSchema.pcapps_functionKey_t.rdclcm_noAction;
                            action.Parameter1 = "0";
                        }
                    }
                }
            }

            // The two menu checks below run only when item 1119 holds exactly one record after the
            // deletion; with any other count the menu settings are left alone.
            if (objCurrentProvider.Items[1119].RecordCount == 1) // Only 1 group left.
            {
                // Record 1 of the conventional quick access menu set to zoneGroupNumber is reset
                // to its field default. ValidateScrollKeys refuses this same value whenever item
                // 1119 has one record, so this keeps the stored setting in line with that rule.
                if (objCurrentProvider.get_Field("83.DSDBM_CONV_QUICK_ACCESS_MENU").get_ValueLong(1) == (int)Garteno.DataSchema.uichwm_convQuickAccessMenu_t.uichwm_convQuickAccessMenu_zoneGroupNumber)
                {
                    //43056
                    //by default its unassigned, so need to set to default value of "Talkgroup" when the zone goes to 1
                    objCurrentProvider.get_Field("83.DSDBM_CONV_QUICK_ACCESS_MENU").ResetToDefault(1);
                }
                // An unassigned left selection key menu is reset to its field default as well; any
                // value other than unassigned is kept.
                if (objCurrentProvider.get_Field("83.DSDBM_CONV_LSK_ACCESS_MENU").get_ValueLong(1) == (int)Garteno.DataSchema.uichwm_convLskAccessMenu_t.uichwm_convLskAccessMenu_unassigned)
                {
                    objCurrentProvider.get_Field("83.DSDBM_CONV_LSK_ACCESS_MENU").ResetToDefault(1);
                }
            }
        }

        /// <summary>
        /// Checks a new value for the conventional quick access (scroll key) menu. Refusals show an
        /// exclamation box and return false; any value without a case below is accepted.
        /// </summary>
        public bool ValidateScrollKeys(Types.Itier tier, string strUIID, Garteno.DataSchema.uichwm_convQuickAccessMenu_t vntValue, int lngRecordNr)
        {
            string strStatusMessage = string.Empty;

            var objDestProvider = tier.CurrentProvider;

            switch (vntValue)
            {
                case Garteno.DataSchema.uichwm_convQuickAccessMenu_t.uichwm_convQuickAccessMenu_zoneGroupNumber:
                    // Exactly one item 1119 record refuses zoneGroupNumber; zero, two or more
                    // records let it through. OnDeleteZone resets a stored value of this kind when
                    // the count falls to one.
                    if (objDestProvider.Items[1119].RecordCount == 1)
                    {//43060
                        strStatusMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignZoneScrollToTheScrollKeyAsOnlyOneZoneDefined;
                        tier.Messenger.MsgBox(strStatusMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    break;
                case Garteno.DataSchema.uichwm_convQuickAccessMenu_t.uichwm_convQuickAccessMenu_talkgroup:
                    // The talkgroup menu is refused when items 201 and 202 have the same record
                    // count, for example 3 and 3, while 3 and 5 are accepted. Only the two counts
                    // are compared, not how the records relate to each other.
                    if (objDestProvider.Items[201].RecordCount
                        == objDestProvider.Items[202].RecordCount)
                    {
                        strStatusMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignTalkgroupMenuToTheScrollKeyAsAllTalkgroupSetsHaveOnlyOneTalkgroupDefined;
                        tier.Messenger.MsgBox(strStatusMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    break;
                case Garteno.DataSchema.uichwm_convQuickAccessMenu_t.uichwm_convQuickAccessMenu_individualCall:
                    // Individual call is accepted as soon as one item 21 record has
                    // DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE at 1. If none has, or item 21 is
                    // empty, the loop ends and the refusal below runs.
                    for (int i = 1; i <= objDestProvider.Items[21].RecordCount; i++)
                    {
                        if (objDestProvider.Items[21].Fields["DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE"].get_ValueLong(i) == 1)
                        {
                            return true;
                        }
                    }
                    strStatusMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignIndividualCallToTheScrollKeyAsThisHasNotBeenEnabledOnTheP25ConventionalFormForAnyChannelP;
                    tier.Messenger.MsgBox(strStatusMessage, MsgBoxStyle.Exclamation);
                    return false;
            }

            // Reached for zone and talkgroup values that passed their checks and for any other
            // menu value.
            return true;
        }

        /// <summary>
        /// Tier-specific checks for a new left selection key value. The talkgroup and individual
        /// call rules match ValidateScrollKeys but use left selection key messages, and two cases
        /// hand the whole answer to shared components.
        /// </summary>
        protected override bool ValidateTierSpecificLeftSelectionKey(Types.Itier tier, Garteno.DataSchema.uichwm_convLskAccessMenu_t newValue)
        {
            string strStatusMessage = string.Empty;

            var destProvider = tier.CurrentProvider;

            switch (newValue)
            {
                case Garteno.DataSchema.uichwm_convLskAccessMenu_t.uichwm_convLskAccessMenu_talkgroup:
                    // Same count rule as the scroll key: equal item 201 and item 202 record counts
                    // refuse the talkgroup menu.
                    if (destProvider.Items[201].RecordCount == destProvider.Items[202].RecordCount)
                    {
                        strStatusMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignTalkgroupMenuToTheLeftSelectionKeyAsAllTalkgroupSetsHaveOnlyOneTalkgroupDefined; 
                        tier.Messenger.MsgBox(strStatusMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    break;

                case Garteno.DataSchema.uichwm_convLskAccessMenu_t.uichwm_convLskAccessMenu_individualCall:
                    // The first item 21 record with individual call transmit enabled returns true;
                    // an empty or fully disabled item 21 falls through to the refusal.
                    for (int i = 1; i <= destProvider.Items[21].RecordCount; i++)
                    {
                        if (destProvider.Items[21].Fields["DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE"].get_ValueLong(i) == 1)
                        {
                            return true;
                        }
                    }
                    strStatusMessage = TerminalSupportSoftwareResources.Properties.Resources.CannotAssignIndividualCallToTheLeftSelectionKeyAsThisHasNotBeenEnabledOnTheP25ConventionalFormForAny;
                    tier.Messenger.MsgBox(strStatusMessage, MsgBoxStyle.Exclamation);
                    return false;

                case Garteno.DataSchema.uichwm_convLskAccessMenu_t.rdclcm_lone_worker:
                    // Lone worker is judged entirely by LoneWorker, using the conventional or P25
                    // record number it finds for the current provider.
                    XpaCore.CommonTier.LoneWorker loneWorker = TierSupport.gobjLocalTier.LoneWorker;
                    int lwRecordNumber = loneWorker.GetConventionalOrP25RecordNumber(tier.CurrentProvider);
                    return loneWorker.ValidateLoneWorkerIsSelectable(tier, lwRecordNumber);

                case Garteno.DataSchema.uichwm_convLskAccessMenu_t.iohp_nonVolatileMemory7:
                    // iohp_nonVolatileMemory7 goes through the same
                    // RepeaterNetwork.ValidateDependencies check as the repeater-access-off
                    // function key, but with left selection key wording in both messages.
                    return TierSupport.gobjLocalTier.RepeaterNetwork.ValidateDependencies(tier,
                        TerminalSupportSoftwareResources.Properties.Resources.TerminalRepeaterCannotBeSetBothAsDigitalIoActionAndLSKAction,
                        TerminalSupportSoftwareResources.Properties.Resources.TerminalRepeaterCannotBeSetAsALeftSelectionKeyActionUnlessPermitRepeaterOperationsIsChecked);
            }

            // Any left selection key value without a case here is accepted.
            return true;
        }

        /// <summary>
        /// When the 110 W Booster are enabled, if there are any ineffective Function Key assignments, 
        /// warn the user with a dialog.
        /// </summary>
        public void On110WBoosterEnabled(Types.Itier tier)
        {
            // Only warns: when some function key already carries rdclm_lowPowerTransmit_toggle, an
            // information box is shown and no setting is changed.
            if (IsFunctionAssignedToKey(tier.CurrentProvider, Garteno.DataSchema.pcapps_functionKey_t.rdclm_lowPowerTransmit_toggle))
            {
                var strMsg = TerminalSupportSoftwareResources.Properties.Resources.WarningAFunctionKeyIsAssignedToLowPowerTransmitThisWillBeIneffectiveWhileTheRadioIsSetFor110WMobileOp;

                tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Information);
            }
        }

        /// <summary>
        /// When scangroup id has been changed then update the scangroup id of fn key .
        /// </summary>
        public void OnChangeScanGroupID(Types.Itier tier, string strUIID,
                                                       object value, int lngRecordNr)
        {
            var objDestProvider = tier.CurrentProvider;

            // The old ID is read from the field named by strUIID at lngRecordNr, so this must run
            // before the new value is written into that field; after the write, old and new would
            // be equal and the method would return without updating any key.
            int iOldGroupId = objDestProvider.get_Field(strUIID).get_ValueLong(lngRecordNr);
            // Convert.ToInt32 throws when value cannot be converted, for example a non-numeric
            // string; a null value converts to 0.
            int iNewGroupId = Convert.ToInt32(value);

            // An unchanged ID needs no key update, so the scan below is skipped.
            if (iOldGroupId == iNewGroupId)
            {
                return;
            }

            // Group-scan actions hold the group ID as text in Parameter1, so matching compares
            // against the old ID's ToString. For example, old 12 and new 15 turn every group-scan
            // Parameter1 of "12" into "15", while the InZone text and other IDs stay as they are.
            foreach (Garteno.DataSchema.Torso.FunctionKeyAction action in objDestProvider.Torso().DSDBM_FUNCTION_KEYS_UI.AllActions)
            {

                if (action.Action == Garteno.DataSchema.pcapps_functionKey_t.rdclcm_groupScan_activate &&
                    action.Parameter1 == iOldGroupId.ToString())
                {//TERMSW-31619
                    // The stored text is Convert.ToString(value), the value's own string form,
                    // rather than iNewGroupId.
                    action.Parameter1 = Convert.ToString(value);
                }
            }
        }

        /// <summary>
        /// Map here means that convert kit57 radio face to xp face based on blue torso
        /// bug 63499 should only be as a result of comparing charge texxx-1882 and Tx9100-1069
        /// </summary>
        public void MapToBlue(Types.Iprovider srcProvider, Types.Iprovider destProvider)
        {
            // Only head items 15 and 24 are read from the source. The destination also uses head
            // item 14 and torso item 12, which SetActionsToDb receives together with the
            // destination head items 15 and 24.
            var destHead = destProvider.HeadPartition.Items;
            Types.IdbItem feDestFnKeyFp = destHead[15];
            Types.IdbItem feDestprogActionsFp = destHead[24];
            Types.IdbItem feDestPAFn = destHead[14];
            Types.IdbItem feDestDSDBM_FN_KEY_OP_MODE = destProvider.TorsoPartition.Items[12];

            Types.IcolDbItems srcHead = srcProvider.HeadPartition.Items;
            Types.IdbItem feSrcFnKeyFp = srcHead[15];
            Types.IdbItem feSrcProgActionsFp = srcHead[24];

            // RecordDefaults of DSDBM_FN_KEY_ID is a "|"-separated list split into one key ID per
            // record: record n takes fnKey[n-1], so for a list "11|12|13" record 2 gets 12. The
            // list needs at least MaxRecords entries, each parsable as an int, or the loop throws.
            string fnkeyArray = feDestFnKeyFp.Fields["DSDBM_FN_KEY_ID"].RecordDefaults;
            string[] fnKey = XpaCore.CommonGlobals.SplitString(fnkeyArray, "|", -1, CompareMethod.Binary);

            // feDestPAFn is emptied and given one fresh record before any key is converted, so the
            // conversion always starts from a single record however many the table held before.
            feDestPAFn.EmptyItem(true);
            feDestPAFn.AddRecord();
            // A running count shared by all keys: it is passed by ref to SetActionsToDb on each
            // pass, so each key continues from where the previous one left it instead of starting
            // again at 0.
            int destPointerCount = 0;

            // The loop bound is the destination's MaxRecords, not the source's RecordCount; source
            // records are read with the same index, so the source needs a record for every
            // destination slot.
            for (int srcRecord = 1; srcRecord <= feDestFnKeyFp.MaxRecords; srcRecord++)
            {
                // The source key's op mode is read per record and passed on with that key's
                // actions.
                Garteno.DataSchema.rdclcm_uiOpMode_t uiOpMode = (Garteno.DataSchema.rdclcm_uiOpMode_t)feSrcFnKeyFp.Fields["DSDBM_FN_KEY_OP_MODE"].get_ValueLong(srcRecord);
                // ConvertMenuActionToBlue reads this source record's short, long and down action
                // IDs and returns the four slots that SetActionsToDb then receives for record
                // srcRecord.
                FunctionKeyRawData[] actions = ConvertMenuActionToBlue(feSrcFnKeyFp, feSrcProgActionsFp, srcRecord);
                SetActionsToDb(ref actions, feDestFnKeyFp, feDestPAFn, feDestprogActionsFp,
                    feDestDSDBM_FN_KEY_OP_MODE, ref destPointerCount, uiOpMode, srcRecord);

                // The key ID is written after SetActionsToDb, so it replaces anything that call
                // may have stored in DSDBM_FN_KEY_ID for this record.
                feDestFnKeyFp.Fields["DSDBM_FN_KEY_ID"].set_ValueLong(srcRecord, int.Parse(fnKey[srcRecord - 1]));

                // Records 5 and 6 always leave with DSDBM_FN_KEY_OP_MODE set to 1, whatever op
                // mode the source key had; every other record keeps what the steps above stored.
                if (srcRecord == 5 || srcRecord == 6)
                {
                    feDestFnKeyFp.Fields["DSDBM_FN_KEY_OP_MODE"].set_ValueLong(srcRecord, 1);
                }
            }
        }

        public void MapFromBlue(Types.Iprovider srcProvider, Types.Iprovider destProvider)
        {
            // One set of four slots is reused for all keys; for each key the inner loop overwrites
            // every slot it visits before SetFunctionKeyToPreBlue reads them.
            var fnActions = new FunctionKeyRawData[FN_ACTION_COUNT];

            Types.IcolDbItems srcHead = srcProvider.HeadPartition.Items;
            Types.IdbItem feSrcFnKeyFp = srcHead[15];
            Types.IdbItem feSrcProgActionsFp = srcHead[24];
            Types.IdbItem feSrcPAFn = srcHead[14];
            Types.IdbItem feSrcDSDBM_FN_KEY_OP_MODE = srcProvider.TorsoPartition.Items[12];

            Types.IcolDbItems destHead = destProvider.HeadPartition.Items;
            Types.IdbItem feDestFnKeyFp = destHead[15];
            Types.IdbItem feDestProgActionsFp = destHead[24];

            // The destination programmable-actions table is emptied first, so the records the
            // writers add for each key make up the whole table and no old record stays behind.
            feDestProgActionsFp.EmptyItem(true);

            // Unlike MapToBlue, this loop is bounded by the source's RecordCount; destination
            // records are addressed by the same number.
            for (int srcRecord = 1; srcRecord <= feSrcFnKeyFp.RecordCount; srcRecord++)
            {
                Garteno.DataSchema.rdclcm_uiOpMode_t uiOpMode = (Garteno.DataSchema.rdclcm_uiOpMode_t)feSrcFnKeyFp.Fields["DSDBM_FN_KEY_OP_MODE"].get_ValueLong(srcRecord);
                // Walks the FnKeyActions values by their integer codes from 0 up to FNACTION_LONG,
                // casting each back to the enum, and each picks its own proxy reference field
                // below.
                for (int item = 0; item <= (int)FnKeyActions.FNACTION_LONG; item++)
                {
                    FnKeyActions action = (FnKeyActions)item;
                    // A code with no case in the switch keeps proxyref 0 for the lookups below.
                    int proxyref = 0;
                    switch (action)
                    {
                        case FnKeyActions.FNACTION_SHORT:
                            // Stored proxy references are shifted by 1 before lookup, so a stored
                            // 0 becomes 1; the same shift applies to all four press kinds.
                            proxyref = feSrcFnKeyFp.Fields["DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF"].get_ValueLong(srcRecord) + 1;
                            break;
                        case FnKeyActions.FNACTION_LONG:
                            proxyref = feSrcFnKeyFp.Fields["DSDBM_FN_KEY_LONG_PRESS_PROXY_REF"].get_ValueLong(srcRecord) + 1;
                            break;
                        case FnKeyActions.FNACTION_DOWN:
                            proxyref = feSrcFnKeyFp.Fields["DSDBM_FN_KEY_DOWN_PROXY_REF"].get_ValueLong(srcRecord) + 1;
                            break;
                        case FnKeyActions.FNACTION_UP:
                            proxyref = feSrcFnKeyFp.Fields["DSDBM_FN_KEY_UP_PROXY_REF"].get_ValueLong(srcRecord) + 1;
                            break;
                    }

                    // The head lookup is tried first; only when it yields a clear action type is
                    // the same reference looked up against the torso op-mode item, so a head
                    // action always takes precedence over a torso one.
                    fnActions[(int)action] = GetHeadActionFromPointer(feSrcPAFn, feSrcProgActionsFp, proxyref, uiOpMode, action);
                    if (fnActions[(int)action].actionType == Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_clear)
                    {
                        fnActions[(int)action] = GetTorsoActionFromPointer(feSrcPAFn, feSrcDSDBM_FN_KEY_OP_MODE, proxyref, uiOpMode, action);
                    }
                }
                // Writes this key's slots into destination record srcRecord, adding
                // programmable-action records as the chosen writer needs them.
                SetFunctionKeyToPreBlue(ref fnActions, feDestFnKeyFp, feDestProgActionsFp, srcRecord);
            }
            //done copy 
            var destTorso = destProvider.TorsoPartition.Items;
            // After every key is written to the head items, torso items 15 and 24 are emptied and
            // filled by copying head items 15 and 24, so both partitions end with the same
            // function-key data; this copy has to follow the loop to include every key.
            Types.IdbItem feDestTorsoPAFn = destTorso[15];
            Types.IdbItem fpDestTorsoPApointer = destTorso[24];
            feDestTorsoPAFn.EmptyItem(true);
            fpDestTorsoPApointer.EmptyItem(true);

            feDestFnKeyFp.CopyToItem(feDestTorsoPAFn);
            feDestProgActionsFp.CopyToItem(fpDestTorsoPApointer);
        }

        private FunctionKeyRawData[] ConvertMenuActionToBlue(Types.IdbItem tblFnKey, Types.IdbItem tblProgAction, int lngRec)
        {
            // Every slot starts as nullRawAction(), so any press kind the mapping below does not
            // set is returned in that null state.
            var arrActions = new FunctionKeyRawData[FN_ACTION_COUNT];
            // set null function key
            for (int ctr = 0; ctr < FN_ACTION_COUNT; ctr++)
            {
                arrActions[ctr] = nullRawAction();
            }

            // The three IDs are record numbers into tblProgAction, with 0 meaning none.
            // lActionDown takes its record number from the FnKeyUpActionID field, while the down
            // slot's own parameters are read later from FnKeyDownActionID.
            int lActionDown = tblFnKey.Fields["FnKeyUpActionID"].get_ValueLong(lngRec);
            int lActionShort = tblFnKey.Fields["FnKeyShortPressActionID"].get_ValueLong(lngRec);
            int lActionLong = tblFnKey.Fields["FnKeyLongPressActionID"].get_ValueLong(lngRec);

            // Fields of the programmable-actions table, each read at one of the record numbers
            // above.
            Types.IdbField objProgActFieldActionType = tblProgAction.Fields["ProgrammableActionType"];
            Types.IdbField objProgActFieldParameter1 = tblProgAction.Fields["Parameter1"];
            Types.IdbField objProgActFieldParameter2 = tblProgAction.Fields["Parameter2"];

            // Stays pre_blue_NO_ACTION (-1) when the short press ID is 0, which routes the key
            // into the NO_ACTION case where down and long press actions may still be found.
            var progActionType = uicmpa_programmableActionType_t.pre_blue_NO_ACTION;

            if (lActionShort != 0)
            {
                // The stored type is cast to the private enum; a code with no case below, such as
                // pre_blue_ACTION_DIGITAL_OUTPUT_CODE, leaves every slot null.
                progActionType = (uicmpa_programmableActionType_t)objProgActFieldActionType.get_ValueLong(lActionShort);
            }

            // Each case fills the short slot and, for combined keys, the long, down or up slot.
            // Pairing rule the writers rely on: rdclcm_proxyActionType_torso goes with headAction
            // and is written by SetHeadActionToPreBlue, while rdclcm_proxyActionType_hip goes with
            // torsoAction and is written by SetTorsoActionToPreBlue.
            switch (progActionType)
            {
                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_AUDIBLE_INDICATOR_LEVEL:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_radioKeypadTones;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Audible Indicators Volume";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONTINUOUS_BACKLIGHTING:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_backlightToggle;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Backlighting Toggle";
                    break;

                // Backlighting timer on short press. When the long press record holds
                // TOGGLE_CONTINUOUS_BACKLIGHTING, the key becomes a timer/toggle pair with the
                // toggle on the long slot; any other long press action leaves the long slot null.
                case uicmpa_programmableActionType_t.pre_blue_ACTIVATE_BACKLIGHTING:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_backlight;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Backlighting Timer";
                    //cmpa_timerOneShot,  /* 7 */
                    if (lActionLong != 0)
                    {
                        //cmpa_toggleBacklight, /* 3 */
                        if (objProgActFieldActionType.get_ValueLong(lActionLong) == (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONTINUOUS_BACKLIGHTING)
                        {
                            // The short slot values repeat those set just above, so only the long
                            // slot really changes inside this block.
                            arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                            arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_backlight;
                            arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Backlighting Timer";
                            arrActions[(int)FnKeyActions.FNACTION_LONG].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                            arrActions[(int)FnKeyActions.FNACTION_LONG].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_backlightToggle;
                            arrActions[(int)FnKeyActions.FNACTION_LONG].Label = "Backlighting Toggle";
                        }
                    }
                    break;

                // Only Parameter2 is copied for call cleardown; Parameter1 stays as nullRawAction
                // left it.
                case uicmpa_programmableActionType_t.pre_blue_CLEARDOWN_CALL:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_channelCleardown;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param2 = objProgActFieldParameter2.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Call Cleardown";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_CALL_QUEUING:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_callQueing;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Call Queuing";
                    break;

                // Keypad channel preset calls keep both parameters from the short press record.
                case uicmpa_programmableActionType_t.pre_blue_CHANNEL_PRESET_CALL:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_channelPresetCallKeyPad;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param1 = objProgActFieldParameter1.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param2 = objProgActFieldParameter2.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Channel Preset Call";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_DO_NOT_DISTURB:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_doNotDisturb;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Do Not Disturb";
                    break;

                // A DTMF patch key always fills both slots, request on short and release on long,
                // and the long parameters are read at lActionLong even when that ID is 0.
                case uicmpa_programmableActionType_t.pre_blue_INITATE_DTMF_PATCH_CALL_REQUEST:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_dtmfPatchInitReq;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param1 = objProgActFieldParameter1.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param2 = objProgActFieldParameter2.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Patch Call Request/Release";

                    arrActions[(int)FnKeyActions.FNACTION_LONG].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_LONG].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_dtmfPatchInitRel;
                    arrActions[(int)FnKeyActions.FNACTION_LONG].param1 = objProgActFieldParameter1.get_ValueLong(lActionLong);
                    arrActions[(int)FnKeyActions.FNACTION_LONG].param2 = objProgActFieldParameter2.get_ValueLong(lActionLong);
                    arrActions[(int)FnKeyActions.FNACTION_LONG].Label = "Patch Call Request/Release";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_SCRAMBLER_STATUS:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_scrambler;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Scrambler Toggle";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_EXTERNAL_ALERT:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_externalAlert;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "External Alert";
                    break;

                // Global preset activation copies only Parameter1 from its record.
                case uicmpa_programmableActionType_t.pre_blue_GLOBAL_PRESET_ACTIVATION:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_globalPresetCallKeyPad;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param1 = objProgActFieldParameter1.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Address Book Call";
                    break;

                // Group activity keeps both parameters. A long press record of type
                // NUISANCE_DELETE adds nuisance delete on the long slot and relabels the short
                // slot to name both actions; other long press types are ignored.
                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_GROUP_ACTIVITY:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_groupScanToggle;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param1 = objProgActFieldParameter1.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param2 = objProgActFieldParameter2.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Group Scanning Activity";
                    if (lActionLong != 0)
                    {
                        //cmpa_cme_nuisanceDelete, /* 13 */
                        if (objProgActFieldActionType.get_ValueLong(lActionLong) == (int)uicmpa_programmableActionType_t.pre_blue_NUISANCE_DELETE)
                        {
                            arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Scanning / Nuisance Delete";
                            arrActions[(int)FnKeyActions.FNACTION_LONG].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                            arrActions[(int)FnKeyActions.FNACTION_LONG].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_scanListDelete;
                            arrActions[(int)FnKeyActions.FNACTION_LONG].Label = "Scanning / Nuisance Delete";
                        }
                    }
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONFIDENCE_TONES:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_confidenceToneToggle;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Keypress Tones Toggle";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONFIDENCE_TONE_LEVEL:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_confidenceToneLevel;

                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Keypress Tones Volume";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_LOW_POWER_TRANSMIT_MODE:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_TXPower;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Low Power Transmit";
                    break;

                // Monitor sets no label of its own; a label appears only when the long press is a
                // squelch override, which also fills the long slot.
                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_MONITOR:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_monitor;

                    if (lActionLong != 0)
                    {
                        //cmpa_cme_squelchOverride, /* 16 */
                        if (objProgActFieldActionType.get_ValueLong(lActionLong) == (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_SQUELCH_OVERRIDE)
                        {
                            arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Monitor / Squelch Override";
                            arrActions[(int)FnKeyActions.FNACTION_LONG].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                            arrActions[(int)FnKeyActions.FNACTION_LONG].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_squelchOverride;
                            arrActions[(int)FnKeyActions.FNACTION_LONG].Label = "Monitor / Squelch Override";
                        }
                    }
                    break;

                // MPT preset calls copy only Parameter1, while network free-form preset calls
                // below copy both parameters.
                case uicmpa_programmableActionType_t.pre_blue_MPT_PRESET_CALL:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_mptPresetCallKeyPad;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param1 = objProgActFieldParameter1.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Preset Call";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_NETWORK_FREE_FORM_PRESET_CALL:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_networkPresetCallKeyPad;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param1 = objProgActFieldParameter1.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param2 = objProgActFieldParameter2.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Network Preset Calls";
                    break;

                // Reached for a short ID of 0 or a stored -1. Two independent checks follow: a
                // digital output line found through lActionDown fills both down and up slots, and
                // an emergency mode on the long press fills the long slot; either, both or neither
                // may apply.
                case uicmpa_programmableActionType_t.pre_blue_NO_ACTION:
                    //cmpa_no_channelAction,       /* 38 */
                    //case cmpa_timerExpiry,       /* 18 */
                    //case cmpa_cme_lineOutput,    /* 26 */
                    //case cmpa_kpp_globalPresetCall:/* 21 */
                    // By Doing nothing these values will be invalid and therefore ignored when looking for not active actions
                    //cmpa_outOfRange,             /* 55 */
                    if (lActionDown != 0)
                    {
                        //cmpa_cme_lineOutput
                        if (objProgActFieldActionType.get_ValueLong(lActionDown) == (int)uicmpa_programmableActionType_t.pre_blue_ACTION_DIGITAL_OUTPUT_LINE)
                        {
                            arrActions[(int)FnKeyActions.FNACTION_DOWN].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                            arrActions[(int)FnKeyActions.FNACTION_DOWN].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_lineOutput;
                            arrActions[(int)FnKeyActions.FNACTION_DOWN].Label = "Action Digital Output Line";

                            arrActions[(int)FnKeyActions.FNACTION_UP].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                            arrActions[(int)FnKeyActions.FNACTION_UP].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_lineOutput;
                            arrActions[(int)FnKeyActions.FNACTION_UP].Label = "Action Digital Output Line";
                            // The up slot's parameters come from the record lActionDown points at.
                            arrActions[(int)FnKeyActions.FNACTION_UP].param1 = objProgActFieldParameter1.get_ValueLong(lActionDown);
                            arrActions[(int)FnKeyActions.FNACTION_UP].param2 = objProgActFieldParameter2.get_ValueLong(lActionDown);
                            // The down slot's parameters come from the FnKeyDownActionID record,
                            // and only when that ID is non-zero; otherwise they keep their
                            // null-state values.
                            int lActionDownRecord = tblFnKey.Fields["FnKeyDownActionID"].get_ValueLong(lngRec);
                            if (lActionDownRecord != 0)
                            {
                                arrActions[(int)FnKeyActions.FNACTION_DOWN].param1 = objProgActFieldParameter1.get_ValueLong(lActionDownRecord);
                                arrActions[(int)FnKeyActions.FNACTION_DOWN].param2 = objProgActFieldParameter2.get_ValueLong(lActionDownRecord);
                            }
                        }
                    }

                    if (lActionLong != 0)
                    {
                        //cmpa_cme_emergencyMode, /* 17 */
                        if (objProgActFieldActionType.get_ValueLong(lActionLong) == (int)uicmpa_programmableActionType_t.pre_blue_ACTIVATE_EMERGENCY_MODE)
                        {
                            // Emergency mode on long press keeps both parameters from its own
                            // record.
                            arrActions[(int)FnKeyActions.FNACTION_LONG].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                            arrActions[(int)FnKeyActions.FNACTION_LONG].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_emergencyMode;
                            arrActions[(int)FnKeyActions.FNACTION_LONG].Label = "Emergency Mode";
                            arrActions[(int)FnKeyActions.FNACTION_LONG].param1 = objProgActFieldParameter1.get_ValueLong(lActionLong);
                            arrActions[(int)FnKeyActions.FNACTION_LONG].param2 = objProgActFieldParameter2.get_ValueLong(lActionLong);
                        }
                    }
                    break;

                // A stand-alone nuisance delete maps to scanListDelete on the short slot, the same
                // torso action the group activity combination puts on the long slot.
                case uicmpa_programmableActionType_t.pre_blue_NUISANCE_DELETE:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_scanListDelete;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Nuisance Delete";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_LOCK_UI:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_lockAllKeysAndSwitches;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Lock UI";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_PRESET_CHANNEL:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_channelPresetCallFKey2;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Preset Channel";
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param1 = objProgActFieldParameter1.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param2 = objProgActFieldParameter2.get_ValueLong(lActionShort);
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_PUBLIC_ADDRESS:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_publicAddress;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Public Address";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_QUIET_MODE:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_quietMode;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Quiet Operation";
                    break;

                // Repeater access tone copies only Parameter2, as call cleardown and the single
                // in-band tone do.
                case uicmpa_programmableActionType_t.pre_blue_TX_REPEATER_ACCESS_TONE:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_txRepeaterAccessTone;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param2 = objProgActFieldParameter2.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Repeater Access Tone Tx";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_REPEATER_TALK_AROUND:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_repeaterTalkaround;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Repeater Talkaround";
                    break;

                // Reset monitor on short press; a long press of type CLEARDOWN_CALL adds channel
                // cleardown on the long slot and gives both slots the combined label.
                case uicmpa_programmableActionType_t.pre_blue_RESET_MONITOR:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_monitorCleardown;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Reset Monitor";
                    if (lActionLong != 0)
                    {
                        if (objProgActFieldActionType.get_ValueLong(lActionLong) == (int)uicmpa_programmableActionType_t.pre_blue_CLEARDOWN_CALL)
                        {
                            arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Reset Monitor/Call Cleardown";
                            arrActions[(int)FnKeyActions.FNACTION_LONG].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                            arrActions[(int)FnKeyActions.FNACTION_LONG].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_channelCleardown;
                            arrActions[(int)FnKeyActions.FNACTION_LONG].Label = "Reset Monitor/Call Cleardown";
                        }
                    }
                    break;

                case uicmpa_programmableActionType_t.pre_blue_SEND_UNSOLICITED_GPS_POSITION:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_gpsLocationRequest;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Send GPS Position";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_SINGLE_INBAND_TONE:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_singleInbandToneKeypad;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].param2 = objProgActFieldParameter2.get_ValueLong(lActionShort);
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Single In-Band Tone";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_SILENT_MODE:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_silentMode;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Silent Operation";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_SQUELCH_OVERRIDE:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_squelchOverride;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Squelch Override";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONVENTIONAL_MPT_MODE:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_trunkedMode;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Switch Mode";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_T99_DECODEING:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_twoToneResponder;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Ignore Two-Tone";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_VOX_ACTIVATION:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_vox;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "VOX Activation";
                    break;

                // Individual call, keypad lock, lone worker, message and status are head actions
                // carried with the torso action type; priority call and encryption further down
                // are hip actions.
                case uicmpa_programmableActionType_t.pre_blue_APCO_INDIVIDUAL_CALL:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_individualCall;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Individual Call";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_APCO_KEYPAD_LOCK_TOGGLE:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_lockKeypad;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Keypad Lock";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_APCO_LONEWORKER_TOGGLE:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_loneWorkerToggle;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Lone Worker";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_APCO_MESSAGE_TX:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_messageStatus;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Message";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_APCO_PRIORITY_CALL:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_priorityCall;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Priority Call";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_APCO_STATUS_UPDATE_TX:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction = Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_statusUpdate;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Status";
                    break;

                case uicmpa_programmableActionType_t.pre_blue_TOGGLE_ENCRYPTION:
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].actionType = Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction = Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_encryptionMode;
                    arrActions[(int)FnKeyActions.FNACTION_SHORT].Label = "Encryption";
                    break;
            }

            // Four slots, one per FnKeyActions index, with those no case touched still in their
            // null state.
            return arrActions;
        }

        /// <summary>
        /// set function key to pre blue format
        /// </summary>
        /// <param name="arrActions"></param>
        /// <param name="tblDestFK"></param>
        /// <param name="tblDestProgActions"></param>
        private void SetFunctionKeyToPreBlue(ref FunctionKeyRawData[] arrActions, Types.IdbItem tblDestFK,
            Types.IdbItem tblDestProgActions, int lngRec)
        {
            // Slots are checked in the order short, long, down, up, and the first whose action
            // type is hip or torso decides which writer handles the whole key; that writer reads
            // every slot it needs itself, and this method returns right after it.
            var actionsToMap = new[] { FnKeyActions.FNACTION_SHORT, FnKeyActions.FNACTION_LONG, FnKeyActions.FNACTION_DOWN, FnKeyActions.FNACTION_UP };
            foreach (FnKeyActions item in actionsToMap)
            {
                // Action types other than clear, hip and torso match no case, and the loop simply
                // moves to the next slot.
                switch (arrActions[(int)item].actionType)
                {
                    case Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_clear:
                        {
                            // A clear slot does not end the loop. Only a clear down slot zeroes
                            // all four action IDs, so a key whose slots are all clear ends up with
                            // every ID at 0, while a clear short or long slot changes no field.
                            if (item == FnKeyActions.FNACTION_DOWN)
                            {
                                tblDestFK.Fields["FnKeyDownActionID"].set_ValueLong(lngRec, 0);
                                tblDestFK.Fields["FnKeyUpActionID"].set_ValueLong(lngRec, 0);
                                tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, 0);
                                tblDestFK.Fields["FnKeyLongPressActionID"].set_ValueLong(lngRec, 0);
                            }
                        }
                        break;
                    case Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_hip:
                        {
                            // Hip actions go to SetTorsoActionToPreBlue, which switches on the
                            // short slot's torsoAction even when a later slot triggered the call.
                            SetTorsoActionToPreBlue(ref arrActions, tblDestFK, tblDestProgActions, lngRec);
                            return;
                        }
                    case Garteno.DataSchema.rdclcm_proxyActionType_t.rdclcm_proxyActionType_torso:
                        // Torso actions go to SetHeadActionToPreBlue, which likewise switches on
                        // the short slot's headAction.
                        SetHeadActionToPreBlue(ref arrActions, tblDestFK, tblDestProgActions, lngRec);
                        return;
                }
            }
        }

        /// <summary>
        /// set torso function key to pre blue format
        /// </summary>
        /// <param name="arrActions"></param>
        /// <param name="tblDestFK"></param>
        /// <param name="tblDestProgActions"></param>
        /// <param name="lngRec"></param>
        private void SetTorsoActionToPreBlue(ref FunctionKeyRawData[] arrActions, Types.IdbItem tblDestFK, Types.IdbItem
             tblDestProgActions, int lngRec)
        {
            // Holds the record number returned by the latest AddRecord call; each case writes the
            // type and parameters into that record and stores the same number in the key's ID
            // field.
            int intPointer = 0;

            // All four IDs are zeroed before the switch, so any press kind the chosen case does
            // not write ends with ID 0, and a short action with no case leaves the key fully
            // cleared without adding records.
            tblDestFK.Fields["FnKeyDownActionID"].set_ValueLong(lngRec, 0);
            tblDestFK.Fields["FnKeyUpActionID"].set_ValueLong(lngRec, 0);
            tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, 0);
            tblDestFK.Fields["FnKeyLongPressActionID"].set_ValueLong(lngRec, 0);

            switch (arrActions[(int)FnKeyActions.FNACTION_SHORT].torsoAction)
            {
                // No short action: the key may still carry a digital output line on down and up,
                // an emergency mode on long, or both, as ConvertMenuActionToBlue builds them in
                // its NO_ACTION case.
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_no_action:
                    {
                        // act_no holds the long slot's torsoAction and act_yes the down slot's;
                        // the two are checked separately below.
                        Garteno.DataSchema.uicmpa_radioProgrammableActionType_t act_no = arrActions[(int)FnKeyActions.FNACTION_LONG].torsoAction;
                        Garteno.DataSchema.uicmpa_radioProgrammableActionType_t act_yes = arrActions[(int)FnKeyActions.FNACTION_DOWN].torsoAction;

                        // if value is in [up_down] position then it is possibly  cmpa_cme_lineOutput.
                        if (act_yes == Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_lineOutput)
                        {
                            //prepare for CME line output actions
                            intPointer = tblDestProgActions.AddRecord();
                            // Down and up each get their own ACTION_DIGITAL_OUTPUT_LINE record
                            // with the parameters of their own slot, the down record being added
                            // first.
                            tblDestFK.Fields["FnKeyDownActionID"].set_ValueLong(lngRec, intPointer);
                            tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                                (int)uicmpa_programmableActionType_t.pre_blue_ACTION_DIGITAL_OUTPUT_LINE);
                            tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_DOWN].param1);
                            tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_DOWN].param2);

                            intPointer = tblDestProgActions.AddRecord();
                            tblDestFK.Fields["FnKeyUpActionID"].set_ValueLong(lngRec, intPointer);
                            tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                                (int)uicmpa_programmableActionType_t.pre_blue_ACTION_DIGITAL_OUTPUT_LINE);
                            tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_UP].param1);
                            tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_UP].param2);
                        }

                        // if value is in [no_value] position then it is possibly cmpa_cme_emergencyMode
                        if (act_no == Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_emergencyMode)
                        {
                            //prepare for cmpa_cme_emergencyMode actions
                            intPointer = tblDestProgActions.AddRecord();
                            // Emergency mode on long press gets one more record, added after any
                            // line output records for this key.
                            tblDestFK.Fields["FnKeyLongPressActionID"].set_ValueLong(lngRec, intPointer);
                            tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                                (int)uicmpa_programmableActionType_t.pre_blue_ACTIVATE_EMERGENCY_MODE);
                            tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_LONG].param1);
                            tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_LONG].param2);
                        }
                    }
                    break;

                #region preserve pre-blue to post-blue sequence of actions

                // Each case in this region adds one record for the short press with the matching
                // pre-blue type and the short slot's two parameters; a few also add a long press
                // record.
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_channelPresetCallFKey2:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_PRESET_CHANNEL);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_publicAddress:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_PUBLIC_ADDRESS);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_repeaterTalkaround:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_REPEATER_TALK_AROUND);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_groupScanToggle:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_GROUP_ACTIVITY);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);

                        //if this is a scan/nuisance key
                        if (arrActions[(int)FnKeyActions.FNACTION_LONG].torsoAction ==
                            Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_scanListDelete)
                        {
                            intPointer = tblDestProgActions.AddRecord();
                            tblDestFK.Fields["FnKeyLongPressActionID"].set_ValueLong(lngRec, intPointer);
                            tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                                (int)uicmpa_programmableActionType_t.pre_blue_NUISANCE_DELETE);
                            tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_LONG].param1);
                            tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_LONG].param2);
                        }
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_scanListDelete:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_NUISANCE_DELETE);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_monitor:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_MONITOR);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);

                        //if this is a monitor/squelchOverride key
                        if (arrActions[(int)FnKeyActions.FNACTION_LONG].torsoAction ==
                            Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_squelchOverride)
                        {
                            intPointer = tblDestProgActions.AddRecord();
                            tblDestFK.Fields["FnKeyLongPressActionID"].set_ValueLong(lngRec, intPointer);
                            tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                                (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_SQUELCH_OVERRIDE);
                            tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_LONG].param1);
                            tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_LONG].param2);
                        }
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_channelPresetCallKeyPad:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_CHANNEL_PRESET_CALL);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_priorityCall:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_APCO_PRIORITY_CALL);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                // Emergency mode on short press writes ACTIVATE_EMERGENCY_MODE to the short ID;
                // the no_action case above handles it on long press instead.
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_emergencyMode:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_ACTIVATE_EMERGENCY_MODE);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_scrambler:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_SCRAMBLER_STATUS);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_doNotDisturb:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_DO_NOT_DISTURB);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_globalPresetCallKeyPad:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_GLOBAL_PRESET_ACTIVATION);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_networkPresetCallKeyPad:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_NETWORK_FREE_FORM_PRESET_CALL);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_mptPresetCallKeyPad:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_MPT_PRESET_CALL);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_TXPower:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_LOW_POWER_TRANSMIT_MODE);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_squelchOverride:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_SQUELCH_OVERRIDE);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_monitorCleardown:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_RESET_MONITOR);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);

                        //if this is a reset monitor/call cleardown key
                        if (arrActions[(int)FnKeyActions.FNACTION_LONG].torsoAction ==
                            Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_channelCleardown)
                        {
                            intPointer = tblDestProgActions.AddRecord();
                            tblDestFK.Fields["FnKeyLongPressActionID"].set_ValueLong(lngRec, intPointer);
                            tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                                (int)uicmpa_programmableActionType_t.pre_blue_CLEARDOWN_CALL);
                            tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_LONG].param1);
                            tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_LONG].param2);
                        }
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_externalAlert:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_EXTERNAL_ALERT);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_txRepeaterAccessTone:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TX_REPEATER_ACCESS_TONE);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_channelCleardown:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_CLEARDOWN_CALL);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_twoToneResponder:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_T99_DECODEING);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                // A DTMF patch request always adds two records, request on short and release on
                // long, whether or not the long slot actually holds a release action.
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_dtmfPatchInitReq:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_INITATE_DTMF_PATCH_CALL_REQUEST);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);

                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyLongPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_INITATE_DTMF_PATCH_CALL_RELEASE);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_LONG].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_LONG].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_singleInbandToneKeypad:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_SINGLE_INBAND_TONE);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_vox:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_VOX_ACTIVATION);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_callQueing:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_CALL_QUEUING);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_trunkedMode:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONVENTIONAL_MPT_MODE);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                // ConvertMenuActionToBlue produces none of the gpsDataDisplay, zoneDecrement and
                // zoneIncrement torso actions, so these cases apply only to keys whose slots
                // arrived with them through MapFromBlue.
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_gpsDataDisplay:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_GPS_DATA_DISPLAY);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_zoneDecrement:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_APCO_ZONES_DECREMENT);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_zoneIncrement:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_APCO_ZONES_INCREMENT);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }
                case Garteno.DataSchema.uicmpa_radioProgrammableActionType_t.uicmpa_radioProgrammableActionType_encryptionMode:
                    {
                        intPointer = tblDestProgActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestProgActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_ENCRYPTION);
                        tblDestProgActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestProgActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                        break;
                    }

                #endregion preserve pre-blue to post-blue sequence of actions
            }
        }

        /// <summary>
        /// set head function key to pre blue format
        /// </summary>
        /// <param name="arrActions"></param>
        /// <param name="tblDestFK"></param>
        /// <param name="tblDestprogActions"></param>
        private void SetHeadActionToPreBlue(ref FunctionKeyRawData[] arrActions, Types.IdbItem tblDestFK, 
            Types.IdbItem  tblDestprogActions, int lngRec)
        {
            // Same record pattern as SetTorsoActionToPreBlue, but the switch is on the short
            // slot's headAction.
            int intPointer = 0;

            // IDs are zeroed first, so a headAction with no case leaves the key with every ID at 0
            // and adds nothing.
            tblDestFK.Fields["FnKeyDownActionID"].set_ValueLong(lngRec, 0);
            tblDestFK.Fields["FnKeyUpActionID"].set_ValueLong(lngRec, 0);
            tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, 0);
            tblDestFK.Fields["FnKeyLongPressActionID"].set_ValueLong(lngRec, 0);

            switch (arrActions[(int)FnKeyActions.FNACTION_SHORT].headAction)
            {
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_silentMode:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_SILENT_MODE);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                    }
                    break;
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_quietMode:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_QUIET_MODE);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                    }
                    break;
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_radioKeypadTones:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_AUDIBLE_INDICATOR_LEVEL);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                    }
                    break;
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_backlightToggle:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONTINUOUS_BACKLIGHTING);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                    }
                    break;
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_confidenceToneToggle:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONFIDENCE_TONES);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                    }
                    break;
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_confidenceToneLevel:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONFIDENCE_TONE_LEVEL);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                    }
                    break;
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_backlight:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_ACTIVATE_BACKLIGHTING);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);

                        //cmpa_toggleBacklight, /* 3 */
                        if (arrActions[(int)FnKeyActions.FNACTION_LONG].headAction ==
                            Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_backlightToggle)
                        {
                            intPointer = tblDestprogActions.AddRecord();
                            tblDestFK.Fields["FnKeyLongPressActionID"].set_ValueLong(lngRec, intPointer);
                            tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                                (int)uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONTINUOUS_BACKLIGHTING);
                            tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_LONG].param1);
                            tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_LONG].param2);
                        }
                    }
                    break;
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_lockAllKeysAndSwitches:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_LOCK_UI);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                    }
                    break;
                // callQueue writes APCO_CALL_QUEUE, a head action that ConvertMenuActionToBlue
                // never produces.
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_callQueue:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_APCO_CALL_QUEUE);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                    }
                    break;
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_individualCall:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_APCO_INDIVIDUAL_CALL);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                    }
                    break;
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_lockKeypad:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_APCO_KEYPAD_LOCK_TOGGLE);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                    }
                    break;
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_loneWorkerToggle:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_APCO_LONEWORKER_TOGGLE);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                    }
                    break;
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_messageStatus:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_APCO_MESSAGE_TX);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                    }
                    break;
                case Garteno.DataSchema.uicmpa_uiProgrammableActionType_t.uicmpa_uiProgrammableActionType_statusUpdate:
                    {
                        intPointer = tblDestprogActions.AddRecord();
                        tblDestFK.Fields["FnKeyShortPressActionID"].set_ValueLong(lngRec, intPointer);
                        tblDestprogActions.Fields["ProgrammableActionType"].set_ValueLong(intPointer,
                            (int)uicmpa_programmableActionType_t.pre_blue_APCO_STATUS_UPDATE_TX);
                        tblDestprogActions.Fields["Parameter1"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param1);
                        tblDestprogActions.Fields["Parameter2"].set_ValueLong(intPointer, arrActions[(int)FnKeyActions.FNACTION_SHORT].param2);
                    }
                    break;
            }
        }

        /// <summary>
        /// Final check over every function-key action. The first failing key returns false, which
        /// skips both the remaining keys and the custom label check.
        /// </summary>
        public bool FinalValidateFunctionKeys(Types.Itier tier)
        {
            var torso = tier.CurrentProvider.Torso().DSDBM_FUNCTION_KEYS_UI;
            var objCurrentProvider = tier.CurrentProvider;
            foreach (Garteno.DataSchema.Torso.FunctionKeyAction action in torso.AllActions)
            {
                switch (action.Action)
                {
                    case Garteno.DataSchema.pcapps_functionKey_t.pcapps_functionKey_presetChannel_perform:
                        bool allInvisible = true;
                        // Preset channel needs at least one item 5 record with HiddenChannel at 0.
                        // allInvisible starts true, so an empty item 5 also refuses the key, and
                        // the scan stops at the first visible record.
                        Types.IdbItem feProgZones = objCurrentProvider.Items[5];
                        for (int i = 1; i <= feProgZones.RecordCount; i++)
                        {
                            if (feProgZones.Fields["HiddenChannel"].get_ValueLong(i) == 0)
                            {
                                allInvisible = false;
                                break;
                            }
                        }

                        if (allInvisible)
                        {
                            //TERMSW-16089
                            string strMessage = TerminalSupportSoftwareResources.Properties.Resources.PresetChannelCannotBeAssignedToAFunctionKeyIfThereAreNoVisibleChannelsPleaseReconfigureTheFunctionKe;
                            tier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                            return false;
                        }
                        break;

                    case Garteno.DataSchema.pcapps_functionKey_t.rdclcm_lone_worker:
                        var loneWorker = TierSupport.gobjLocalTier.LoneWorker;
                        // The lone worker record number depends on whether the action's row is MPT
                        // or DMR trunked. The UIID passed on is the DSDBM_PRIMARY_ACTION enum
                        // string for rdclcm_lone_worker, the same for every lone worker key.
                        int lwRecordNumber = GetLoneWorkerRecordNumber(tier, action.Row.IsMptOrDmrTrunked);
                        string strUIID = torso.DSDBM_PRIMARY_ACTION.GetEnumString((int)Garteno.DataSchema.pcapps_functionKey_t.rdclcm_lone_worker);
                        // A refusal from FinalValidateLoneWorkerFunctionKey ends this method at
                        // once with false; no message is shown here.
                        if (!(loneWorker.FinalValidateLoneWorkerFunctionKey(tier, lwRecordNumber, strUIID)))
                        {
                            return false;
                        }
                        break;
                }
            }

            // Reached only when no key failed; FinalValidateCustomFunctionKeyLabels runs and this
            // method then returns true regardless of that call's outcome.
            FinalValidateCustomFunctionKeyLabels(tier);
            return true;
        }

        /// <summary>
        /// 83.DSDBM_CONV_LSK_ACCESS_MENU	
        /// 38.DSDBM_KEYPAD_LOCK_RSK	
        /// </summary>
        public void SetKeypadLockOnRskBackardCompatibility(Types.Iprovider objDestProvider)
        {
            // Set when any of three settings calls for DSDBM_KEYPAD_LOCK_RSK to be cleared; when
            // none does, the method writes nothing.
            bool set18050 = false;  //TERMSW-18050   //Set FN key to keypad lock option
            Types.IdbPartition headPartition = objDestProvider.HeadPartition;
            // Item 220 is optional: when it is missing, only the item 83 check below can set the
            // flag. Record 1 of its 3-way selector assigned to call queuing or mandown sets it.
            if (objDestProvider.Items.Exists(220))
            {
                Types.IdbField torsoThreewayFF = objDestProvider.Items[220].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"];
                if (torsoThreewayFF.get_ValueLong(1) == (int)Garteno.DataSchema.iohp_portable3WayAssignment_t.iohp_portable3WayAssignment_callQueuing ||
                    torsoThreewayFF.get_ValueLong(1) == (int)Garteno.DataSchema.iohp_portable3WayAssignment_t.iohp_portable3WayAssignment_mandown)
                {
                    set18050 = true;
                }
            }
            // Item 220 is read through objDestProvider.Items, but items 83 and 38 through the head
            // partition, so these two always come from head data.
            Types.IdbField headLskAccessFF = headPartition.Items[83].Fields["DSDBM_CONV_LSK_ACCESS_MENU"];
            if (headLskAccessFF.get_ValueLong(1) == (int)Garteno.DataSchema.uichwm_convLskAccessMenu_t.uichwm_convLskAccessMenu_loneWorker)
                set18050 = true;
            if (set18050)
            {
                // Only record 1 is written, and only ever to 0; this method never sets the field
                // back to any other value.
                headPartition.Items[38].Fields["DSDBM_KEYPAD_LOCK_RSK"].set_ValueLong(1, 0); //Lock on RSK became PIO "Lock Console Controls" so need zero 19021

            }

        }
        /// <summary>
        /// inform user of any issues with call priority
        /// </summary>
        private void DisplayPriorityCallWarningIfRequired(Types.Itier tier)
        {
            //do not have to worry about other 7 fk being one of the same as long as they are not assigned 
            if (tier.CurrentProvider.Items[200].Fields["DSDBM_APCO_EMERG_IMPOLITE"].FindLong(0) != -1)
            {
                // A FindLong(0) result other than -1 is taken to mean that at least one item 200
                // record has DSDBM_APCO_EMERG_IMPOLITE at 0, which triggers this warning; nothing
                // is refused or changed.
                tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreNetworksDoNotHavePriorityCallEnabled,
                    MsgBoxStyle.Exclamation);
            }
        }

        /// <summary>
        /// Numeric codes of the pre-blue programmable action types, stored as ints in the
        /// ProgrammableActionType field and read back by ConvertMenuActionToBlue. The values must
        /// stay exactly as listed, because they are written to and compared with stored data.
        /// </summary>
        private enum uicmpa_programmableActionType_t
        {
            /// <summary>
            /// -1 is never written by the writers here; it serves only as the local default when a
            /// key has no short press ID.
            /// </summary>
            pre_blue_NO_ACTION = -1,
            pre_blue_TOGGLE_SILENT_MODE = 0,
            pre_blue_TOGGLE_QUIET_MODE = 1,
            pre_blue_TOGGLE_AUDIBLE_INDICATOR_LEVEL = 2,
            pre_blue_TOGGLE_CONTINUOUS_BACKLIGHTING = 3,
            pre_blue_TOGGLE_SCRAMBLER_STATUS = 4,
            pre_blue_TOGGLE_CONFIDENCE_TONES = 5,
            pre_blue_TOGGLE_CONFIDENCE_TONE_LEVEL = 6,
            pre_blue_TOGGLE_LOW_POWER_TRANSMIT_MODE = 7,
            pre_blue_TOGGLE_MONITOR = 8,
            pre_blue_PRESET_CHANNEL = 9,
            pre_blue_TOGGLE_PUBLIC_ADDRESS = 10,
            pre_blue_TOGGLE_REPEATER_TALK_AROUND = 11,
            pre_blue_TOGGLE_GROUP_ACTIVITY = 12,
            pre_blue_NUISANCE_DELETE = 13,
            pre_blue_NETWORK_FREE_FORM_PRESET_CALL = 14,
            pre_blue_CHANNEL_PRESET_CALL = 15,
            pre_blue_TOGGLE_SQUELCH_OVERRIDE = 16,
            pre_blue_ACTIVATE_EMERGENCY_MODE = 17,
            pre_blue_ACTIVATE_BACKLIGHTING = 18,
            pre_blue_RESET_MONITOR = 19,
            pre_blue_ACTION_DIGITAL_OUTPUT_LINE = 20,
            pre_blue_TOGGLE_EXTERNAL_ALERT = 21,
            pre_blue_LOCK_UI = 22,
            pre_blue_TX_REPEATER_ACCESS_TONE = 23,
            pre_blue_CLEARDOWN_CALL = 24,
            pre_blue_ACTION_DIGITAL_OUTPUT_CODE = 25,
            pre_blue_TOGGLE_T99_DECODEING = 26,
            pre_blue_INITATE_DTMF_PATCH_CALL_REQUEST = 27,
            pre_blue_INITATE_DTMF_PATCH_CALL_RELEASE = 28,
            pre_blue_SINGLE_INBAND_TONE = 29,
            pre_blue_TOGGLE_VOX_ACTIVATION = 30,
            pre_blue_GLOBAL_PRESET_ACTIVATION = 31,
            pre_blue_TOGGLE_CONVENTIONAL_MPT_MODE = 32,
            pre_blue_TOGGLE_CALL_QUEUING = 33,
            pre_blue_TOGGLE_DO_NOT_DISTURB = 34,
            pre_blue_TOGGLE_DEFERRED_CALLING = 35,
            pre_blue_MUTE_INACTIVE_RADIO = 36,
            pre_blue_TOGGLE_ACTIVE_RADIO = 37,
            pre_blue_TOGGLE_DIVERT_CALLS_BETWEEN_RADIOS = 38,
            pre_blue_TOGGLE_ROUTING_TX_AUDIO_TO_BOTH_RADIOS = 39,
            pre_blue_MPT_PRESET_CALL = 40,
            pre_blue_SEND_UNSOLICITED_GPS_POSITION = 41,
            pre_blue_TOGGLE_GPS_DATA_DISPLAY = 42,
            pre_blue_APCO_ZONES_DECREMENT = 43,
            pre_blue_APCO_ZONES_INCREMENT = 44,
            pre_blue_APCO_CALL_QUEUE = 45,
            pre_blue_APCO_INDIVIDUAL_CALL = 46,
            pre_blue_APCO_KEYPAD_LOCK_TOGGLE = 47,
            pre_blue_APCO_LONEWORKER_TOGGLE = 48,
            pre_blue_APCO_MANDOWN_TOGGLE = 49,
            pre_blue_APCO_MESSAGE_TX = 50,
            pre_blue_APCO_PRIORITY_CALL = 51,
            pre_blue_SECURITY_LOCK_ACTIVATE = 52,
            pre_blue_APCO_STATUS_UPDATE_TX = 53,
            pre_blue_APCO_WHISPER_TOGGLE = 54,
            pre_blue_TOGGLE_ENCRYPTION = 55,
            /// <summary>
            /// One past the last code, 55; it counts the types and is not itself an action.
            /// </summary>
            pre_blue_NUMBER_OF_PROG_ACTION_TYPES = 56,
        }
    }
}
