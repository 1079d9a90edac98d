using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier
{
    public class NoiseBlanker
    {
        /// <summary>
        /// determines if noise blanker should be enabled
        /// </summary>
        /// <remarks>Noise blanker should be disabled for portables and for fleetmaps that use "high frequency radio band"</remarks>
        public virtual bool GetNoiseBlankerEnabledState(Iprovider provider)
        {
            if (CommonGlobals.IsPortable(provider))
            {
                return false;
            }

            // The band is read from record 1 of the infrastructure item; only VHF/UHF and VHF1
            // enable the blanker.
            var radioBand = (pcapps_radiobands_t)provider.Items[(int)dsdbm_items_item.DSDBM_INFRASTRUCTURE_GENERAL].Fields["Band_t9k"].get_ValueLong(1);
            return radioBand == (pcapps_radiobands_t)(-1) || radioBand == (pcapps_radiobands_t)(-1);
        }
    }
}
