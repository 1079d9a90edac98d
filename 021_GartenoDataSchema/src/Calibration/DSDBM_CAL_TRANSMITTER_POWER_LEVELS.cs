/*
 * Binds item 40 of the partition and looks up its two fields by name once, at construction.
 */
using ComVectorLib1;
using Types;

namespace Garteno.DataSchema.Calibration {
  
  public class DSDBM_CAL_TRANSMITTER_POWER_LEVELS
    : DataSchemaItem<DSDBM_CAL_TRANSMITTER_POWER_LEVELSRow> {

    public readonly IdbField DSDBM_TX_POWER_CONTROL_VS_FREQUENCY;

    public readonly IdbField DSDBM_PCA_FIELD_CAL_TX_POWER_CONTROL_VS_FREQUENCY;

    public DSDBM_CAL_TRANSMITTER_POWER_LEVELS(IdbPartition partition)
      : base(40, partition) {
      // GetField yields null when item 40 or this field name is absent, leaving the readonly field
      // null.
      DSDBM_TX_POWER_CONTROL_VS_FREQUENCY = GetField("DB_TX_POWER_CONTROL_VS_FREQUENCY");
      DSDBM_PCA_FIELD_CAL_TX_POWER_CONTROL_VS_FREQUENCY = GetField("CAL_TX_POWER_CONTROL_VS_FREQUENCY");
    }
  }
}
