/*
 * Resets the scanning icon display and the trunked default scanning state in record 1 to each
 * field's own default value.
 */
using T8200;
using Types;

namespace TxDmr
{
    public class ScanGroups
    {
        public void SetScanningSettingsToDefault(Types.Iprovider provider)
        {
            provider.get_Field("DSDBM_MPT_SCANNING_ICON_DISPLAY").set_ValueLong(1, provider.get_Field("DSDBM_MPT_SCANNING_ICON_DISPLAY").DefaultValueLong);
            provider.get_Field("DSDBM_TRUNKED_DEFAULT_SCANNING_STATE").set_ValueLong(1, provider.get_Field("DSDBM_TRUNKED_DEFAULT_SCANNING_STATE").DefaultValueLong);
        }
    }
}
