/*
 * Resets the MPT scanning icon display and the trunked default scanning state to the schema
 * defaults of their fields, writing only record 1 of each.
 */
using Types;

namespace Tiers.TxDmr
{
    public class ScanGroups
    {
        public void SetScanningSettingsToDefault(Iprovider provider)
        {
            const int recordNumber = 1;
            var scanningIconDisplay = provider.get_Field("DSDBM_MPT_SCANNING_ICON_DISPLAY");
            scanningIconDisplay.set_ValueLong(recordNumber, scanningIconDisplay.DefaultValueLong);

            var defaultScanState = provider.get_Field("DSDBM_TRUNKED_DEFAULT_SCANNING_STATE");
            defaultScanState.set_ValueLong(recordNumber, defaultScanState.DefaultValueLong);
        }
    }
}
