/*
 * Runs the tier-wide validation chain that a configuration must pass before it is accepted. Most
 * steps are component checks on gobjLocalTier, and the method returns false at the first one that
 * fails, so later checks never run. Some steps are not checks but refresh, sort or force
 * operations, and the checks that come after them read their results. For that reason the order of
 * calls matters: profile key types are refreshed before the EM channel check, and the channel
 * tables are sorted before the scan group members are validated.
 */
using Microsoft.VisualBasic;
using Types;
using XpaCore;
using TierSupport;
using TerminalSupportSoftwareResources.Properties;

using Garteno.DataSchema;

namespace Tiers.Tx9100
{
    internal static class Tx9100FinalValidation
	{
        public static bool RunFinalValidation(Itier tier)
        {
            // Called unconditionally and before every check, and its result is not used, so it
            // cannot stop validation.
            gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(tier.CurrentProvider.Items[1119]);

            string resultMessage = string.Empty;
            // The non-short-circuit & reads both fields on every call. Only the pair band value 8
            // with compliance value 2 is rejected, with an exclamation box, before any component
            // check runs.
            if (tier.CurrentProvider.get_Field("Band_t9k").get_ValueLong(1) == 8 &
                tier.CurrentProvider.get_Field("DSDBM_GLOBAL_STANDARDS_COMPLIANCE").get_ValueLong(1) == 2)
            {
                resultMessage = Resources.AustralianComplianceStandardsAreNotAvailableForK5Band;
                tier.Messenger.MsgBox(resultMessage, MsgBoxStyle.Exclamation);
                return false;
            }
            // Key types are refreshed first so that ValidateEmChannel, and the P25 radio ID and IP
            // address checks further down, see current profile data.
            gobjLocalTier.ChannelProfile.RefreshAllProfileKeyTypes(tier);
            if (!gobjLocalTier.ChannelProfile.ValidateEmChannel(tier)) return false;

            // Both channel tables are sorted by ChannelIDTracker right before the scan group
            // member check, so that check and every later one see records in tracker order.
            tier.CurrentProvider.Items[5].SortValuesByField("ChannelIDTracker");
            tier.CurrentProvider.Items[1123].SortValuesByField("ChannelIDTracker");
            if (!gobjLocalTier.ScanGroups.FinalValidateScanGroupMembers(tier)) return false;
            if (!gobjLocalTier.Zones.FinalValidateHiddenChannels(tier)) return false;
            if (!gobjLocalTier.Zones.FinalValidateDistressFrequencies(tier)) return false;
            if (!gobjLocalTier.Data.FinalValidateFlowControl(tier)) return false;
            // The side-tone result is ignored, so this step can prompt the user but can never fail
            // validation.
            gobjLocalTier.ChannelProfile.FinalValidateAudibleSideTones(tier, Resources.SelectAudibleSideTonesForAllChannelProfiles);
            // Saves the caller's UI-update flag, forces it on for the grid refresh, and the
            // finally block restores it even if the refresh throws.
            var oldUIRefresh = tier.CurrentProvider.UpdateUIOnFieldChange;
            try
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = true;
                tier.Messenger.RefreshGridByUIID("DSDBM_CHANNEL_CHANNEL_NUMBER");
            }
            finally
            {
                tier.CurrentProvider.UpdateUIOnFieldChange = oldUIRefresh;
            }
            if (!gobjLocalTier.ProgIO.FinalValidateAudio(tier)) return false;
            if (!gobjLocalTier.ProgIO.FinalValidateVOXAndEPTT2(tier)) return false;

            // Passes the freed-indicator value from record 1, together with true, to the channel
            // component.
            if (!gobjLocalTier.Channels.ValidateChannelFreedIndicator(tier, tier.CurrentProvider.get_Field("DSDBM_CHANNEL_FREED_INDIC").get_ValueLong(1), true)) return false;
            if (!gobjLocalTier.ProgIO.FinalValidateActiveState(tier)) return false;
            if (!gobjLocalTier.Emergency.FinalValidatePriorityCall(tier)) return false;
            if (!gobjLocalTier.Menu.FinalValidateMenuItems(tier)) return false;
            if (!gobjLocalTier.TrunkedNetwork.FinalValidation(tier)) return false;
            if (!gobjLocalTier.ControlChannelLists.FinalValidation(tier)) return false;

            if (!gobjLocalTier.ChannelProfile.FinalValidateAllP25RadioIDsIdentical(tier)) return false;
            if (!gobjLocalTier.ChannelProfile.ValidateIPAddresses(tier)) return false;
            // The selector checks apply only to portable tiers, and the 3-way encryption check
            // runs only when the selector assignment field in record 1 equals 1.
            if (CommonGlobals.IsPortableTier(tier.CurrentTierInfo.TierName))
            {
                if (!gobjLocalTier.SixteenWaySelector.FinalValidateAllSelectorChannels(tier)) return false;
                if (tier.CurrentProvider.Items[220].Fields["DSDBM_3WAY_SELECTOR_ASSIGNMENT"].get_ValueLong(1) == 1)
                {
                    if (!gobjLocalTier.SixteenWaySelector.FinalValidate3WaySelectorEncryptionSetting(tier)) return false;
                }
            }
            if (!gobjLocalTier.KeySettings.FinalValidateFunctionKeys(tier)) return false;
            if (!gobjLocalTier.TwoToneSignalling.ValidateType99NetworksTonesets(tier)) return false;

            // Channel and group numbers must be unique across zones only while across-zone
            // dialling is set to 1.
            if (tier.CurrentProvider.Items[38].Fields["DSDBM_ACROSS_ZONE_CHANNEL_DIALLING"].get_ValueLong(1) == 1)
            {
                if (!gobjLocalTier.Channels.EnsureChannelAndGroupNumbersUniqueAcrossZones(tier)) return false;
            }
            if (!gobjLocalTier.GPS.FinalValidateSendOnPttMode(tier)) return false;
            if (!gobjLocalTier.RepeaterNetwork.FinalValidateRepeaterSetup(tier)) return false;
            if (!gobjLocalTier.Emergency.FinalValidateManualResponse(tier, gobjLocalTier.ChannelProfile)) return false;
            if (!gobjLocalTier.Emergency.FinalValidateEmergency(tier)) return false;
            if (!gobjLocalTier.GPS.FinalValidateGpsDisplayOptions(tier)) return false;
            if (!gobjLocalTier.TrunkedNetwork.ValidateTalkGroupScanGroupForDifferentTrunkingChannels(tier)) return false;
            // This call and the next are not checks; they are reached only after every earlier
            // check has passed, so they never change a configuration that failed validation.
            gobjLocalTier.Audio.ForceInternalOptionsAudioIfRequired(tier);
            // -SWM 54913, 54962
            gobjLocalTier.ChannelProfile.FinalValidateDynamicAliasSetNotEnabledOnAnalogProfiles(tier);
            // True only when every checked step passed.
            return true;
        }
	}
}
