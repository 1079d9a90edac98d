using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using TerminalSupportSoftwareResources.Properties;
using XpaCore;
using TierSupport;
using Types;
using System.Linq;

namespace Tiers.TxDmr
{
    public class HuntingParameters
    {
        #region Backwards Compatibility

        /// <summary>
        /// Removes duplicate entries for normal hunt channels per network.
        /// Required to transfer to older CPS versions
        /// </summary>
        public void RemoveDuplicateEntries(
            Iprovider provider)
        {

            var trunkedChannel =
                provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_RU_DMR_HUNT_CHANNELS];

            var huntChannelNumberField =
                trunkedChannel.Fields["DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER"];

            var networkIdField =
                trunkedChannel.Fields["DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID"];


            // Groups records by network ID and channel number, keeping the lowest record number in
            // each group as the one to keep.
            var distinctRecords =

                from @record in trunkedChannel.RecordNumbers
                let a = new { record, id = networkIdField.get_ValueLong(@record)}
                let channelNumber = huntChannelNumberField.get_ValueLong(a.record)
                group a.record by new { a.id, channelNumber } 
                into g
                select g.First();

            // All records excluding distinct records are duplicates & should be deleted
            for (int i = trunkedChannel.RecordCount; i >= 1; i--)
            {
                if (!distinctRecords.Contains(i))
                {
                    trunkedChannel.DeleteRecord(i);
                }
            }
        }

        /// <summary>
        /// Checks whether the current source DB contains more than 32 DMR hunt channels for any individual network.
        /// </summary>
        public virtual bool RequiresExtendedHuntListCapacity(
            Iprovider provider)
        {
            var networkHuntChannels = 
                provider.Torso().DSDBM_MPT_NORMAL_HUNT_CHANNELS;

            // True when any one network has more than 32 hunt channels. The total across all
            // networks does not matter.
            return networkHuntChannels.Select(r => r.DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID)
                .GroupBy(v => v)
                .Any(g => g.Count() > 32);

        }

        /// <summary>
        /// Prevents the Radio Unit data from downconversion if there are more than 32 hunt channels stored for any network
        /// </summary>
        public virtual bool BackwardsCompatibilityCheckHuntListSize(Iprovider sourceProvider, ITransMessage messenger)
        {
            // Downconversion stops here with a message, because the older database format cannot
            // hold more than 32 hunt channels for a network.
            if (RequiresExtendedHuntListCapacity(sourceProvider))
            {
                messenger.MsgBox(Resources.BackwardsCompatibilityTooManyHuntChannelsForDB, MsgBoxStyle.Exclamation);
                return false;
            }

            return true;
        }


        #endregion


    }


}
