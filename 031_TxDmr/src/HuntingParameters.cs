/*
 * Removes duplicate hunt channel records, keeping one record for each pair of network id and
 * channel number and deleting the rest.
 */
using System;
using System.Linq;
using Types;
using XpaCore;


namespace TxDmr
{
    /// <summary>
    /// This class contains misc fixes required to migrate from older files.
    /// </summary>
    public class HuntingParameters
    {  
        public void RemoveDuplicateEntries(Iprovider provider)
        {
            IdbItem hunt = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUMBER_MPT_DMR_HUNT];
            IdbField chanNum = hunt.Fields["DSDBM_MPT_NORMAL_HUNT_CHANNEL_NUMBER"];
            IdbField networkId = hunt.Fields["DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID"];

            // Groups records by network id and channel number and takes the first record of each
            // group, so this sequence lists the records that survive. Example: if records 1 and 3
            // both hold network 5, channel 7, record 1 is kept and record 3 is deleted.
            var olderRecordsToDelete = hunt.RecordNumbers
                .Select(record => new { @record, id = networkId.get_ValueLong(record) })
                .Select(c => new { c, channelNumber = chanNum.get_ValueLong(c.record) })
                .GroupBy(c => new { id = c.c.id, channelNumber = c.channelNumber }, c => c.c.record)
                .Select(g => g.First());

            // Walks record numbers from RecordCount down to 1, so any renumbering after a deletion
            // cannot shift records not yet visited.
            for (int record = hunt.RecordCount; record >= 1; record--)
            {
                if (!olderRecordsToDelete.Contains(record))
                    hunt.DeleteRecord(record);
            }
        }
    }
}
