/*
 * When adjustable PA is enabled, sets the active state to 1 on each digital IO config record whose
 * input pin ID is 33. Other records are left unchanged, and nothing changes when adjustable PA is
 * disabled.
 */
using Garteno.DataSchema;
using Types;

namespace Tiers.TxTriMode
{
    public class PASpeaker : T8200.PASpeaker
    {
        public virtual void BackwardsCompatibilityUpgradeAdjustablePA(Iprovider provider)
        {
            if(IsAdjustablePAEnabled(provider))
            {
                IdbItem crossBeltItem = provider.Items[(int) dsdbm_items_main.DSDBM_ITEM_NUM_DIGITALIO_CONFIG];
                foreach (int pPTRecord in crossBeltItem.RecordNumbers)
                {
                    if (crossBeltItem["DigitalIOInputPinID"].get_ValueLong(pPTRecord) == 33)
                    {
                        crossBeltItem["DigitalIOInputActiveState"].set_ValueLong(pPTRecord, 1);
                    }
                }
            }
        }
    }
}
