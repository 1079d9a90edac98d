/*
 * Maps record type 74 in a partition onto three integer properties. The table class binds one
 * IdbField per column by name when it is built. The row class then reads and writes those fields
 * at the record number it holds. A row works only after its Parent table has been constructed,
 * because every accessor goes through a Parent field.
 */
using System.Diagnostics.CodeAnalysis;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Calibration
{
    public class DSDBM_CAL_MANDOWNRow : Row<DSDBM_CAL_MANDOWN>
    {
        // This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors

	public int DSDBM_ACCELEROMETER_X_DACVALUE { get { return Parent.DSDBM_ACCELEROMETER_X_DACVALUE.get_ValueLongUnsafe(m_nRecordNumber); } 
		// The setter writes straight to the record chosen by m_nRecordNumber. If the row is
		// pointed at another record, later reads and writes go to that record instead.
		set { Parent.DSDBM_ACCELEROMETER_X_DACVALUE.set_ValueLongUnsafe(m_nRecordNumber,value); }}

	public int DSDBM_ACCELEROMETER_Y_DACVALUE { get { return Parent.DSDBM_ACCELEROMETER_Y_DACVALUE.get_ValueLongUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_ACCELEROMETER_Y_DACVALUE.set_ValueLongUnsafe(m_nRecordNumber,value); }}

	public int DSDBM_PA_TEMP_ADCVALUE { get { return Parent.DSDBM_PA_TEMP_ADCVALUE.get_ValueLongUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_PA_TEMP_ADCVALUE.set_ValueLongUnsafe(m_nRecordNumber,value); }}

        #endregion
    }

    public class DSDBM_CAL_MANDOWN : DataSchemaItem<DSDBM_CAL_MANDOWNRow>
    {
        // This class contains accessors for all fields of DSDBM_CAL_MANDOWN
        #region Table Stuff

        public DSDBM_CAL_MANDOWN (IdbPartition partition) : base (74,partition)
        {
            	// Each string must match the column name in the schema. Here each one equals its
            	// member name.
            	DSDBM_ACCELEROMETER_X_DACVALUE = GetField("DSDBM_ACCELEROMETER_X_DACVALUE");
	DSDBM_ACCELEROMETER_Y_DACVALUE = GetField("DSDBM_ACCELEROMETER_Y_DACVALUE");
	DSDBM_PA_TEMP_ADCVALUE = GetField("DSDBM_PA_TEMP_ADCVALUE");
        }
        #endregion
        #region Field Declarations

		public readonly IdbField DSDBM_ACCELEROMETER_X_DACVALUE;

			public readonly IdbField DSDBM_ACCELEROMETER_Y_DACVALUE;

			public readonly IdbField DSDBM_PA_TEMP_ADCVALUE;

        #endregion
    }
}
