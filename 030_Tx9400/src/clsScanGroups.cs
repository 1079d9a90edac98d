/*
 * Keeps zone scanning thresholds in step with the radio's global scanning threshold. Turning a
 * zone's use-global flag on copies the global value into that zone's record. Changing the global
 * value stores it in the first radio record, then copies it into every record whose use-global
 * flag is 1, in both the zone table and the raw zone item.
 */
using System;

using TM9000;
using XpaCore;
using Types;
using XpaGlobals;

namespace Tx9400
{
    public class clsScanGroups : TM9000.clsScanGroups
    {
        public bool HandleUseGlobalIndicatorStateChange(Itier tier, bool state, int recordNumber)
        {
            // Turning the flag off leaves the zone's current threshold as it is.
            if (state)
            {
                tier.CurrentProvider.Items[(int)XpaPublicTable.DSDBM_ZONES].Fields[clsXpaUiId.s_ScanningThresholdName].set_ValueLong(recordNumber,
                    tier.CurrentProvider.Items[(int)XpaPublicTable.DSDBM_RADIO].Fields[clsXpaUiId.s_GlobalScanningThresholdName].get_ValueLong(XpaGlobalField.DSDBM_FIRST_RECORD));
            }
            return true;
        }

        public bool ApplyGlobalScanningThresholdToSubscribers(Itier tier, object newValue)
        {
            int newThreshold;
            // A value that does not parse as an integer, such as "abc" or "12.5", returns false
            // and changes no threshold.
            if (!int.TryParse(Convert.ToString(newValue), out newThreshold))
                return false;

            tier.CurrentProvider.Items[(int)XpaPublicTable.DSDBM_RADIO].Fields[clsXpaUiId.s_GlobalScanningThresholdName].set_ValueLong(XpaGlobalField.DSDBM_FIRST_RECORD, newThreshold);
            SetScanningThreshold(tier.CurrentProvider.Items[(int)XpaPublicTable.DSDBM_ZONES], newThreshold);
            SetScanningThreshold(tier.CurrentProvider.Items[(int)XpaPublicConstant.DSDBM_ZONES_RAW], newThreshold);

            return true;
        }

        private void SetScanningThreshold(IdbItem item, int value)
        {
            for (int recordNr = 1; recordNr <= item.Fields[clsXpaUiId.s_ScanningThresholdName].RecordCount; recordNr++)
            {
                if (item.Fields[clsXpaUiId.s_ScanningThresholdUseGlobalName].get_ValueLong(recordNr) == 1)
                {
                    item.Fields[clsXpaUiId.s_ScanningThresholdName].set_ValueLong(recordNr, value);
                }
            }
        }
    }
}
