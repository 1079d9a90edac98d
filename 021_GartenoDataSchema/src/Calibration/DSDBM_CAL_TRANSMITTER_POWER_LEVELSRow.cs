/*
 * Typed view of one record of item 40: each property reads or writes its column at this row's
 * RecordNumber through the parent's field objects.
 */
using ComVectorLib1;

namespace Garteno.DataSchema.Calibration {
  public class DSDBM_CAL_TRANSMITTER_POWER_LEVELSRow
    : Row<DSDBM_CAL_TRANSMITTER_POWER_LEVELS> {

    public VLong DSDBM_TX_POWER_CONTROL_VS_FREQUENCY {
      // RecordNumber is 1-based, since DataSchemaItem numbers rows from 1. A field left null by
      // GetField makes these accessors throw a NullReferenceException.
      get { return Parent.DSDBM_TX_POWER_CONTROL_VS_FREQUENCY.get_ValueNumListUnsafe(RecordNumber); }
      set { Parent.DSDBM_TX_POWER_CONTROL_VS_FREQUENCY.set_ValueNumListUnsafe(RecordNumber, value); }
    }

    public string DSDBM_PCA_FIELD_CAL_TX_POWER_CONTROL_VS_FREQUENCY {
      get { return Parent.DSDBM_PCA_FIELD_CAL_TX_POWER_CONTROL_VS_FREQUENCY.get_ValueStringUnsafe(RecordNumber); }
      set { Parent.DSDBM_PCA_FIELD_CAL_TX_POWER_CONTROL_VS_FREQUENCY.set_ValueStringUnsafe(RecordNumber, value); }
    }
  }
}
