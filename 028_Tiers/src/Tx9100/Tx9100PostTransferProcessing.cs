/*
 * Adjusts a destination configuration after its data has been copied from another tier.
 * PostProcessTransferredTier resets version, schema and menu data, then builds a
 * "source->destination" tier-name string. Pattern matches on that string choose a
 * mobile-to-portable or portable-to-mobile routine. Same-kind transfers get no direction-specific
 * step, and any other pair throws. Key settings are then processed, three items are rebuilt and
 * one is emptied. PreparePostTransferProcessing uses the same string and rebuilds two items only
 * for the mobile-to-portable pair. RebuildItem is the shared helper that empties an item and
 * refills it to its record limit.
 */
using System;
using System.Windows.Forms;
using System.Security.Cryptography;
using Garteno.DataSchema;
using Garteno.CalibrationParametersReader;

using Microsoft.VisualBasic;
using Types;
using TierSupport;
using XpaCore;
using System.Linq;

namespace Tiers.Tx9100
{
    /// <summary>
    /// Instance class with virtual members, so a derived tier can replace the main entry point or
    /// RebuildItem.
    /// </summary>
    internal class Tx9100PostTransferProcessing
    {
        ///<Summary>
        /// This function performs any action needed after the transfer is completed
        /// sourceTierInfo the ItierInfo of the tier data is being taken from
        /// destTierInfo the ItierInfo of the tier data is being transferred to
        /// destTier the Itier of the tier data is being transferred to
        ///</Summary>
        public virtual void PostProcessTransferredTier(ItierInfo sourceTierInfo, ItierInfo destTierInfo, Itier destTier)
        {
            // Both providers come from each tier's CurrentVersion. destTier is used only where a
            // component needs an Itier.
            Iprovider sourceProvider = sourceTierInfo.CurrentVersion.Provider;
            Iprovider destProvider = destTierInfo.CurrentVersion.Provider;

            ((IPartitionReader)destProvider).Items[39].Fields["Databaseversion"].ResetToDefault(1);
            ((IPartitionReader)((IProviderReader<IdbPartition>)destProvider).HeadPartition).Items[39].Fields["Databaseversion"].ResetToDefault(1);
            // Runs after the database version has been reset in record 1 of both the provider and
            // its head partition.
            CommonTier.PostTransferProcessing.ResetSchemaName(destProvider);

            ((IPartitionReader)destProvider).Items[44].Fields["DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL"].set_ValueLong(1, 0);

            // The menu component receives the destination and source head partitions, not the full
            // providers.
            gobjLocalTier.Menu.PostTransferProcessing(destTier, ((IProviderReader<IdbPartition>)destProvider).HeadPartition, ((IProviderReader<IdbPartition>)sourceProvider).HeadPartition);
            // Produces text such as "TM9100->TP9100". IsMatch is unanchored, so a pattern matches
            // anywhere in this text.
            string transferSummary = $"{sourceTierInfo.TierName}->{destTierInfo.TierName}";

            // Mobile-to-portable is tested first, then portable-to-mobile, then same-kind
            // transfers; for example, "TP9100->TM9100" fails the first pattern and takes the
            // second branch.
            if (System.Text.RegularExpressions.Regex.IsMatch(transferSummary, "TM9\\d{3}->TP9\\d{3}"))
            {
                PostTransferMobileToPortable(sourceTierInfo, sourceProvider, destTierInfo, destTier, destProvider);
            }
            else if (System.Text.RegularExpressions.Regex.IsMatch(transferSummary, "TP9\\d{3}->TM9\\d{3}"))
            {
                PostTransferPortableToMobile(destTier, destProvider, sourceProvider);
            }
            else if (System.Text.RegularExpressions.Regex.IsMatch(transferSummary, "TM\\d{4}->TM\\d{4}") ||
                System.Text.RegularExpressions.Regex.IsMatch(transferSummary, "TP\\d{4}->TP\\d{4}"))
            {
            }
            else
            {
                // Any other pair, for example "TM8100->TP9100", throws here. By then the version,
                // schema, menu and audio-level fields have already been changed.
                throw new ArgumentException();
            }
            // Reached for every accepted pair, including same-kind transfers, and given both tier
            // names.
            gobjLocalTier.KeySettings.KeySettingsPostTransferProcessing(sourceTierInfo.TierName, destTierInfo.TierName, destProvider);
            // Items 149, 150 and 151 are emptied and refilled up to their maximum record count for
            // every accepted transfer. Item 1149 is then left empty.
            RebuildItem(destProvider, (dsdbm_items_main)149);
            RebuildItem(destProvider, (dsdbm_items_main)150);
            RebuildItem(destProvider, (dsdbm_items_main)151);
            ((IPartitionReader)destProvider).Items[1149].EmptyItem(true);
        }

        /// <summary>
        /// Used only for 9xxx portable-to-mobile transfers.
        /// </summary>
        private void PostTransferPortableToMobile(Itier destTier, Iprovider destProvider, Iprovider sourceProvider)
        {
            // Turn off CCDI serial port if GPS serial port is enabled
            if (destProvider.get_Field("DSDBM_GPS_SERIAL_PORT_ENABLED").get_ValueLong(1) == 1)
            {
                // The CCDI port is cleared before ValidateAllBaudRates, so baud-rate validation
                // sees the final port state.
                destProvider.get_Field("DataCCDIPort").set_ValueLong(1, 0);
            }

            gobjLocalTier.SerialPortSettings.ValidateAllBaudRates(destTier);

            gobjLocalTier.ControlHead.ResetBacklightWithIncomingCalls(((IProviderReader<IdbPartition>)destProvider).HeadPartition);

            // Works through destTier.CurrentProvider rather than the destProvider parameter.
            gobjLocalTier.LoneWorker.OnTierTransferToMobile(destTier.CurrentProvider);
        }

        /// <summary>
        /// Used only for 9xxx mobile-to-portable transfers. It resets fields in the channel
        /// profiles and in record 1 of several items, settles serial-port conflicts, and disables
        /// features that the destination receives turned on.
        /// </summary>
        private void PostTransferMobileToPortable(ItierInfo sourceTierInfo, Iprovider sourceProvider, ItierInfo destTierInfo, Itier destTier, Iprovider destProvider)
        {
            // This is a portable transfer from the 9000 series of radios and optionboards.
            // Remove special settings from channel profiles -SWM 34760
            IdbItem channelTable = destProvider.Items[21];
            int channelProfileCount;
            // Records are 1-based and the loop includes RecordCount. With 4 records, records 1 to
            // 4 are reset; with none, nothing happens.
            for (channelProfileCount = 1; channelProfileCount <= channelTable.RecordCount; channelProfileCount++)
            {
                channelTable.Fields["IncludePTTSignallingWithEPTT2"].ResetToDefault(channelProfileCount);
                channelTable.Fields["HookswitchMonitor"].ResetToDefault(channelProfileCount);
                channelTable.Fields["HookswitchMoniterOverrides"].ResetToDefault(channelProfileCount);
            }

            // Turn on Noise Blanker for all channel profiles -SWM 34768
            IdbItem channelInfoTable = destProvider.Items[5];
            int recordNumber;
            for (recordNumber = 1; recordNumber <= channelInfoTable.RecordCount; recordNumber++)
            {
                // Every record of item 5 gets the default NoiseBlanker value.
                channelInfoTable.Fields["NoiseBlanker"].ResetToDefault(recordNumber);
            }

            // Each entry is an "item.field" path resolved by get_Field, and only record 1 of each
            // is reset.
            var resetFieldsToDefaults_1 = new[]
            {
                // Reset OptionBox (_34) fields to their defaults -SWM 34760
                "34.T2000MicAttached",
                "34.PATimer",
                "34.PAPresetVolLevel",
                // -SWM 34768
                "1096.PTTPressCallSetup3",
                "1096.De-keyAfterPTTCallSetup3",
                "1096.PTTMonitor3",
                "1096.De-keyAfterPTTMonitor3",
                "1096.PTTInhibitedByEmergency3",
                "1096.PTTInhibitedByMicOnHook3",
                "1096.PTTInhibitedByExternalControl3",
                "1096.PTTInhibitIsIndicatedToUser3",
                "1096.DSDBM_PTT_IMPOLITE_ON_2_CLICKS3",
                "1096.PTTTransmissionType3",
                "1096.PTTStateIsReflected3",
                "1096.MicSelect3",
                // Reset LAS data -SWM 34760
                "212.DSDBM_ENABLE_110W_BOOSTER",
                "34.PowerOnMode",    
            };
            foreach (string resetFieldItem in resetFieldsToDefaults_1)
            {
                // Reset additional fields to their defaults -SWM 34760
                destProvider.get_Field(resetFieldItem).ResetToDefault(1);
            }

            // Items 16 and 1016 get the same per-record reset of both scan flags.
            Garteno.DataSchema.dsdbm_items_main[] resetValues =
            {
                (Garteno.DataSchema.dsdbm_items_main)16, (Garteno.DataSchema.dsdbm_items_main)1016
            };
            foreach (var resetFieldItem in resetValues)
            {
                IdbItem capTable = destProvider.Items[(int)resetFieldItem];
                for (int record = 1; record <= capTable.RecordCount; record++)
                {
                    // Reset always scan flags -SWM 34767
                    capTable.Fields["OffHookScan"].ResetToDefault(record);
                    capTable.Fields["ResumeScanWhenPutOnHook"].ResetToDefault(record);
                }
            }

            // CTS and RTS in record 1 of item 1109 are cleared outright, not reset to defaults.
            destProvider.Items[1109].Fields["IOPCTS"].set_ValueLong(1, 0);
            destProvider.Items[1109].Fields["IOPRTS"].set_ValueLong(1, 0);

            // Setting 16 way to default value -SWM 35077
            gobjLocalTier.SixteenWaySelector.OnPostTransferToPortable(destTier);

            // Check whether or not CCDI and GPS ports are being served by CCDI port -SWM 35138
            // If GPS and CCDI port are both enabled, then disable CCDI.
            if (destProvider.Items[69].Fields["DSDBM_GPS_SERIAL_PORT_ENABLED"].get_ValueLong(1) == 1 &
                destProvider.Items[9].Fields["DSDBM_DATA_CCDI_ENABLED"].get_ValueLong(1) == 1)
            {
                destProvider.Items[9].Fields["DSDBM_DATA_CCDI_ENABLED"].set_ValueLong(1, 0);
            }

            // The three conflict checks run in order: GPS over CCDI, GPS over PPP, CCDI over PPP.
            // The third reads CCDI after the first may have cleared it. For example, with GPS off
            // and CCDI and PPP on, only the third fires and PPP is turned off.
            if (destProvider.Items[69].Fields["DSDBM_GPS_SERIAL_PORT_ENABLED"].get_ValueLong(1) == 1 &
                destProvider.Items[236].Fields["DSDBM_PPP_SERIAL_PORT_ENABLED"].get_ValueLong(1) == 1)
            {
                destProvider.Items[236].Fields["DSDBM_PPP_SERIAL_PORT_ENABLED"].set_ValueLong(1, 0);
            }

            if (destProvider.Items[9].Fields["DSDBM_DATA_CCDI_ENABLED"].get_ValueLong(1) == 1 &
                destProvider.Items[236].Fields["DSDBM_PPP_SERIAL_PORT_ENABLED"].get_ValueLong(1) == 1)
            {
                destProvider.Items[236].Fields["DSDBM_PPP_SERIAL_PORT_ENABLED"].set_ValueLong(1, 0);
            }

            // Listen-in is disabled unconditionally for this direction.
            destProvider.get_Field("DSDBM_LISTEN_IN_ENABLED").set_ValueLong(1, 0);

            // The PA speaker state is read from the source, but the disable is applied to the
            // destination through destTier.CurrentProvider, passing false.
            if (gobjLocalTier.PASpeaker.IsPASpeakerEnabled(sourceProvider))
            {
                // Code does the disable without notifying user with message. -SWM 34760
                gobjLocalTier.PASpeaker.OnPASpeakerDisabled(destTier.CurrentProvider, false);
            }

            // Both direction routines reset the backlight-with-incoming-calls setting on the
            // destination head partition.
            gobjLocalTier.ControlHead.ResetBacklightWithIncomingCalls(((IProviderReader<IdbPartition>)destProvider).HeadPartition);

            gobjLocalTier.LoneWorker.ReplaceStealthLoneWorkerEmergencyTypeToNonStealth(destProvider);
        }

        /// <summary>
        /// Only a 9xxx mobile-to-portable pair does anything here: items 55 and 56 are rebuilt.
        /// Unmatched pairs are left untouched and do not throw.
        /// </summary>
        public void PreparePostTransferProcessing(ItierInfo sourceTierInfo, ItierInfo destTierInfo)
        {
            Iprovider destProvider = destTierInfo.CurrentVersion.Provider;

            string transferSummary = $"{sourceTierInfo.TierName}->{destTierInfo.TierName}";

            if (System.Text.RegularExpressions.Regex.IsMatch(transferSummary, "TM9\\d{3}->TP9\\d{3}"))
            {
                RebuildItem(destProvider, (dsdbm_items_main)55);
                RebuildItem(destProvider, (dsdbm_items_main)56);
            }
        }

        /// <summary>
        /// Empties the item, then calls AddRecord until RecordCount reaches MaxRecords. For
        /// example, an item with 5 records and MaxRecords 16 ends with 16 fresh records. With
        /// MaxRecords 0 it stays empty.
        /// </summary>
        internal virtual void RebuildItem(Iprovider provider, dsdbm_items_main itemNum)
        {
            IdbItem item = ((IPartitionReader)provider).Items[(int)itemNum];
            item.EmptyItem(true);
            while (item.RecordCount < item.MaxRecords)
            {
                item.AddRecord();
            }
        }
    }
}
