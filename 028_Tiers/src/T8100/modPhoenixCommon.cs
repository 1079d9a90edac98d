/*
 * Provides shared lookups over the channel, network and free-format sequence tables.
 * GetChannelNetworkRecordNr turns a channel's network ID into the 1-based record number of the
 * matching network. GetChannelSigSysId uses that record to read the network's signalling ID from
 * the table at Items[21]. CountPopulatedFreeFormatSequencesForSigSys counts non-empty free-format
 * sequences tied to one signalling ID within the tier's allowed sequence range. The two Copy
 * methods move the radio tier string between the stored 0.RadioTier field and a derived UI field.
 */
#region Using directives
using System;
using Types;
using Garteno.DataSchema;
using Microsoft.VisualBasic;
#endregion

namespace Tiers.T8100
{
    #region Common Functions
    public static class modPhoenixCommon
    {

        public static int GetChannelNetworkRecordNr(Iprovider provider, int lngChannelRecordNr)
        {
            int GetChannelNetworkRecordNrRet = 0;

            int lngTemp = 0;
            int lngRecordNr = 0;
            int lngRecordCount = 0;

            // Get the NetworkID for the channelrecord
            lngTemp = provider.get_Field("ChannelNetworkId_t9k").get_ValueLong(lngChannelRecordNr);

            // Find the NetworkID in the NetworkID list
            GetChannelNetworkRecordNrRet = -1;
            // This is a linear scan from record 1. The first record whose NetworkID equals the
            // channel's value wins, and -1 is returned when none match or the list is empty.
            lngRecordCount = provider.get_Field("NetworkID").RecordCount;
            for (lngRecordNr = 1; lngRecordNr <= lngRecordCount; lngRecordNr++)
            {
                if (provider.get_Field("NetworkID").get_ValueLong(lngRecordNr) == lngTemp)
                {
                    GetChannelNetworkRecordNrRet = lngRecordNr;
                    break;
                }
            }

            return GetChannelNetworkRecordNrRet;
        }
        public static int GetChannelSigSysId(Iprovider provider, int lngChannelRecordNr)
        {
            int GetChannelSigSysIdRet = 0;

            int lngTemp = 0;

            // The record number found here is used directly as the network-table record below.
            int lngNetworkRecordNr = GetChannelNetworkRecordNr(provider, lngChannelRecordNr);

            lngTemp = provider.Items[21].Fields["SignallingType"].get_ValueLong(lngNetworkRecordNr);

            var withBlock = provider.Items[21];
            // A network whose signalling type is none has no signalling ID, so 0 is returned
            // instead of reading NetworkSignallingID.
            if (lngTemp == (int)cpcvnw_networkType_t.cpcvnw_networkType_none)
            {
                lngTemp = 0;
            }
            else
            {
                lngTemp = withBlock.Fields["NetworkSignallingID"].get_ValueLong(lngNetworkRecordNr);
            }

            GetChannelSigSysIdRet = lngTemp;
            return GetChannelSigSysIdRet;
        }
        public static int CountPopulatedFreeFormatSequencesForSigSys(Itier objTier, int lngSigSysId)
        {
            int CountPopulatedFreeFormatSequencesForSigSysRet = 0;

            int lngRecordNr = 0;
            int lngRecordCount = 0;

            int lngTemp = 0;

            // Get the number of sequences we have available for this tier
            int lngSequenceMinIndex = 0;
            int lngSequenceMaxIndex = 0;
            // Sequence ID ranges per tier: TM8100 accepts 0 to 3, and TM8200 accepts 1 to 100. Any
            // other tier name leaves both bounds at 0, so only sequence ID 0 is counted.
            switch (objTier.TierName)
            {
                case "TM8100":
                    lngSequenceMinIndex = 0;
                    lngSequenceMaxIndex = 3;
                    break;
                case "TM8200":
                    lngSequenceMinIndex = 1;
                    lngSequenceMaxIndex = 100;
                    break;
            }

            CountPopulatedFreeFormatSequencesForSigSysRet = 0;

            // Run through all the entries counting the ones that match
            IdbItem ffEx = objTier.CurrentProvider.Items[49];
            // Items[49] is read from the tier's current provider rather than from a provider
            // argument.
            lngRecordCount = ffEx.RecordCount;
            for (lngRecordNr = 1; lngRecordNr <= lngRecordCount; lngRecordNr++)
            {
                var withBlock = ffEx;

                // Check the sigsys to see if it matches
                // Convert the FreeFormatExtraSequenceTable.FreeFormSigSysID value to an integer (upgrading could have de-normalised another integer to 'v')
                lngTemp = (int)Conversion.Val((object)(withBlock.Fields["FreeFormSigSysID"].get_ValueLong(lngRecordNr)));
                if (lngTemp == lngSigSysId)
                {
                    // Yep - check the sequence number is in range
                    lngTemp = withBlock.Fields["FreeFormSeqID"].get_ValueLong(lngRecordNr);

                    // Both bounds are inclusive: for TM8100, sequence 3 counts and sequence 4 does
                    // not.
                    if ((lngTemp >= lngSequenceMinIndex & lngTemp <= lngSequenceMaxIndex))
                    {
                        // It is - check the sequence is not empty
                        if (!string.IsNullOrEmpty(withBlock.Fields["FreeFormSequence"].get_ValueString(lngRecordNr)))
                        {
                            // Its not - count it
                            CountPopulatedFreeFormatSequencesForSigSysRet = CountPopulatedFreeFormatSequencesForSigSysRet + 1;
                        }
                    }
                }
            }
            return CountPopulatedFreeFormatSequencesForSigSysRet;
        }

        /// <summary>
        /// Copies the stored 0.RadioTier string of a record into the derived field. CopyTierFromUI
        /// is the exact reverse on the same record number.
        /// </summary>
        public static void CopyTierToUI(Iprovider provider, string DerivedFieldID, int RecordNr)
        {
            provider.get_Field(DerivedFieldID).set_ValueString(RecordNr, provider.get_Field("0.RadioTier").get_ValueString(RecordNr));
        }
        public static void CopyTierFromUI(Iprovider provider, string DerivedFieldID, int RecordNr)
        {
            provider.get_Field("0.RadioTier").set_ValueString(RecordNr, provider.get_Field(DerivedFieldID).get_ValueString(RecordNr));
        }
    }

    #endregion
}
