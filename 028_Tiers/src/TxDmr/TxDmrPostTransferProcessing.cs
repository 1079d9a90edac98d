/*
 * Finishes copying a configuration from a source tier to a destination tier, choosing steps by a
 * "source->destination" key built from the two tier names. PreparePostTransferProcessing prepares
 * the trunked selectors for a small set of pairs. PostProcessTransferredTier resets common fields,
 * may warn about unsupported channel data, runs the steps for the pair, and then runs key-settings
 * and menu transfers for every pair. Every handler is reached through the shared
 * TierSupport.gobjLocalTier object.
 */
using Garteno.DataSchema;
using Tiers.CommonTierBase;
using Types;
using XpaCore.CommonTier;

namespace Tiers.TxDmr
{
    static class TxDmrPostTransferProcessing
    {
        /// <summary>
        /// Only four pairs get selector preparation; for any other pair the method returns without
        /// changing anything.
        /// </summary>
        public static void PreparePostTransferProcessing(
            ItierInfo sourceTierInfo, ItierInfo destTierInfo, Itier destTier)
        {
            // The key joins the two names with "->", so source "A" and destination "B" give
            // "A->B"; matching is exact and case-sensitive.
            switch (sourceTierInfo.TierName + "->" + destTierInfo.TierName)
            {
                case "TM9300->TP9300":
                case "TM8200->TP9300":
                case "TM9300->TP9480":
                case "TM9480->TP9480":
                    TierSupport.gobjLocalTier.TrunkedSelectors.PreparePostTransferProcessingTrunkedSelectors(
                        destTier.CurrentProvider);
                    break;
                default:
                    return;
            } 
        }
        public static bool PostProcessTransferredTier(
            ItierInfo sourceTierInfo,
            ItierInfo destTierInfo,
            Itier destTier)
        {
            bool retVal = false;

            // Both providers come from the current version of their tier, and the head partition
            // of the destination is kept for the control-head steps below.
            Iprovider sourceTierProvider = sourceTierInfo.CurrentVersion.Provider;
            Iprovider destTierProvider = destTierInfo.CurrentVersion.Provider;
            IdbPartition destTierHeadPart = destTierProvider.HeadPartition;


            // The first field of the serial port settings item is reset in both the destination
            // provider and its head partition, so both copies start from the default before any
            // pair-specific step.
            destTierProvider.Items[(int)iohp_database_t.iohp_DSDBMData_SerialPortSettings_0].Fields[0].ResetToDefault();
            destTierHeadPart.Items[(int)iohp_database_t.iohp_DSDBMData_SerialPortSettings_0].Fields[0].ResetToDefault();

            PostTransferProcessing.ResetSchemaName(destTierProvider);

            // The message only informs the user: the transfer goes on and the source records are
            // not removed here.
            if (sourceTierInfo.TierName == "TM8200")
            {
                if (sourceTierProvider.Items[(int)iohp_database_t.iohp_DSDBMData_Nonapplicablemsts].RecordCount != 0)
                {
                    destTier.Messenger.MsgBox(
                        TerminalSupportSoftwareResources.Properties.Resources.NonapplicableChannelsAreNotSupportedInDmrProductsPleaseRemoveThoseChannelsFromTheTrunkedChannelBlock,
                        Microsoft.VisualBasic.MsgBoxStyle.Information);
                }
            }


            // The work here depends on the direction of the transfer; steps for one pair are
            // repeated in full under other pairs rather than shared.
            switch (sourceTierInfo.TierName + "->" + destTierInfo.TierName)
            {
                case "TM8200->TM9300":
                    // CanEnablePort is run for the diagnostics UI field on record 1 only when
                    // field 8 of record 1 in that serial port item holds 1.
                    if (destTierProvider.Items[(int)iohp_database_t.iohp_DSDBMData_SerialPortSettings_130].Fields[8].ValueLong[1] == 1)
                    {
                        TierSupport.gobjLocalTier.SerialPortSettings.CanEnablePort(
                            destTier, "DSDBM_MPT_DIAGNOSTICS_PAI", 1, true);
                    }

                    TierSupport.gobjLocalTier.TrunkedChannelProfiles.PostTransferProcessing(
                        sourceTierProvider, destTierProvider, destTier);
                    TierSupport.gobjLocalTier.FleetIdentity.MigrateDynamicRegroupValue(
                        sourceTierProvider, destTierProvider);
                    TierSupport.gobjLocalTier.HuntingParameters.RemoveDuplicateEntries(destTierProvider);

                    destTierProvider.Items[(int)iohp_database_t.iohp_DSDBMData_Portable_Options].Fields[3].ValueLong[1] = 0; //Force remote zone & workgroup mode to be the default
                    TierSupport.gobjLocalTier.Data.TransferConvDataParamsTM8200ToTx9300(sourceTierProvider, destTier);
                    TierSupport.gobjLocalTier.Birdie.ResetChannelToggleBirdieField(destTierProvider);

                    retVal = true;
                    break;
                case "TM8200->TP9300":
                    TierSupport.gobjLocalTier.TrunkedChannelProfiles.PostTransferProcessing(
                        sourceTierProvider, destTierProvider, destTier);
                    TierSupport.gobjLocalTier.Selectors.OnPostTransferToPortable(destTier);
                    TierSupport.gobjLocalTier.TrunkedSelectors.OnPostTransferToPortable(destTier);
                    TierSupport.gobjLocalTier.FleetIdentity.MigrateDynamicRegroupValue(
                        sourceTierProvider, destTierProvider);
                    TierSupport.gobjLocalTier.HuntingParameters.RemoveDuplicateEntries(destTierProvider);
                    TierSupport.gobjLocalTier.SerialPortSettings.TransferToPortable(sourceTierProvider, destTierProvider);
                    // The same remote zone and workgroup option is forced to 0 as in the case
                    // above.
                    destTierProvider.Items[(int)iohp_database_t.iohp_DSDBMData_Portable_Options].Fields[3].ValueLong[1] = 0; //Force remote zone & workgroup mode to be the default
                    TierSupport.gobjLocalTier.Data.TransferConvDataParamsTM8200ToTx9300(sourceTierProvider, destTier);
                    TierSupport.gobjLocalTier.Birdie.ResetChannelToggleBirdieField(destTierProvider);
                    TierSupport.gobjLocalTier.Startup.ResetPowerOnModeField(destTierProvider);

                    retVal = true;
                    break;
                // These steps reset the backlight setting in the head partition, give notice of
                // PTT options the destination lacks, move the serial port settings, and apply
                // last-call PTT rules.
                case "TM9300->TP9300":
                    TierSupport.gobjLocalTier.Selectors.OnPostTransferToPortable(destTier);
                    TierSupport.gobjLocalTier.TrunkedSelectors.OnPostTransferToPortable(destTier);
                    TierSupport.gobjLocalTier.ControlHead.ResetBacklightWithIncomingCalls(destTierHeadPart);
                    TierSupport.gobjLocalTier.Ptt.NotifyInternalOptionPttNotAvailable(
                        destTier, sourceTierProvider, destTierProvider);
                    TierSupport.gobjLocalTier.SerialPortSettings.TransferToPortable(sourceTierProvider, destTierProvider);
                    TierSupport.gobjLocalTier.TrunkedUserInterface.EnforcePTTLastCallRestrictions(destTierProvider);
                    TierSupport.gobjLocalTier.Startup.ResetPowerOnModeField(destTierProvider);
                    retVal = true;
                    break;
                case "TM9480->TP9480":
                case "TM9300->TP9480":
                    TierSupport.gobjLocalTier.Selectors.OnPostTransferToPortable(destTier);
                    TierSupport.gobjLocalTier.TrunkedSelectors.OnPostTransferToPortable(destTier);
                    TierSupport.gobjLocalTier.ControlHead.ResetBacklightWithIncomingCalls(destTierHeadPart);
                    TierSupport.gobjLocalTier.Ptt.NotifyInternalOptionPttNotAvailable(
                        destTier, sourceTierProvider, destTierProvider);
                    TierSupport.gobjLocalTier.SerialPortSettings.TransferToPortable(sourceTierProvider, destTierProvider);

                    TierSupport.gobjLocalTier.TrunkedUserInterface.EnforcePTTLastCallRestrictions(destTierProvider);

                    retVal = true;
                    break;
                // In the other direction, the Bluetooth options are reset and the lone-worker
                // settings are adjusted for the mobile destination.
                case "TP9300->TM9300":
                case "TP9480->TM9480":
                case "TP9300->TM9480":
                    TierSupport.gobjLocalTier.ControlHead.ResetBacklightWithIncomingCalls(destTierHeadPart);
                    TierSupport.gobjLocalTier.Bluetooth.ResetAllBluetoothOptions(destTierProvider);
                    TierSupport.gobjLocalTier.Ptt.NotifyBlueToothPttNotAvailable(
                        destTier, sourceTierProvider, destTierProvider);
                    TierSupport.gobjLocalTier.LoneWorker.OnTierTransferToMobile(destTier.CurrentProvider);
                    retVal = true;
                    break;
                // These pairs need no extra step here, only the common work after the switch.
                case "TP9300->TP9480":
                case "TM9300->TM9480":
                    retVal = true;
                    break;

                case "TM9000->TP9480":
                case "TP9000->TM9480":
                case "TM9000->TM9480":
                case "TP9000->TP9480":
                case "TM9000->TP9400":
                case "TP9000->TM9400":
                case "TM9000->TM9400":
                case "TP9000->TP9400":
                case "TM9400->TP9480":
                case "TM9400->TM9480":
                case "TP9400->TM9480":
                case "TP9400->TP9480":
                    retVal = true;
                    break;
                // Every case, the default included, sets retVal to true, so the method returns
                // true whenever it runs to the end.
                default:
                    retVal = true;
                    break;
            }

            // This runs for every pair after the switch, so key settings are handled even for
            // pairs with no steps of their own.
            TierSupport.gobjLocalTier.KeySettings.KeySettingsPostTransferProcessing(
                sourceTierInfo.TierName, destTierInfo.TierName, destTierProvider);

            // The menu items are read from the source head partition but written to the
            // destination provider items; both menu redirection items are copied in the same way.
            TierSupport.gobjLocalTier.Menu.TransferCommonVirtualMenuItems(
                sourceTierProvider.HeadPartition.Items[(int)iohp_database_t.iohp_DSDBMData_MenuRedirection_0],
                destTierProvider.Items[(int)iohp_database_t.iohp_DSDBMData_MenuRedirection_0],
                destTier);
            TierSupport.gobjLocalTier.Menu.TransferCommonVirtualMenuItems(
                 sourceTierProvider.HeadPartition.Items[(int)iohp_database_t.iohp_DSDBMData_MenuRedirection],
                destTierProvider.Items[(int)iohp_database_t.iohp_DSDBMData_MenuRedirection],
                destTier);

            return retVal;
        }
    }
}
