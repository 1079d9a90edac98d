/*
 * Before a write, sorts the MPT groups item by network ID, then group ident, then group prefix.
 */
using System;
using Garteno.Utilities;
using XpaCore;
using Garteno.DataSchema;
using Types;
using TxDmr;

namespace TxTriMode
{
  public class RadioUnitId : clsRadioUnitId
  {
    public virtual void OnPreWriteProcessing(Iprovider provider)
    {
        IdbItem tempItem;
        tempItem = (IdbItem)provider.Items[(Int32)XpaCore.dsdbm_items_main.DSDBM_MPT_GROUPS];
        tempItem.SortValuesByField(new string[] {"DSDBM_MPT_GROUPS_NETWORK_ID", "DSDBM_MPT_GROUP_IDENT", "DSDBM_MPT_GROUP_PREFIX"});
    }
  }
}
