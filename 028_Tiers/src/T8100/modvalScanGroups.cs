/*
 * Validates a proposed change to a scan group field of the current provider, returning false to
 * reject it, and applies the dependent changes to sibling fields when it is accepted.
 * ValidateScanGroup dispatches on the upper-cased field id, compares the new Value with the stored
 * values of other fields at the same record, and calls itself for fields it changes so their own
 * rules and side effects run too. ValidateGroupID rewrites function key parameters that still name
 * an old group id, after a single confirmation. DeleteScanGroupMember picks a replacement channel
 * and hands it to UpdateGroupMemberRefs, which redirects priority and preset TX references in the
 * current scan group to that channel.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using XpaCore;
using Garteno.DataSchema;
using pcapps_functionKey_t = Garteno.DataSchema.pcapps_functionKey_t;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using Types;

namespace Tiers.T8100
{
    internal static class modvalScanGroups
    {
        /// <summary>
        /// Value is the proposed new value of the field named by strUIID and has not been stored
        /// yet, so checks compare it with the sibling fields' current values at lngRecordNr. Record
        /// numbers start at 1; anything below is rejected without a message. Field ids with no case
        /// here fall through and return true.
        /// </summary>
        public static bool ValidateScanGroup(Itier objTier, string strUIID, int Value, int lngRecordNr)
        {
            bool functionReturnValue = false;
            string strMessage = string.Empty;
            string strLabel = string.Empty;
            string strFieldLabel = string.Empty;
            int lngCurrRec = 0;
            // messenger and objTier.Messenger are the same object, and both are used for prompts
            // below.
            ITransMessage messenger = objTier.Messenger;
            if (lngRecordNr < 1)
            {
                return false;
            }
            functionReturnValue = true;
            // strLabel is the label of the edited field and is passed as the first label argument
            // to some message boxes.
            strLabel = objTier.Messenger.GetFieldLabel(strUIID);
            Iprovider prov = objTier.CurrentProvider;
            int num;
            bool flag;
            // Matching is case-insensitive, which is why recursive calls can pass mixed-case names
            // such as ScanType_t9k.
            switch (strUIID.ToUpperInvariant())
            {
                case "GROUPTYPE_T9K":
                    // Only group type 1 has rules; any other group type is accepted unchanged.
                    switch (Value)
                    {
                        case 1:
                            // The single & makes all three recursive checks run even after one
                            // fails, so each can raise its own prompt. The forced values below are
                            // written only if all three pass.
                            if (!(ValidateScanGroup(objTier, "ScanType_t9k", (int)pscvcs_scanType_t.STANDARD, lngRecordNr) & ValidateScanGroup(objTier, "PriorityScan_t9k", 0, lngRecordNr) & ValidateScanGroup(objTier, "DualPriorityScan_t9k", 0, lngRecordNr)))
                            {
                                return false;
                            }
                            // Group type 1 pins the record to a standard scan, with both priority
                            // scans, stop-on-PTT and DSDBM_PROG_GROUP_ENABLED set to 0.
                            prov.Field("ScanType_t9k").ValueLong[lngRecordNr] = (int)pscvcs_scanType_t.STANDARD;
                            prov.Field("PriorityScan_t9k").ValueLong[lngRecordNr] = 0;
                            prov.Field("DualPriorityScan_t9k").ValueLong[lngRecordNr] = 0;
                            prov.Field("StopScanOnPTT_t9k").ValueLong[lngRecordNr] = 0;
                            prov.Field("DSDBM_PROG_GROUP_ENABLED").ValueLong[lngRecordNr] = 0;
                            break;
                    }
                    break;
                case "SCANTYPE_T9K":
                    switch (Value)
                    {
                        case (int)pscvcs_scanType_t.STANDARD:
                            // A value of 2 in either priority field conflicts with a standard
                            // scan. The user can accept resetting both priority fields or reject
                            // the scan type change.
                            if (prov.Field("PriorityScan_t9k").ValueLong[lngRecordNr] == 2 | prov.Field("DualPriorityScan_t9k").ValueLong[lngRecordNr] == 2)
                            {
                                // Tiers for which CommonGlobals.IsApcoProgTier is true get the
                                // wording that also names in-zone and talkgroup scans.
                                if (CommonGlobals.IsApcoProgTier(objTier.CurrentTierInfo.TierName))
                                {
                                    strMessage = Resources.TheScanTypeMustBeBackgroundInzoneOrTalkgroupToHaveSelectedInThePriorityScanFieldIfYouProceedThenPrio;
                                }
                                else
                                {
                                    strMessage = Resources.TheScanTypeMustBeBackgroundToHaveSelectedInThePriorityScanFieldIfYouProceedThenPriorityScanWillBeSet;
                                }
                                // The prompt is titled with the priority scan field's label
                                // because that is the field the user is asked to let change.
                                strFieldLabel = objTier.Messenger.GetFieldLabel("PriorityScan_t9k");
                                if (messenger.MsgBox(strMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information, strFieldLabel) == MsgBoxResult.Yes)
                                {
                                    // Each reset is followed by a recursive check so the side
                                    // effects of the reset value, such as nuisance delete flags,
                                    // are applied too. The value passed is the reset value.
                                    prov.Field("PriorityScan_t9k").ResetToDefault(lngRecordNr);
                                    ValidateScanGroup(objTier, "PriorityScan_t9k", prov.Field("PriorityScan_t9k").ValueLong[lngRecordNr], lngRecordNr);
                                    prov.Field("DualPriorityScan_t9k").ResetToDefault(lngRecordNr);
                                    ValidateScanGroup(objTier, "DualPriorityScan_t9k", prov.Field("DualPriorityScan_t9k").ValueLong[lngRecordNr], lngRecordNr);
                                }
                                else
                                {
                                    return false;
                                }
                            }
                            // Once a standard scan is accepted, current channel inclusion, TX
                            // channel select and the default TX channel are set to 0, and the
                            // display indicator is set to 1.
                            prov.Field("ScanInclCurrentChan_t9k").ValueLong[lngRecordNr] = 0;
                            prov.Field("ScanTxChannelSelect_t9k").ValueLong[lngRecordNr] = 0;
                            prov.Field("ScanDefaultTxChannel_t9k").ValueLong[lngRecordNr] = 0;
                            prov.Field("ScanGroupDisplayIndicator_t9k").ValueLong[lngRecordNr] = 1;
                            break;
                        case (int)pscvcs_scanType_t.BACKGROUND:
                        case (int)pscvcs_scanType_t.ZONEPREF:
                        case (int)pscvcs_scanType_t.TGPREF:
                            // Background-style scans switch on current channel inclusion and TX
                            // channel select and make SELECTED_CHANNEL the default TX channel.
                            prov.Field("ScanInclCurrentChan_t9k").ValueLong[lngRecordNr] = 1;
                            prov.Field("ScanTxChannelSelect_t9k").ValueLong[lngRecordNr] = 1;
                            prov.Field("ScanDefaultTxChannel_t9k").ValueLong[lngRecordNr] = (int)uicm_groupDefaultTxChannel_t.SELECTED_CHANNEL;
                            // Display indicator 4 is stored only if the field's combo lists it;
                            // otherwise it falls back to 2. Example: a combo index list of "1" and
                            // "2" has no "4", so 2 is written.
                            num = 4;
                            if (prov.Field("ScanGroupDisplayIndicator_t9k").ComboIndexArray.Contains(num.ToString()))
                            {
                                prov.Field("ScanGroupDisplayIndicator_t9k").ValueLong[lngRecordNr] = num;
                            }
                            else
                            {
                                prov.Field("ScanGroupDisplayIndicator_t9k").ValueLong[lngRecordNr] = 2;
                            }
                            // Only ZONEPREF also sets DSDBM_PROG_GROUP_ENABLED to 1; BACKGROUND
                            // and TGPREF leave it as it is.
                            if (Value == (int)pscvcs_scanType_t.ZONEPREF)
                            {
                                prov.Field("DSDBM_PROG_GROUP_ENABLED").ValueLong[lngRecordNr] = 1;
                            }
                            break;
                    }

                    break;
                case "SCANINCLCURRENTCHAN_T9K":
                    // Clearing this box conflicts with a priority value of 2 in either priority
                    // field. The single & and | evaluate every comparison, which here only reads
                    // fields.
                    if (Value == 0 & (prov.Field("PriorityScan_t9k").ValueLong[lngRecordNr] == 2 | prov.Field("DualPriorityScan_t9k").ValueLong[lngRecordNr] == 2))
                    {
                        strMessage = Resources.ThisCheckBoxMustBeSelectedToHaveSelectedInThePriorityScanFieldIfYouProceedThenPriorityScanWillBeSetT;
                        strFieldLabel = objTier.Messenger.GetFieldLabel("PriorityScan_t9k");
                        if (messenger.MsgBox(strMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information, strLabel, strFieldLabel) == MsgBoxResult.Yes)
                        {
                            // Only the field that is actually at 2 is changed. Priority 1 goes to
                            // its default value and priority 2 goes to 0, and each change is
                            // followed by a recursive check so its delete flags are updated.
                            if (prov.Field("PriorityScan_t9k").ValueLong[lngRecordNr] == 2)
                            {
                                lngCurrRec = prov.Field("PriorityScan_t9k").DefaultValueLong;
                                prov.Field("PriorityScan_t9k").ValueLong[lngRecordNr] = lngCurrRec;
                                ValidateScanGroup(objTier, "PriorityScan_t9k", lngCurrRec, lngRecordNr);
                            }
                            if (prov.Field("DualPriorityScan_t9k").ValueLong[lngRecordNr] == 2)
                            {
                                prov.Field("DualPriorityScan_t9k").ValueLong[lngRecordNr] = 0;
                                ValidateScanGroup(objTier, "DualPriorityScan_t9k", 0, lngRecordNr);
                            }
                        }
                        else
                        {
                            return false;
                        }
                    }
                    break;
                case "PRIORITYSCAN_T9K":
                    // Value 3 requires DSDBM_PROG_GROUP_ENABLED to be nonzero at this record. That
                    // field is read through Items[16] rather than through Field by name.
                    if (Value == 3 & objTier.CurrentProvider.Items[16].Fields["DSDBM_PROG_GROUP_ENABLED"].ValueLong[lngRecordNr] == 0)
                    {
                        strMessage = Resources.PriorityOneScanCannotBeSetToOperatorSelectableIfEnableUserEditingOfScanGroupIsUnchecked;
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    // Priority 1 cannot be set to 0 while the default TX channel is
                    // PRIORITY_1_CHANNEL; the check on the TX channel side stops the reverse
                    // order.
                    if (prov.Field("SCANDEFAULTTXCHANNEL_T9K").ValueLong[lngRecordNr] == (int)uicm_groupDefaultTxChannel_t.PRIORITY_1_CHANNEL & Value == 0)
                    {
                        strMessage = Resources.PriorityOneScanCannotBeSetToDisabledIfInitiateCallChannelIsSetToPriority1;
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    // Priority 1 and priority 2 cannot both hold 2; the priority 2 branch applies
                    // the same rule from its side.
                    if (prov.Field("DUALPRIORITYSCAN_T9K").ValueLong[lngRecordNr] == 2 & Value == 2)
                    {
                        strMessage = Resources.PriorityOneScanCannotBeSetToSelectedIfPriorityTwoScanIsSetToSelected;
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    // Value 2 is refused here only when the scan type is not BACKGROUND and
                    // include-current-channel is not 1. Example: STANDARD with the flag at 0 is
                    // refused, while BACKGROUND with the flag at 0 passes this check but is caught
                    // by the next one.
                    if ((prov.Field("ScanType_t9k").ValueLong[lngRecordNr] != (int)pscvcs_scanType_t.BACKGROUND & prov.Field("ScanInclCurrentChan_t9k").ValueLong[lngRecordNr] != 1 & Value == 2))
                    {
                        if (CommonGlobals.IsApcoProgTier(objTier.CurrentTierInfo.TierName))
                        {
                            strMessage = Resources.PriorityScanCanOnlyBeSetToSelectedForBackgroundInzoneOrTalkgroupScanGroupsWithTheIncludeCurrentChann;
                        }
                        else
                        {
                            strMessage = Resources.PriorityScanCanOnlyBeSetToSelectedForBackgroundScanGroupWithIncludeCurrentChannelInScanRegimeEnabled;
                        }
                        // The message is titled with both the edited field's label and the
                        // include-current-channel label, because either field can resolve the
                        // conflict.
                        strFieldLabel = objTier.Messenger.GetFieldLabel("ScanInclCurrentChan_t9k");
                        messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strLabel, strFieldLabel);
                        return false;
                    }
                    // Values 1 and 3 skip this check. For other values, 2 is rejected whenever
                    // include-current-channel is 0, and functionReturnValue stays true otherwise.
                    flag = Value == 1 | Value == 3;
                    if (!flag)
                    {
                        functionReturnValue = !(prov.Field("ScanInclCurrentChan_t9k").ValueLong[lngRecordNr] == 0 & Value == 2);
                        if (!functionReturnValue)
                        {
                            strMessage = Resources.IncludeCurrentChannelInScanRegimeMustBeSelectedToHaveSelectedInThePriorityScanField;
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                            return false;
                        }
                    }
                    // Nuisance delete is set to 0 when priority 1 is 2 and to 1 otherwise. Which
                    // field is written depends on whether the provider defines
                    // NuisanceDeletePriority1Channels.
                    if (prov.DoesFieldExist("NuisanceDeletePriority1Channels"))
                    {
                        prov.Field("NuisanceDeletePriority1Channels").ValueLong[lngRecordNr] = Value == 2 ? 0 : 1;
                    }
                    else
                    {
                        prov.Field("DeletePriorityChannels_t9k").ValueLong[lngRecordNr] = Value == 2 ? 0 : 1;
                    }
                    break;
                case "DUALPRIORITYSCAN_T9K":
                    // The priority 2 checks run in the same order as priority 1, mirrored:
                    // operator-selectable needs editing enabled, disabling is blocked while the TX
                    // channel is PRIORITY_2_CHANNEL, and both priorities cannot be 2.
                    if (Value == 3 & objTier.CurrentProvider.Items[16].Fields["DSDBM_PROG_GROUP_ENABLED"].ValueLong[lngRecordNr] == 0)
                    {
                        strMessage = Resources.PriorityTwoScanCannotBeSetToOperatorSelectableIfEnableUserEditingOfScanGroupIsUnchecked;
                        messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    if (objTier.CurrentProvider.Field("SCANDEFAULTTXCHANNEL_T9K").ValueLong[lngRecordNr] == (int)uicm_groupDefaultTxChannel_t.PRIORITY_2_CHANNEL & Value == 0)
                    {
                        strMessage = Resources.PriorityTwoScanCannotBeSetToDisabledIfInitiateCallChannelIsSetToPriority2;
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    // This reads PRIORITYSCAN_T9K by its upper-case name and compares it with the
                    // new Value, so the order in which the two priority fields are edited does not
                    // matter.
                    if (objTier.CurrentProvider.Field("PRIORITYSCAN_T9K").ValueLong[lngRecordNr] == 2 & Value == 2)
                    {
                        strMessage = Resources.PriorityTwoScanCannotBeSetToSelectedIfPriorityOneScanIsSetToSelected;
                        objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    if ((prov.Field("ScanType_t9k").ValueLong[lngRecordNr] != (int)pscvcs_scanType_t.BACKGROUND & prov.Field("ScanInclCurrentChan_t9k").ValueLong[lngRecordNr] != 1 & Value == 2))
                    {
                        if (CommonGlobals.IsApcoProgTier(objTier.CurrentTierInfo.TierName))
                        {
                            strMessage = Resources.PriorityScanCanOnlyBeSetToSelectedForBackgroundInzoneOrTalkgroupScanGroupsWithTheIncludeCurrentChann;
                        }
                        else
                        {
                            strMessage = Resources.PriorityScanCanOnlyBeSetToSelectedForBackgroundScanGroupWithIncludeCurrentChannelInScanRegimeEnabled;
                        }
                        strFieldLabel = objTier.Messenger.GetFieldLabel("ScanInclCurrentChan_t9k");
                        messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strLabel, strFieldLabel);
                        return false;
                    }
                    // Both the nuisance and the permanent delete flags for priority 2 become 0 for
                    // value 2 and 1 for any other accepted value. No alternative field name is
                    // checked here.
                    if (Value == 2)
                    {
                        objTier.CurrentProvider.Field("NuisanceDeletePriority2Channels").ValueLong[lngRecordNr] = 0;
                        objTier.CurrentProvider.Field("PERMANENTDELETEP2CHANNEL").ValueLong[lngRecordNr] = 0;
                    }
                    else
                    {
                        objTier.CurrentProvider.Field("PERMANENTDELETEP2CHANNEL").ValueLong[lngRecordNr] = 1;
                        objTier.CurrentProvider.Field("NuisanceDeletePriority2Channels").ValueLong[lngRecordNr] = 1;
                    }
                    break;
                case "SCANDEFAULTTXCHANNEL_T9K":
                    // Each default TX channel choice is checked against the fields it depends on.
                    // Values with no case here are accepted with no side effects.
                    switch (Value)
                    {
                        case (int)uicm_groupDefaultTxChannel_t.LAST_CAPTURED_CHANNEL:
                            // LAST_CAPTURED_CHANNEL is rejected while ScanTxChannelSelect_t9k is
                            // 1.
                            if (prov.Field("ScanTxChannelSelect_t9k").ValueLong[lngRecordNr] == 1)
                            {
                                strMessage = Resources.TheInitiateCallChannelCanNotBeSetToLastCapturedWhenChannelToRespondOnIsSetToDefault;
                                messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                                return false;
                            }
                            break;
                        case (int)uicm_groupDefaultTxChannel_t.LAST_FREE_CHANNEL:
                            // LAST_FREE_CHANNEL is rejected while the display indicator is 2; the
                            // display indicator branch enforces the same pairing from the other
                            // side.
                            if (prov.Field("ScanGroupDisplayIndicator_t9k").ValueLong[lngRecordNr] == 2)
                            {
                                strFieldLabel = objTier.Messenger.GetFieldLabel("ScanGroupDisplayIndicator_t9k");
                                strMessage = Resources.TheInitiateCallChannelCanNotBeSetToLastFreeWhenScanGroupDisplayIndicatorIsSetToTxChannel;
                                messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strLabel, strFieldLabel);
                                return false;
                            }
                            if (prov.Field("ScanTxChannelSelect_t9k").ValueLong[lngRecordNr] == 1)
                            {
                                strMessage = Resources.TheInitiateCallChannelCanNotBeSetToLastFreeWhenRespondOnCapturedChannelIsSetToDefault;
                                messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                                return false;
                            }
                            break;
                        case (int)uicm_groupDefaultTxChannel_t.SELECTED_CHANNEL:
                            // SELECTED_CHANNEL needs a non-standard scan type, which matches the
                            // value written automatically when the scan type becomes BACKGROUND,
                            // ZONEPREF or TGPREF.
                            if (prov.Field("ScanType_t9k").ValueLong[lngRecordNr] == (int)pscvcs_scanType_t.STANDARD)
                            {
                                if (CommonGlobals.IsApcoProgTier(objTier.CurrentTierInfo.TierName))
                                {
                                    strMessage = Resources.TheInitiateCallChannelCanOnlyBeSetToSelectedForAScanTypeOfBackgroundInzoneOrTalkgroup;
                                }
                                else
                                {
                                    strMessage = Resources.TheInitiateCallChannelCanOnlyBeSetToSelectedForAScanTypeOfBackground;
                                }
                                messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strLabel);
                                return false;
                            }

                            break;
                        case (int)uicm_groupDefaultTxChannel_t.PRIORITY_1_CHANNEL:
                            // A priority channel can be the TX channel only while its priority
                            // scan is nonzero.
                            if (objTier.CurrentProvider.Field("PriorityScan_t9k").ValueLong[lngRecordNr] == 0)
                            {
                                strMessage = Resources.InitiateCallChannelCannotBeSetToPriority1IfPriority1ScanIsDisabled;
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                                return false;
                            }
                            // Choosing priority 1 copies its channel and zone id into the preset
                            // TX fields of the same record. These are copies, so later changes to
                            // the priority channel are not carried over here.
                            objTier.CurrentProvider.Field("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong[lngRecordNr] = objTier.CurrentProvider.Field("DSDBM_PRIORITY_1CHANNEL_ZONE_ID").ValueLong[lngRecordNr];
                            objTier.CurrentProvider.Field("ScanpresetTxChannel_t9k").ValueLong[lngRecordNr] = objTier.CurrentProvider.Field("Priority1Channel_t9k").ValueLong[lngRecordNr];
                            break;
                        case (int)uicm_groupDefaultTxChannel_t.PRIORITY_2_CHANNEL:
                            if (objTier.CurrentProvider.Field("DualPriorityScan_t9k").ValueLong[lngRecordNr] == 0)
                            {
                                strMessage = Resources.InitiateCallChannelCannotBeSetToPriority2IfPriority2ScanIsDisabled;
                                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                                return false;
                            }
                            objTier.CurrentProvider.Field("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").ValueLong[lngRecordNr] = objTier.CurrentProvider.Field("DSDBM_PRIORITY_2CHANNEL_ZONE_ID").ValueLong[lngRecordNr];
                            objTier.CurrentProvider.Field("ScanpresetTxChannel_t9k").ValueLong[lngRecordNr] = objTier.CurrentProvider.Field("Priority2Channel_t9k").ValueLong[lngRecordNr];
                            break;
                    }
                    break;
                case "SCANTXCHANNELSELECT_T9K":
                    // Setting TX channel select to 1 while the default TX channel is 1 or 2 moves
                    // the default to DEFAULT_TX_CHANNEL, but only if the recursive check accepts
                    // that value. The select change itself is accepted either way.
                    if (Value == 1 && (prov.Field("ScanDefaultTxChannel_t9k").ValueLong[lngRecordNr] == 1 || prov.Field("ScanDefaultTxChannel_t9k").ValueLong[lngRecordNr] == 2))
                    {
                        if (ValidateScanGroup(objTier, "ScanDefaultTxChannel_t9k", (int)uicm_groupDefaultTxChannel_t.DEFAULT_TX_CHANNEL, lngRecordNr))
                        {
                            prov.Field("ScanDefaultTxChannel_t9k").ValueLong[lngRecordNr] = (int)uicm_groupDefaultTxChannel_t.DEFAULT_TX_CHANNEL;
                        }
                    }
                    break;
                case "SCANGROUPDISPLAYINDICATOR_T9K":
                    // Indicator 2 and LAST_FREE_CHANNEL exclude each other, whichever of the two
                    // fields is edited last.
                    if (Value == 2 & prov.Field("ScanDefaultTxChannel_t9k").ValueLong[lngRecordNr] == (int)uicm_groupDefaultTxChannel_t.LAST_FREE_CHANNEL)
                    {
                        strFieldLabel = objTier.Messenger.GetFieldLabel("ScanDefaultTxChannel_t9k");
                        strMessage = Resources.ScanGroupDisplayIndicatorCanNotBeSetToTxChannelIfTheInitiateCallChannelIsSetToLastFree;
                        messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strLabel, strFieldLabel);
                        return false;
                    }
                    // This reads the field as Scantype_t9k, a different case from the other
                    // lookups; the Field lookup resolves it to the same scan type value.
                    if (Value == 4 & prov.Field("Scantype_t9k").ValueLong[lngRecordNr] == (int)pscvcs_scanType_t.STANDARD)
                    {
                        strMessage = Resources.ScanGroupDisplayIndicatorCanNotBeSetToSelectedTxChannelIfTheScanTypeIsSetToStandard;
                        messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                        return false;
                    }
                    break;
                case "OFFHOOKSCAN_T9K":
                    // Turning off-hook scan off (0) makes scan resume on hook and clears
                    // stop-on-PTT. Turning it on clears resume-on-hook.
                    if (Value == 0)
                    {
                        prov.Field("ResumeScanWhenPutOnHook_t9k").ValueLong[lngRecordNr] = 1;
                        prov.Field("StopScanOnPTT_t9k").ValueLong[lngRecordNr] = 0;
                    }
                    else
                    {
                        prov.Field("ResumeScanWhenPutOnHook_t9k").ValueLong[lngRecordNr] = 0;
                    }
                    break;
                case "CAPTUREDCHANPRISAMPLETIME_T9K":
                    // The stored, not yet updated captured-channel time is compared with the busy
                    // time. When they were equal, the busy time follows the new Value. The notice
                    // appears only when SubaudScanPriority_t9k in record 1 is 1, but the copy
                    // happens regardless.
                    if (prov.Field("CapturedChanPriSampleTime_t9k").ValueLong[lngRecordNr] == prov.Field("BusyPrioritySampleTime_t9k").ValueLong[lngRecordNr])
                    {
                        if (prov.Field("SubaudScanPriority_t9k").ValueLong[1] == 1)
                        {
                            strMessage = Resources.ChangingThisValueWillAlsoCauseTheBusyPrioritySampleTimeToChangeWhenTheTwoValuesAreTheSame;
                            messenger.MsgBox(strMessage, MsgBoxStyle.Information);
                        }
                        prov.Field("BusyPrioritySampleTime_t9k").ValueLong[lngRecordNr] = Value;
                    }
                    break;
            }
            // Every accepted path reaches this return with true, because each rejection returns
            // false earlier.
            return functionReturnValue;
        }

        //=========================================================
        // Changes all references to a GroupID when the GroupID itself is changing
        // Returns true if the referring function keys were updated or if there are
        // no referring function keys, or false if there are and they were not updated
        //=========================================================
        public static bool ValidateGroupID(Itier objTier, string strUIID, object Value, int lngRecordNr)
        {
            bool functionReturnValue = false;
            int lngOldVal = 0;
            MsgBoxResult Response = 0;
            string strMessage = string.Empty;
            string strTitle = string.Empty;
            string strFieldLabel = string.Empty;
            functionReturnValue = false;
            Response = MsgBoxResult.No;
            strMessage = Resources.ChangingThisGroupIdWillCauseAllReferencesToItToBeUpdatedDoYouWishToProceed;
            Iprovider prov = objTier.CurrentProvider;
            // The old id comes from the stored field and the new one from Value through
            // Convert.ToInt32, so an unchanged id returns true without touching function keys.
            lngOldVal = prov.Field(strUIID).ValueLong[lngRecordNr];
            if (lngOldVal == Convert.ToInt32(Value))
            {
                return true;
            }
            // The function keys belong to the whole provider, not to one record, so every matching
            // key is rewritten regardless of lngRecordNr.
            var dbPreset = objTier.CurrentProvider.Torso().DSDBM_FUNCTION_KEYS_UI;
            foreach (var preset in dbPreset.AllActions)
            {
                // A key matches when its action is ZONE_AND_SCANLIST_CONTROL and its Parameter1
                // text equals the old id as a string. Example: old id 5 matches Parameter1 "5".
                if (preset.Action == pcapps_functionKey_t.ZONE_AND_SCANLIST_CONTROL & preset.Parameter1 == lngOldVal.ToString())
                {
                    // The user is asked once, at the first match and before any key changes. After
                    // a Yes, later matches are rewritten silently; a No returns false with no keys
                    // changed.
                    if (Response != MsgBoxResult.Yes)
                    {
                        Response = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo | MsgBoxStyle.Information);
                        if (Response != MsgBoxResult.Yes)
                            return functionReturnValue;
                    }
                    preset.Parameter1 = Value.ToString();
                }
            }
            // Also reached when no key matches, in which case no prompt is shown.
            return true;
        }

        //=========================================================
        // Updates all references to a group member channel to a new channel value
        // Used by DeleteScanGroupMember
        // Returns true if the referring model array members were updated or if there are
        // no referring model members, or false if there are and they were not updated
        //=========================================================
        public static bool UpdateGroupMemberRefs(Itier objTier, object vntValue, int lngRec)
        {
            // vntValue is the replacement channel, and lngRec is the member record whose current
            // channel becomes lngOldValue. Only the current scan group's record in item 16 is
            // examined.
            bool functionReturnValue = false;
            int lngValue = Convert.ToInt32(vntValue);
            int lngOldValue = 0;
            string strQuestion = null;
            bool blnUpdateP1Refs = false;
            bool blnUpdateP2Refs = false;
            bool blnUpdateTXRefs = false;
            IdbField objGroupChannelUI = null;
            IdbItem objdbScanGroupUI = null;
            int intCurrScanRec = 0;
            bool blnRefsExist = false;
            bool blnDoUpdate = false;
            bool blnP1InUse = false;
            bool blnP2InUse = false;
            bool blnTXInUse = false;
            var prov = objTier.CurrentProvider;
            objGroupChannelUI = prov.Items[18].Fields["GroupChannelUI"];
            objdbScanGroupUI = prov.Items[16];
            // CurrentScanGroup at record 1 chooses which scan group record the references are read
            // from and written to.
            intCurrScanRec = prov.Field("CurrentScanGroup").ValueLong[1];
            lngOldValue = objGroupChannelUI.ValueLong[lngRec];
            // A reference is counted for the prompt only if it holds the old channel and its
            // feature is active: a nonzero priority scan, or an enabled preset TX channel field
            // for this record.
            blnP1InUse = objdbScanGroupUI.Fields["Priority1ChannelUI"].ValueLong[intCurrScanRec] == lngOldValue;
            blnP2InUse = objdbScanGroupUI.Fields["Priority2ChannelUI"].ValueLong[intCurrScanRec] == lngOldValue;
            blnTXInUse = objdbScanGroupUI.Fields["ScanPresetTxChannelUI"].ValueLong[intCurrScanRec] == lngOldValue;
            blnUpdateP1Refs = objdbScanGroupUI.Fields["PriorityScan"].ValueLong[intCurrScanRec] != 0;
            blnUpdateP2Refs = objdbScanGroupUI.Fields["DualPriorityScan"].ValueLong[intCurrScanRec] != 0;
            blnUpdateTXRefs = modvalT8100FieldEnabled.GetEnabledStateByUIID(objTier, "ScanPresetTxChannel_t9k", intCurrScanRec);
            // The combined question is chosen when a priority reference and a TX reference both
            // count. TX references count only when the member list has more than one record.
            // Example: P1 matches with priority scan on, and TX matches while enabled with 3
            // members, so the combined question is asked.
            if (((blnP1InUse & blnUpdateP1Refs | blnP2InUse & blnUpdateP2Refs) & (blnTXInUse & blnUpdateTXRefs & !(objGroupChannelUI.RecordCount == 1))))
            {
                blnRefsExist = true;
                strQuestion = Resources.ThisGroupMemberChannelIsInUseBothAsAPriorityScanChannelAndAPresetTxChannelUpdatingItHereWillAlsoUpda;
            }
            else if (blnP1InUse & blnUpdateP1Refs | blnP2InUse & blnUpdateP2Refs)
            {
                blnRefsExist = true;
                strQuestion = Resources.ThisGroupMemberChannelIsInUseAsAPriorityScanChannelUpdatingItHereWillAlsoUpdateThePriorityScanChanne;
            }
            else if (blnTXInUse & blnUpdateTXRefs & !(objGroupChannelUI.RecordCount == 1))
            {
                blnRefsExist = true;
                strQuestion = Resources.ThisGroupMemberChannelIsInUseAsAPresetTxChannelUpdatingItHereWillAlsoUpdateThePresetTxChannelDoYouWi;
            }
            else
            {
                blnRefsExist = false;
            }

            // Begin the update
            if (blnRefsExist)
            {
                if (objTier.Messenger.MsgBox(strQuestion, MsgBoxStyle.YesNo | MsgBoxStyle.Information) == MsgBoxResult.Yes)
                {
                    blnDoUpdate = true;
                }
                else
                {
                    blnP1InUse = false;
                    blnP2InUse = false;
                    blnTXInUse = false;
                    blnDoUpdate = false;
                }
            }
            else
            {
                blnDoUpdate = true;
            }

            // update priority 1 scan channel ref
            if (blnP1InUse)
            {
                objdbScanGroupUI.Fields["Priority1ChannelUI"].ValueLong[intCurrScanRec] = lngValue;
            }

            // update priority 2 scan channel ref
            if (blnP2InUse)
            {
                objdbScanGroupUI.Fields["Priority2ChannelUI"].ValueLong[intCurrScanRec] = lngValue;
            }

            // update tx initiation channel ref
            if (blnTXInUse)
            {
                var scanChanUI = objdbScanGroupUI.Fields["ScanPresetTxChannelUI"];
                // The TX reference is rewritten only when the field's MappingID is one of the two
                // values tested here; any other mapping keeps the old channel.
                if (scanChanUI.MappingID == 602 || scanChanUI.MappingID == 734)
                {
                    scanChanUI.ValueLong[intCurrScanRec] = lngValue;
                }
            }
            // False comes back only when the user declines the prompt.
            return blnDoUpdate;
        }

        //=========================================================
        // Moves all references away from a scan group member
        // that is being deleted
        // Returns same as UpdateGroupMemberRefs
        //=========================================================
        public static bool DeleteScanGroupMember(Itier objTier, int lngRec)
        {
            int intIdx = 0;
            object vntValue = null;
            string strMessage = string.Empty;
            // At least two members must exist, so that the member being deleted has another
            // channel to hand its references to.
            if (objTier.CurrentProvider.Items[18].RecordCount <= 1)
            {
                strMessage = Resources.AScanGroupMustHaveAtLeast1ChannelDefined;
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation);
                return false;
            }

            // Find the first channel that's not the one being deleted
            for (intIdx = 1; intIdx <= objTier.CurrentProvider.Field("18.GroupChannelUI").RecordCount; intIdx++)
            {
                if (intIdx != lngRec)
                {
                    vntValue = objTier.CurrentProvider.Field("18.GroupChannelUI").ValueLong[intIdx];
                    break;
                }
            }

            // Only references are redirected here; the member record itself is left as it is.
            return UpdateGroupMemberRefs(objTier, vntValue, lngRec);
        }
    }
}
