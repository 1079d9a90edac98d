/*
 * Maintains the trunking records of a codeplug data provider. It adds or strips a trailing
 * key-type character in the encrypted anti-tamper string, realigns dynamic regrouping channels
 * across profiles that share a system ID and WACN, and validates hunt thresholds. Every method
 * reads the network table (item 200) and uses the same record number in the trunked setup table
 * (item 230), so the two tables are treated as parallel. The regrouping fix reads a source
 * provider, writes a destination provider, and compares the two to report which networks changed.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using TerminalSupportSoftwareResources.Properties;
using Garteno.DataSchema;
using Types;

namespace Tiers.Tx9100
{
    public class P25TrunkedBase : XpaCore.CommonTier.P25Trunked
    {
        #region Shared methods

        /// <summary>
        /// Records are 1-based, from 1 to RecordCount. For each network whose modulation type is 3,
        /// the same record's tamper string in item 230 is decrypted. A 9-character value gets the
        /// default trunking key type appended as integer text and is re-encrypted in place. Returns
        /// false at the first record whose decryption throws IndexOutOfRangeException, after
        /// telling the user; records already handled keep their changes.
        /// </summary>
        public bool AppendKeyTypeToAntiTamperField(Iprovider provider, ITransMessage messenger)
        { 
            //when R26+ codeplug is open, need to append 0 to tamper string
            for (int i = 1; i <= provider.Items[200].RecordCount; i++)
            {
                if (provider.Items[200].Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(i) == 3)
                {
                    IdbItem apcoTrunkedSetup = provider.Items[230];
                    string tamper = null;
                    try {
                        tamper = messenger.TEADecryptString(apcoTrunkedSetup.Fields["DSDBM_DATA_TAMPER_CHECK"].get_ValueString(i), "", true);
                    }
                    catch(IndexOutOfRangeException) {
                        messenger.MsgBox(Resources.AntiTamperInformationIsInvalidCannotOpenFile, MsgBoxStyle.Critical);
                        return false;
                    }
                    
                    // Appending at least one character makes the string longer than 9, so a second
                    // call skips records that were already extended.
                    if (tamper.Length == 9)
                    {
                        tamper+= Convert.ToInt32(dsdbm_trunkingKey_t.cpapc_trunkingKeyTypeDefault).ToString();
                        apcoTrunkedSetup.Fields["DSDBM_DATA_TAMPER_CHECK"].set_ValueString(i, messenger.TEAEncryptString(tamper, "", true));
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Drops the last character of a decrypted 10-character tamper string and re-encrypts it,
        /// for the same networks that AppendKeyTypeToAntiTamperField visits. Where the setup table
        /// has a profile key type field, that record's key type is reset to 0. Strings of other
        /// lengths are left alone, so a stripped 9-character value is not shortened again.
        /// </summary>
        public void RemoveKeyTypeFromAntiTamperField(Iprovider provider, ITransMessage messenger)
        {
            //when R26+ codeplug is open need to remove last digit whenever we save in R25 code plug form
            for (int i = 1; i <= provider.Items[200].RecordCount; i++)
            {
                if (provider.Items[200].Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(i) == 3)
                {
                    IdbItem apcoTrunkedSetup = provider.Items[230];
                    string tamper = messenger.TEADecryptString(apcoTrunkedSetup.Fields["DSDBM_DATA_TAMPER_CHECK"].get_ValueString(i), "", true);
                    if (tamper.Length == 10) 
                    { 
                        apcoTrunkedSetup.Fields["DSDBM_DATA_TAMPER_CHECK"].set_ValueString(i, messenger.TEAEncryptString(tamper.Substring(0, tamper.Length - 1), "", true));
                        if (apcoTrunkedSetup.Fields.Exists("DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"))
                        {
                             apcoTrunkedSetup.Fields["DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"].set_ValueLong(i, 0);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Takes every network record whose modulation type matches the CAI value and groups them
        /// by home system ID and WACN. For each group with at least one regrouping-enabled profile,
        /// it picks one channel index and writes it, with the enable flag, to every record of the
        /// group in the destination. The network names of records that now differ from the source
        /// are shown once as a to-do list.
        /// </summary>
        public void FixDynamicRegroupingChannelsForTrunkingNetwork(ITransMessage messenger, Iprovider srcProvider, Iprovider destProvider)
        {
            {
                int[] apcoTrunkedNetworkToFix = null;
                IdbItem trunkedSetup = srcProvider.Items[230];

                apcoTrunkedNetworkToFix = srcProvider.Items[200].Fields["DSDBM_NETWORK_MODULATION_TYPE"]
                                                                .FindMatchesLong((long)cpapcv_networkModulationType_t.cpapcv_networkModulationTypeCAI);
                if (apcoTrunkedNetworkToFix.Length > 0) // Only if the CP has trunking networks
                {
                    // This projection is lazy: it is read again each time it is enumerated, always
                    // from srcProvider, so writes to destProvider below do not affect it.
                    var dynamicRegroupProfileData = apcoTrunkedNetworkToFix.Select(recordNumber => new DynamicRegroupProfileData(
                                                                        recordNumber,
                                                                        trunkedSetup.Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID"].get_ValueLong(recordNumber),
                                                                        trunkedSetup.Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID"].get_ValueLong(recordNumber),
                                                                        trunkedSetup.Fields["DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE"].get_ValueLong(recordNumber) == 1,
                                                                        trunkedSetup.Fields["DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL"].get_ValueLong(recordNumber)
                                                                    ));
                    // For example, system ID 1 with WACN 2 gives the key "1|2".
                    var trunkedNetworkIdGroups = dynamicRegroupProfileData.GroupBy(d => String.Format("{0}|{1}", d.SystemId, d.Wacn));
                    List<string> networkNamesOfProfilesWithChangedValues = new List<string>();
                    foreach (var records in trunkedNetworkIdGroups)
                    {
                        int correctChannelRecord = -1;
                        IEnumerable<DynamicRegroupProfileData> trunkedProfiles = records.Where(g => g.RegroupEnabled);
                        // Groups with no enabled profile are skipped, so their destination records
                        // are not written.
                        if (trunkedProfiles.Count() != 0)
                        {
                            IEnumerable<int> channelRecords = trunkedProfiles.Select(g => g.ChannelRecord).Distinct();
                            IEnumerable<int> trunkedProfileRecords = records.Select(g => g.RecordNumber);

                            // Now compare the distinct channel records to determine if we're dealing with a P25-IP network
                            // In 9100 code, if we have IP channels, the CAI channels are mapped at start of the list
                            // eg, CAI channels at 0,1,2,3 IP channels at 4,5,6 for a total of 7 RCH channel records
                            // The CAI network record 1 points to channel net record 1 ( a CAI channel)
                            // The IP network record 4 points to channel net record 7 (an IP channel)
                            // When changing the index to record, the value has to be incremented by 1
                            // eg, RCH value 0 points to Channel Assignment Channel Number record 1, which points to 
                            // Networked Channel Record  (contains channel network ID) 1.
                            foreach (int radioChannelIndex in channelRecords) // possible radio channel table indexes for regrouping
                            {
                                // A channel index qualifies when its radio channel record, index +
                                // 1, holds a network ID whose record number, ID + 1, belongs to
                                // this group. Example: index 0 reads record 1; a network ID of 3
                                // gives record 4, so index 0 is chosen if record 4 is in the
                                // group. The first qualifying index wins.
                                if (trunkedProfileRecords.Contains(srcProvider.Items[5].Fields["ChannelNetworkId"].get_ValueLong(radioChannelIndex + 1) + 1))
                                {
                                    correctChannelRecord = radioChannelIndex;
                                    break;
                                }
                            }

                            // Every record in the group is written, disabled ones included. With
                            // no qualifying index, each gets channel 0 and regrouping turned off.
                            foreach (DynamicRegroupProfileData g in records) // fix to correct channel
                            {
                                if (correctChannelRecord != -1)
                                {
                                    destProvider.Items[230].Fields["DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL"].set_ValueLong(g.RecordNumber, correctChannelRecord);
                                    destProvider.Items[230].Fields["DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE"].set_ValueLong(g.RecordNumber, 1);
                                }
                                else
                                {
                                    destProvider.Items[230].Fields["DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL"].set_ValueLong(g.RecordNumber, 0);
                                    destProvider.Items[230].Fields["DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE"].set_ValueLong(g.RecordNumber, 0);
                                }
                                
                                if (FieldsHaveChanged(srcProvider, destProvider, g.RecordNumber))
                                {
                                    // A name is added for each changed record, so the list can
                                    // repeat a name.
                                    networkNamesOfProfilesWithChangedValues.Add(
                                            srcProvider.Items[21].Fields["DSDBM_NETWORK_NAME_FOR_SERVICE_KIT"].get_ValueString(g.RecordNumber));
                                }
                            }
                        }
                    }
                    if (networkNamesOfProfilesWithChangedValues.Count > 0)
                    {
                        messenger.ShowTodoList(String.Format(Resources.DynamicRegroupingChannelAssignmentsHaveChanged, Environment.NewLine),
                                                networkNamesOfProfilesWithChangedValues);
                    }
                }
            }
        }

        /// <summary>
        /// True when the regrouping channel or the enable flag of this record differs between the
        /// two providers' item 230 tables.
        /// </summary>
        private bool FieldsHaveChanged(Iprovider sourceProvider, Iprovider destProvider, int recordNumber)
        {
            IdbItem sourceTrunkedSetup = sourceProvider.Items[230];
            IdbItem destTrunkedSetup = destProvider.Items[230];

            return sourceTrunkedSetup.Fields["DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL"].get_ValueLong(recordNumber) !=
                   destTrunkedSetup.Fields["DSDBM_APCO_TRUNKED_DYN_REGROUPING_CHANNEL"].get_ValueLong(recordNumber)
                   || sourceTrunkedSetup.Fields["DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE"].get_ValueLong(recordNumber) !=
                   destTrunkedSetup.Fields["DSDBM_APCO_TRUNKED_DYNAMIC_REGROUPING_ENABLE"].get_ValueLong(recordNumber);
        } 

        /// <summary>
        /// Checks only networks whose modulation type is 3. A hunt threshold is valid only if it
        /// lies between 5 and 20 and is a multiple of 5, i.e. 5, 10, 15 or 20. For example, 12
        /// fails because 12 % 5 = 2, and 25 fails for exceeding 20. One message covers all failing
        /// records, and the method then returns false; otherwise it returns true.
        /// </summary>
        public virtual bool CheckHuntThresholdRangeForDb452(Iprovider provider, ITransMessage messenger)
        {
            IdbItem apcoTrunkedSetup = provider.Items[230];
            IdbItem apcoNetwork = provider.Items[200];

            var invalidProfiles = apcoNetwork.RecordNumbers
                                    .Select(record => new { record, networkType = (cpapcv_networkModulationType_t)apcoNetwork.Fields["DSDBM_NETWORK_MODULATION_TYPE"].get_ValueLong(record) })
                                    .Select(a => new { a, huntThresholdValue = apcoTrunkedSetup.Fields["DSDBM_APCO_TRUNKED_HUNT_THRESHOLD"].get_ValueLong(a.record) })
                                    .Where(a => a.a.networkType == (cpapcv_networkModulationType_t)3)
                                    .Where(a => a.huntThresholdValue > 20 || a.huntThresholdValue < 5 || a.huntThresholdValue%5 != 0)
                                    .Select(a => a.a.record);
            if (invalidProfiles.Any())
            {
                // The limits 5 and 20 and the step 5 are passed as text arguments for the message.
                messenger.MsgBox(Resources.OneOrMoreNetworksHaveInvalidHuntThreshold, MsgBoxStyle.Exclamation,
                        Convert.ToString(5),
                        Convert.ToString(20),
                        Convert.ToString(5));
                return false;
            }
            return true;
        }
        #endregion // Shared methods
    }
}
