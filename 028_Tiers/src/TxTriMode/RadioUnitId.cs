/*
 * Before a write, sorts the MPT1327 group records, passing the network ID, group ident and group
 * prefix field names in that order.
 */
using Types;
using Garteno.DataSchema;

namespace Tiers.TxTriMode
{
    public class RadioUnitId : TxDmr.RadioUnitId
    {
        public virtual void OnPreWriteProcessing(Iprovider provider)
        {
            IdbItem item = provider.Items[(int)dsdbm_items_main.DSDBM_ITEM_NUM_MPT1327_GROUPS];
            item.SortValuesByField("DSDBM_MPT_GROUPS_NETWORK_ID", "DSDBM_MPT_GROUP_IDENT",
                "DSDBM_MPT_GROUP_PREFIX");
        }
    }
}
