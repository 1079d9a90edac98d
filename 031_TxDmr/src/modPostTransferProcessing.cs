/*
 * Adjusts a configuration after it has been carried from one radio tier to another. It first
 * resets common destination fields and warns when one source tier has records in item 110. It then
 * switches on the "source->dest" tier-name pair to run the migrations for that pairing, and ends
 * with key-settings processing and virtual menu transfer, which run for every pair. The
 * destination provider and its head partition are both written; source data is read but not
 * changed here.
 */
using Types;
using XpaCore;

namespace TxDmr
{
    static class modPostTransferProcessing
    {
        /// <summary>
        /// Post processing for transferred tier.
        /// </summary>
        /// <param name="sourceTierInfo">The source tier info.</param>
        /// <param name="destTierInfo">The dest tier info.</param>
        /// <param name="destTier">The dest tier.</param>
        /// <returns></returns>
        public static bool PostProcessTransferredTier(ItierInfo sourceTierInfo, ItierInfo destTierInfo, Itier destTier)
        {
            // Every branch of the switch sets this to true, so the method as shown returns true
            // whenever it finishes without an exception.
            bool result=false;

            Iprovider sourceProvider = sourceTierInfo.CurrentVersion.Provider;
            Iprovider destProvider = destTierInfo.CurrentVersion.Provider;
            var destDb = destProvider.HeadPartition;
            
            // The same field is reset on record 1 through both the provider and its head
            // partition, so both views hold the default.
            destProvider.Items[39].Fields["Databaseversion"].ResetToDefault(1);   // 0x08
            destDb.Items[39].Fields["Databaseversion"].ResetToDefault(1);   // 0x08

            XpaCore.CommonTier.PostTransferProcessing.ResetSchemaName(destProvider);

            // Only an informational message. Neither provider is changed by this check.
            if (sourceTierInfo.TierName == "TM8200" && sourceProvider.Items[110].RecordCount > 0)
                destTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.NonapplicableChannelsAreNotSupportedInDmrProductsPleaseRemoveThoseChannelsFromTheTrunkedChannelBlock, Microsoft.VisualBasic.MsgBoxStyle.Information);

            // The key is the two tier names joined by "->". A pair missing from the cases still
            // reaches default and the common steps after the switch.
            switch (sourceTierInfo.TierName + "->" + destTierInfo.TierName)
            {
                case "TM8200->TM9300":
                    {
                        // The port is passed to CanEnablePort only when record 1 of this field
                        // already holds 1 after the transfer.
                        if (destProvider.Items[140].Fields["DSDBM_MPT_DIAGNOSTICS_PAI"].get_ValueLong(1) == 1)
                        {
                            TierSupport.gobjLocalTier.SerialPortSettings.CanEnablePort(destTier, "DSDBM_MPT_DIAGNOSTICS_PAI", 1, true);
                        }
                        // These steps run in order: channel profiles, dynamic regroup value,
                        // removal of duplicate hunting entries, then the zone/workgroup UI flag is
                        // set to 0 on record 1.
                        TierSupport.gobjLocalTier.TrunkedChannelProfiles.PostTransferProcessing(sourceProvider, destProvider, destTier);

                        TierSupport.gobjLocalTier.FleetIdentity.MigrateDynamicRegroupValue(sourceProvider, destProvider);
                        TierSupport.gobjLocalTier.HuntingParameters.RemoveDuplicateEntries(destProvider);

                        // Clears the zone/workgroup UI flag on record 1 of item 148; the next pair
                        // does the same.
                        destProvider.Items[148].Fields["DSDBM_MPT_USE_ZONE_WORKGROUP_UI"].set_ValueLong(1, 0);   // 0x08

                        #region Transfer DMR data parameters -Original code
                        TierSupport.gobjLocalTier.Data.TransferConvDataParamsTM8200ToTx9300(sourceProvider, destTier);
                        #endregion
                        #region Transfer TAI -Original Code
                        TierSupport.gobjLocalTier.Birdie.ResetChannelToggleBirdieField(destProvider);
                        #endregion

                        result = true;
                    }
                    break;

                case "TM8200->TP9300":  
                    {
                        TierSupport.gobjLocalTier.TrunkedChannelProfiles.PostTransferProcessing(sourceProvider, destProvider, destTier);
                        // The selector and trunked selector portable adjustments are applied to
                        // the destination tier after the channel profiles are carried over.
                        TierSupport.gobjLocalTier.Selectors.OnPostTransferToPortable(destTier);
                        TierSupport.gobjLocalTier.TrunkedSelectors.OnPostTransferToPortable(destTier);

                        TierSupport.gobjLocalTier.FleetIdentity.MigrateDynamicRegroupValue(sourceProvider, destProvider);
                        TierSupport.gobjLocalTier.HuntingParameters.RemoveDuplicateEntries(destProvider);

                        TierSupport.gobjLocalTier.SerialPortSettings.TransferToPortable(sourceProvider, destProvider);


                        destProvider.Items[148].Fields[("DSDBM_MPT_USE_ZONE_WORKGROUP_UI")].set_ValueLong(1,0);

                        TierSupport.gobjLocalTier.Data.TransferConvDataParamsTM8200ToTx9300(sourceProvider, destTier);
                        TierSupport.gobjLocalTier.Birdie.ResetChannelToggleBirdieField(destProvider);
                        result = true;
                    }
                    break;

                // These three pairs share one block through case fall-through.
                case "TM9300->TP9300":

                case "TM9480->TP9480":

                case "TM9300->TP9480":
                    {
                        // Portable-destination steps: selectors, backlight, a PTT notice, serial
                        // port settings, then PTT last-call restrictions.
                        TierSupport.gobjLocalTier.Selectors.OnPostTransferToPortable(destTier);
                        TierSupport.gobjLocalTier.TrunkedSelectors.OnPostTransferToPortable(destTier);

                        TierSupport.gobjLocalTier.ControlHead.ResetBacklightWithIncomingCalls(destDb);

                        TierSupport.gobjLocalTier.Ptt.NotifyInternalOptionPttNotAvailable(destTier, sourceProvider, destProvider);

                        TierSupport.gobjLocalTier.SerialPortSettings.TransferToPortable(sourceProvider, destProvider);


                        TierSupport.gobjLocalTier.TrunkedUserInterface.EnforcePTTLastCallRestrictions(destProvider);
                        result = true;
                    }
                    break;

                // The reverse direction, also three pairs sharing one block. It resets backlight
                // and Bluetooth options before the PTT notice and the lone-worker change.
                case "TP9300->TM9300":
                case "TP9480->TM9480":
                case "TP9300->TM9480":
                    {
                        TierSupport.gobjLocalTier.ControlHead.ResetBacklightWithIncomingCalls(destDb);
                        TierSupport.gobjLocalTier.Bluetooth.ResetAllBluetoothOptions(destProvider);

                        TierSupport.gobjLocalTier.Ptt.NotifyBlueToothPttNotAvailable(destTier, sourceProvider, destProvider);

                        // Lone worker (Portable to mobile transfer)
                        TierSupport.gobjLocalTier.LoneWorker.OnTierTransferToMobile(destTier.CurrentProvider);
                        result = true;
                    }
                    break;

                // These pairs need no pair-specific work; only the common steps after the switch
                // apply.
                case "TP9300->TP9480":
                case "TM9300->TM9480":
                    result = true;
                    break;

                // Listed pairs and default behave the same: no pair-specific work, result true.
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
                    result = true;
                    break;

                default:
                    {
                        result = true;
                    }
                    break;
                    
            }

            // Runs for every pair, after the pair-specific block. It gets both tier names so it
            // can choose its own handling.
            TierSupport.gobjLocalTier.KeySettings.KeySettingsPostTransferProcessing(sourceTierInfo.TierName, destTierInfo.TierName, destProvider);

            ((XpaCore.CommonTier.Menu)TierSupport.gobjLocalTier.MenuEdit).TransferCommonVirtualMenuItems(sourceProvider.HeadPartition.Items[1002], destDb.Items[1002], destTier);

            ((XpaCore.CommonTier.Menu)TierSupport.gobjLocalTier.MenuEdit).TransferCommonVirtualMenuItems(sourceProvider.HeadPartition.Items[1001], destDb.Items[1001], destTier);
            
            // Always true on the paths shown.
            return result;
        }
    }
}
