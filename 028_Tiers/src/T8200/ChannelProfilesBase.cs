using System;
using Types;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using XpaCore;
using XpaCore.CommonTier;


namespace Tiers.T8200
{
    public class ChannelProfilesBase : ChannelProfile
    {
        public void PopulateEmptyChannelProfileLabels(Iprovider provider)
        {
            // Item 21 holds one record per channel profile; records are numbered from 1 up to
            // RecordCount inclusive.
            IdbItem networkItem = provider.Items[21];

            for (int profileIndex = 1; profileIndex <= networkItem.RecordCount; profileIndex++)
            {
                // Only profiles whose label is empty get a label; existing labels are never
                // overwritten.
                if (networkItem.Fields["DSDBM_NETWORK_NAME_FOR_SERVICE_KIT"].get_ValueString(profileIndex).Length == 0)
                {
                    // The label is built from the profile's NetworkIdTracker value, not from its
                    // record position.
                    this.AssignNewProfileLabel(provider, profileIndex,
                        (int)networkItem.Fields["NetworkIdTracker"].get_ValueLong(profileIndex));
                }
            }
        }

        protected void AssignNewProfileLabel(Iprovider provider, int profileRecordNumber, int profileId)
        {
            IdbField networkNameField =
                provider.get_Field("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT");

            // Name the new profile.
            networkNameField.set_ValueString(profileRecordNumber, String.Format(TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_, profileId));

            // Search for a unique profile name.
            int numberDuplicates = 1;
            // The label is counted across every record of the field, so a count above 1 means
            // another profile already uses it; each pass appends the next suffix, giving "-2",
            // "-3" and so on until the label is unique.
            while (networkNameField.CountMatchesString(networkNameField.get_ValueString(profileRecordNumber)) > 1)
            {
                // Numbering starts at 2 because the unsuffixed label counts as the first copy.
                ++numberDuplicates;
                networkNameField.set_ValueString(profileRecordNumber,
                    String.Format(TerminalSupportSoftwareResources.Properties.Resources.Profile_Tk0_, profileId) + @"-" + numberDuplicates);
            }
        }

        /// <summary>
        /// To handle changes made to the NetworkSignallingID and/or SignallingType fields of the ChannelProfile dialog that affect
        /// the various preset navigation lists.
        /// </summary>
        /// <param name="tier">The current tier where the change has been made.</param>
        /// <param name="oldSigId">The old NetworkSignallingID.</param>
        /// <param name="oldSigType">The old SignallingType of the ChannelProfile being edited.</param>
        /// <param name="recordNr">The current ChannelProfile record being edited.</param>
        /// <remarks>To append any behaviour specific to the selected option bank. Any kind of changes made should have a
        /// granularity which affects all ChannelProfiles accessing the same networkType in that option bank.</remarks>
        public virtual void OnSignallingIdOrTypeChanged(Itier tier, int oldSigId, cpcvnw_networkType_t oldSigType, int recordNr)
        {
            // APCO P25 tiers other than Phase 2 are left unchanged.
            if (CommonGlobals.IsApcoProgTier(tier.CurrentTierInfo.TierName) &&
                !CommonGlobals.IsApcoPhase2Tier(tier.CurrentTierInfo.TierName)) return;

            // These are read after the edit, so they hold the new values while the parameters
            // carry the old ones.
            int newSigId = (int)tier.CurrentProvider.get_Field(
                                            "NetworkSignallingID").get_ValueLong(recordNr);

            cpcvnw_networkType_t newSigType = (cpcvnw_networkType_t)tier.CurrentProvider.get_Field(
                                                "SignallingType").get_ValueLong(recordNr);

            // Cleanup is chosen by the old type: presets and settings that belonged to the
            // previous signalling type are removed before presets for the new type are built.
            switch (oldSigType)
            {
                case cpcvnw_networkType_t.cpcvnw_networkType_selcall:

                    // Delete / modify presets as required.
                    TierSupport.gobjLocalTier.SelcallChannelPresets.DeletePresetsForNetwork(
                        tier, recordNr);
                    // Selcall network presets are matched on the old signalling ID as well as the
                    // record, since the ID may also have changed.
                    TierSupport.gobjLocalTier.SelcallNetworkPresets.DeletePresetsForNetwork(
                        tier, recordNr, false, oldSigId);
                    TierSupport.gobjLocalTier.GlobalPresets.DeleteOrClearPresetsForNetwork(
                        tier, recordNr);
                    
                    // Clear Caller ID / ANI display for this network.
                    tier.CurrentProvider.get_Field("21.DSDBM_NETWORK_DISPLAY_CALLER_ID").set_ValueLong(recordNr, 0);
                    tier.CurrentProvider.get_Field("21.DSDBM_NETWORK_DISPLAY_INCOMING_ANI").set_ValueLong(recordNr, 0);
                    
                    // Initialise channel tone settings.
                    TierSupport.gobjLocalTier.Networks.InitialiseChannelToneSettings(
                        tier, recordNr);
                  
                    break;

                case cpcvnw_networkType_t.cpcvnw_networkType_dtmf:
                    // Clear any entries in the DTMF Presets selection list for this network.
                    TierSupport.gobjLocalTier.DTMF.ClearChannelPresets(tier, recordNr);
                    TierSupport.gobjLocalTier.GlobalPresets.DeleteOrClearPresetsForNetwork(
                        tier, recordNr);
                    break;

                case cpcvnw_networkType_t.cpcvnw_networkType_mdc:
                    // Remove any entries in the MDC1200 Presets selection list for this network.
                    TierSupport.gobjLocalTier.MDC1200.DeletePresetsForNetwork(tier, recordNr);
                    break;
            }

            // Update presets for changed sig Type on radio and PC sides.
            TierSupport.gobjLocalTier.Networks.UpdateChannelPresetsForNetworkSigTypeChange(
                tier, newSigId, (int)newSigType, recordNr);

            // On APCO Phase 2 tiers PTT signalling is kept unless the new type is selcall; on all
            // other tiers that reach this point it is always reset.
            if (!(CommonGlobals.IsApcoPhase2Tier(tier.CurrentTierInfo.TierName) && (newSigType != cpcvnw_networkType_t.cpcvnw_networkType_selcall)))
            {
                // Reset to Hardware PTT regardless of new SigType selected.
                TierSupport.gobjLocalTier.Networks.ResetPTTSignalling(tier,
                    newSigId, newSigType, recordNr);
            }
        }

        public void FinalValidateAudibleSideTones(Itier tier, string message)
        {
            bool userAccepted = false;
            IdbItem networks = tier.CurrentProvider.Items[21];

            // The sidetone prompt applies only when PTT press call setup is on; item 1096 is read
            // from its first record only.
            if (tier.CurrentProvider.Items[1096].Fields[
                    "PTTPressCallSetup1"].get_ValueLong(1) == 1)
                for (int recordNr = 1; recordNr <= networks.RecordCount; recordNr++)
                {
                    cpcvnw_networkType_t sigType = this.GetSignallingType(tier.CurrentProvider, recordNr);
                    if (networks.Fields["DSDBM_NETWORK_AUDIBLE_SIDETONES"].get_ValueLong(recordNr) != 1)
                    {
                        if (sigType == cpcvnw_networkType_t.cpcvnw_networkType_selcall ||
                            (sigType == cpcvnw_networkType_t.cpcvnw_networkType_dtmf))
                        {
                            // The user is asked at most once; a single Yes covers every remaining
                            // selcall or DTMF profile.
                            if (!userAccepted)
                            {
                                // Answering No leaves the loop, so no profile is changed; profiles
                                // already updated on an earlier pass cannot occur because the
                                // question comes before the first update.
                                if (tier.Messenger.MsgBox(message,
                                    MsgBoxStyle.YesNo | MsgBoxStyle.Information, new string[0]) != MsgBoxResult.Yes) break;
                                userAccepted = true;
                            }

                            // UI updates are forced on while the field is set so the dialog
                            // reflects the change, then the caller's setting is restored.
                            bool setUpdate = tier.CurrentProvider.UpdateUIOnFieldChange;
                            tier.CurrentProvider.UpdateUIOnFieldChange = true;
                            networks.Fields["DSDBM_NETWORK_AUDIBLE_SIDETONES"].set_ValueLong(recordNr, 1);
                            tier.CurrentProvider.UpdateUIOnFieldChange = setUpdate;
                        }
                    }
                }
        }
    }
}
