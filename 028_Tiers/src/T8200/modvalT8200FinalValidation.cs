/*
 * Runs the final validation pass over a tier's whole configuration and returns false at the first
 * check that fails. Several checks are skipped for tri-mode programming tiers. After the checks,
 * it refreshes the channel grid with field-change UI updates forced on. It may then ask the user
 * to confirm two lone worker situations, and a No answer fails validation. Only when everything
 * passes are zones sorted by ZoneId and true returned.
 */
namespace Tiers.T8200
{
    using System;
    using System.Linq;
    using Microsoft.VisualBasic;
    using modCommonHuntingParams = global::Tiers.T8200.modCommonHuntingParams;
    using Types;
    using TierSupport = global::Tiers.T8200.TierSupport;
    using Garteno.DataSchema;
    using Garteno.Utilities;
    using File = global::Garteno.DataSchema.File;


    static internal class modvalT8200FinalValidation
    {
        static public bool RunFinalValidation(Itier tier)
        {
            // For tiers that are not tri-mode, zone ordering and sequence are checked before
            // anything else.
            if (!XpaCore.CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName))
            {
                TierSupport.gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(tier.CurrentProvider.Items[(int)dsdbm_items_main.ZONES]);
            }

            // Short-circuit evaluation means ValidateEmChannel is called only for tiers that are
            // not tri-mode.
            if (!XpaCore.CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) && !TierSupport.gobjLocalTier.Networks.ValidateEmChannel(tier))
            {
                return false;
            }

            // From here the checks run in a fixed order, and the first failure returns false, so
            // the later checks are not run.
            if (!TierSupport.gobjLocalTier.ANN.ValidateDepFieldsOnFltStructure(tier))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.SelcallChannelPresets.FinalValidateCallDialSequences(tier))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.SelcallChannelPresets.FinalValidationPresetCalls(tier))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.GlobalPresets.FinalValidation(tier))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.Statuses.FinalValidateControlStatus(tier))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.ScanGroups.FinalValidateScanGroupMembers(tier))
            {
                return false;
            }

            if (!XpaCore.CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) && !TierSupport.gobjLocalTier.ZoneChannels.FinalValidateDistressFrequencies(tier))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.ChannelUtils.IsChannelFccCompliant(tier))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.SelcallChannelPresets.FinalValidateFixedFormat(tier))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.SelcallChannelPresets.ValidateGroupFormatFinal(tier))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.ProgIO.FinalValidateAudio(tier))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.ProgIO.FinalValidateVOXAndEPTT2(tier))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.Data.FinalValidateFlowControl(tier))
            {
                return false;
            }

            // The audible side tone check receives a recommendation text, and its outcome is not
            // tested, so it cannot fail validation here.
            if (!XpaCore.CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName))
            {
                TierSupport.gobjLocalTier.Networks.FinalValidateAudibleSideTones(tier, TerminalSupportSoftwareResources.Properties.Resources.ItIsRecommendedThatAudibleSideTonesIsSelectedForEachNetworkIfTheMicPttCallSetupIsSelectedSelectAudib);
            }

            if (!TierSupport.gobjLocalTier.Statuses.FinalValidate(tier))
            {
                return false;
            }

            // Update virtual items.
            var provider = tier.CurrentProvider;
            // The flag is forced to true only for the grid refresh and restored in the finally
            // block, so the provider keeps its previous setting even if the refresh throws.
            var savedUpdateValue = provider.UpdateUIOnFieldChange;
            provider.UpdateUIOnFieldChange = true;

            try
            {
                tier.Messenger.RefreshGridByUIID("DSDBM_CHANNEL_CHANNEL_NUMBER");
            }
            finally
            {
                provider.UpdateUIOnFieldChange = savedUpdateValue;
            }

            if (!TierSupport.gobjLocalTier.KeySettings.FinalValidateFunctionKeys(tier))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.Compliance.EnsureTrunkedBlocksAreFccCompliant((dsdbm_items_main)100, tier.CurrentProvider, tier.Messenger))
            {
                return false;
            }

            if (!TierSupport.gobjLocalTier.Networks.FinalValidateEmTxPower(tier))
            {
                return false;
            }

            var loneWorkItem = tier.CurrentProvider.Items[(int)dsdbm_items_main.LONEWORKER];
            // The lone worker emergency check runs only when the trunked emergency type field
            // exists.
            if (loneWorkItem.Fields.Exists(PCAppsFields.DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED))
            {
                // Validate emergency setting being active for lone worker.
                var loneWorkerTrunkedRecordNumber = TierSupport.gobjLocalTier.LoneWorker.GetTrunkedRecordNumber(tier.CurrentProvider);
                var emergencyType = loneWorkItem.Fields[PCAppsFields.DSDBM_LONEWORKER_EMERGENCY_TYPE_TRUNKED];
                // A prompt is possible only when the trunked emergency type is not TrunkedStmMt
                // and the emergency function is assigned to an MPT or DMR trunked key.
                if (emergencyType.get_ValueLong(loneWorkerTrunkedRecordNumber) != (int)EmergencyTypes.TrunkedStmMt)
                {
                    if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToMptOrDmrTrunkedKey(tier.CurrentProvider, pcapps_functionKey_t.EMERGENCY))
                    {
                        var networkCount = TierSupport.gobjLocalTier.Emergency.MptDmrEmergencyEnabledNetworks(tier.CurrentProvider).Count();
                        // Compares networks with emergency enabled against all MPT/DMR trunk
                        // networks. Two enabled out of three networks triggers the question; three
                        // out of three does not.
                        if (networkCount != tier.CurrentProvider.Items[(int)dsdbm_items_main.MPTDMR_TRUNK_NETS].RecordCount)
                        {
                            var userQuestion = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreTrunkedNetworksWillNotWorkWithLoneworkerAsTheyDoNotHaveEmergencyDoYouWishToContinue;
                            var userResponse =
                                tier.Messenger.MsgBox(
                                    userQuestion,
                                    MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question);
                            if (userResponse == MsgBoxResult.No)
                            {
                                return false;
                            }
                        }
                    }
                }
            }

            // All four values come from record 1. A power-down timer of 0, or lone worker off at
            // startup, skips the check, and the timer is multiplied by 60 before comparing.
            var autoPowerDownTimer = provider.get_Field("34.DSDBM_SPECS_AUTO_POWER_DOWN_TIMER").get_ValueLong(1);
            var isLoneWorker = provider.get_Field("DSDBM_LONEWORKER_STARTUP").get_ValueLong(1) != 0;

            if (autoPowerDownTimer != 0 && isLoneWorker)
            {
                var userActivityTime = provider.get_Field("215.DSDBM_LONEWORKER_CHECKING_TIME").get_ValueLong(1);
                var userResponseTime = provider.get_Field("215.DSDBM_LONEWORKER_RESET_TIME").get_ValueLong(1);
                // For example, a timer of 5 gives 300. A checking time of 240 plus a reset time of
                // 90 makes 330, which exceeds 300 and prompts; 200 plus 90 would not.
                if ((userActivityTime + userResponseTime) > (autoPowerDownTimer * 60))
                {
                    var userQuestion = TerminalSupportSoftwareResources.Properties.Resources.LoneWorkerUserActivityTimeAndUserResponseTimeCombinedExceedTheAutoPowerDownTimerThisCanResultInTheRad;
                    var userResponse =
                        tier.Messenger.MsgBox(
                            userQuestion,
                            MsgBoxStyle.YesNo | MsgBoxStyle.Critical | MsgBoxStyle.Question);
                    if (userResponse == MsgBoxResult.No)
                    {
                        return false;
                    }
                }
            }

            // Reached only when every check passed and any prompt was answered Yes.
            provider.Items[(int)dsdbm_items_main.ZONES].SortValuesByField("ZoneId");
            return true;
        }
    }
}
