/*
 * When configuration is moved from a source provider to a destination provider, these methods
 * check whether the source's microphone or emergency-audio selections point at a PTT source.
 * Matching selections are reset to defaults in the destination, and an informational message is
 * shown. Separate backwards-compatibility methods add or remove a fourth AudioIOSetup record, but
 * only when the destination has the AudioInOutTapParmsConfig table. The notify methods are virtual
 * and pass a fixed enum value and a resource message into the shared private reset helpers.
 */
using System;
using Garteno.DataSchema;
using Types;
using XpaCore;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.T8200
{
    public class Ptt
    {

        public virtual void NotifyBlueToothPttNotAvailable(Itier tier, Iprovider sourceProvider, Iprovider destinationProvider)
        {
            // Only the three MicSelect fields are checked here; the emergency source is left
            // unchanged.
            ResetMicSourceOnTierTransfer(tier, sourceProvider, destinationProvider, cpcmac_micIdentity_t.cpcmac_micBluetoothHeadsetPtt, Resources.BlueToothPttSettingsWillBeDefaulted);
        }

        public virtual void NotifyInternalOptionPttNotAvailable(Itier tier, Iprovider sourceProvider, Iprovider destinationProvider)
        {
            ResetMicSourceOnTierTransfer(tier, sourceProvider, destinationProvider, cpcmac_micIdentity_t.cpcmac_micInternalOptionPtt, Resources.InternalOptionsPttSettingsWillBeDefaulted);
            // This runs after the mic-select reset, so the user can see two separate messages.
            ResetEmergencyMicSourceOnTierTransfer(tier, sourceProvider, destinationProvider, uicmem_emergencyAudioSrc_t.uicmem_emergencyAudioSrc_internalOptionPtt, Resources.EmergencyMicWillBeDefaulted);
        }

        /// <summary>
        /// Record 1 of CovertMicFitted is compared in the source torso partition, but it is reset
        /// in both the head and torso partitions of the destination.
        /// </summary>
        private void ResetEmergencyMicSourceOnTierTransfer(Itier tier, Iprovider sourceProvider, Iprovider destinationProvider, uicmem_emergencyAudioSrc_t value, string message)
        {
            if (sourceProvider.TorsoPartition.Items[34].Fields["CovertMicFitted"].ValueLong(1) == (long)value)
            {
                tier.Messenger.MsgBox(message, MsgBoxStyle.Information);
                destinationProvider.HeadPartition.Items[34].Fields["CovertMicFitted"].ResetToDefault(1);
                destinationProvider.TorsoPartition.Items[34].Fields["CovertMicFitted"].ResetToDefault(1);
            }
        }

        /// <summary>
        /// Each of MicSelect1 to MicSelect3 that holds the value gets the AudioIOMicSource default
        /// from record 2, 3 or 4 of the destination's AudioIOSetup table. For example, a match on
        /// MicSelect2 writes the default from record 3. Only the destination is written.
        /// </summary>
        private void ResetMicSourceOnTierTransfer(Itier tier, Iprovider sourceProvider, Iprovider destinationProvider, cpcmac_micIdentity_t value, string message)
        {
            IdbItem aSourceTable = sourceProvider.Items[1096];
            IdbItem aDestinationTable = destinationProvider.Items[1096];
            IdbItem aSourceAudioInOutProfileTable = destinationProvider.Items[(int)Itable.AudioIOSetup];

            bool blnResetRequired = false;

            if (aSourceTable.Fields["MicSelect1"].ValueLong() == (long)value)
            {
                blnResetRequired = true;
                aDestinationTable.Fields["MicSelect1"].ValueLong(1, Convert.ToInt32(aSourceAudioInOutProfileTable.Fields["AudioIOMicSource"].DefaultRecordValue(2)));
            }
            if (aSourceTable.Fields["MicSelect2"].ValueLong() == (long)value)
            {
                blnResetRequired = true;
                aDestinationTable.Fields["MicSelect2"].ValueLong(1, Convert.ToInt32(aSourceAudioInOutProfileTable.Fields["AudioIOMicSource"].DefaultRecordValue(3)));
            }
            if (aSourceTable.Fields["MicSelect3"].ValueLong() == (long)value)
            {
                // MicSelect3 is rewritten whenever it matches, but it counts toward the message
                // only when the destination is a mobile tier.
                if (CommonGlobals.IsMobileTier(destinationProvider.TierName))
                {
                    blnResetRequired = true;
                }
                aDestinationTable.Fields["MicSelect3"].ValueLong(1, Convert.ToInt32(aSourceAudioInOutProfileTable.Fields["AudioIOMicSource"].DefaultRecordValue(4)));
            }
            // One message covers any number of reset fields.
            if (blnResetRequired)
            {
                tier.Messenger.MsgBox(message, MsgBoxStyle.Information);
            }            
        }

        /// <summary>
        /// A fourth record is appended only when exactly three exist, so calling this again does
        /// not add a fifth.
        /// </summary>
        public virtual void BackwardsCompatibilityAddSrcTapConfig4(Iprovider objDestProvider)
        {
            if (!objDestProvider.Items.Exists((int)Itable.AudioInOutTapParmsConfig))
            {
                return;
            }
            IdbItem tableConfig = objDestProvider.Items[(int) Itable.AudioIOSetup];
            if (tableConfig.RecordCount == 3)
            {
                int lngRecordNo = tableConfig.AddRecord();
                tableConfig.Fields["AudioIOLabel"].ValueString(lngRecordNo, string.Empty);
                tableConfig.Fields["AudioIOTapOutType"].ValueLong(lngRecordNo, 2);
            }
        }

        /// <summary>
        /// The MicSelect rewrite below runs whenever the tap table exists, even if there was no
        /// fourth record to delete.
        /// </summary>
        public virtual void BackwardsCompatibilityRemoveSrcTapConfig4(Iprovider objDestProvider)
        {
            if (!objDestProvider.Items.Exists((int)Itable.AudioInOutTapParmsConfig))
            {
                return;
            }
            IdbItem tableSrcTapConfig = objDestProvider.Items[(int)Itable.AudioIOSetup];
            if (tableSrcTapConfig.RecordCount == 4)
            {
                tableSrcTapConfig.DeleteRecord(4);
            }

            IdbItem tableConfig = objDestProvider.Items[25];
            IdbField fieldAudioProfile = tableConfig.Fields["MicSelect"];
            foreach (int i in fieldAudioProfile.RecordNumbers)
            {
                if (fieldAudioProfile.ValueLong(i) == 3)
                {
                    fieldAudioProfile.ValueLong(i, 1); //Change to tap 1 config
                }
            }
        }
    }
}
