/*
 * Gives typed access to the eight integer columns of record type 82 in a partition. Construction
 * binds each column to a readonly IdbField by name. Each row property reads or writes one of those
 * fields at the row's record number. No values are held in the row itself; they all pass through
 * the table object.
 */
using Types;
using ComVectorLib1; using System.Text.RegularExpressions;
using System.Diagnostics.CodeAnalysis;

namespace Garteno.DataSchema.Calibration
{
    /// <summary>
    /// For example, with the record number set to 5, reading DSDBM_FRAC_DENOM calls
    /// Parent.DSDBM_FRAC_DENOM.get_ValueLongUnsafe(5), and assigning it calls the matching setter
    /// for record 5.
    /// </summary>
    public class DSDBM_CAL_DIGITAL_BAND_INFORow : Row<DSDBM_CAL_DIGITAL_BAND_INFO>
    {
        // This class contains the accessors for one dsdbm record.
        // The caller must set RecordNumber to the record number for which it wants access.
        #region Field Accessors
	
	public int DSDBM_FCL_FREQ { get { return Parent.DSDBM_FCL_FREQ.get_ValueLongUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_FCL_FREQ.set_ValueLongUnsafe(m_nRecordNumber,value); }}
	
	public int DSDBM_REFERENCE_DIVIDER { get { return Parent.DSDBM_REFERENCE_DIVIDER.get_ValueLongUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_REFERENCE_DIVIDER.set_ValueLongUnsafe(m_nRecordNumber,value); }}
	
	public int DSDBM_FRAC_DENOM { get { return Parent.DSDBM_FRAC_DENOM.get_ValueLongUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_FRAC_DENOM.set_ValueLongUnsafe(m_nRecordNumber,value); }}
	
	public int DSDBM_PLL_FAST_TIMER_TX { get { return Parent.DSDBM_PLL_FAST_TIMER_TX.get_ValueLongUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_PLL_FAST_TIMER_TX.set_ValueLongUnsafe(m_nRecordNumber,value); }}
	
	public int DSDBM_PLL_FAST_TIMER_RX { get { return Parent.DSDBM_PLL_FAST_TIMER_RX.get_ValueLongUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_PLL_FAST_TIMER_RX.set_ValueLongUnsafe(m_nRecordNumber,value); }}
	
	public int DSDBM_TX_CHARGE_PUMP { get { return Parent.DSDBM_TX_CHARGE_PUMP.get_ValueLongUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_TX_CHARGE_PUMP.set_ValueLongUnsafe(m_nRecordNumber,value); }}
	
	public int DSDBM_RX_CHARGE_PUMP { get { return Parent.DSDBM_RX_CHARGE_PUMP.get_ValueLongUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_RX_CHARGE_PUMP.set_ValueLongUnsafe(m_nRecordNumber,value); }}
	
	public int DSDBM_DDS_OFFSET { get { return Parent.DSDBM_DDS_OFFSET.get_ValueLongUnsafe(m_nRecordNumber); } 
		set { Parent.DSDBM_DDS_OFFSET.set_ValueLongUnsafe(m_nRecordNumber,value); }}

        #endregion
    }

    /// <summary>
    /// The base constructor receives 82 and the partition and finishes before this constructor's
    /// body runs. So the GetField calls below work on an object already set up with both.
    /// </summary>
    public class DSDBM_CAL_DIGITAL_BAND_INFO : DataSchemaItem<DSDBM_CAL_DIGITAL_BAND_INFORow>
    {
        // This class contains accessors for all fields of DBID_DSDBM_CAL_DIGITAL_BAND_INFO
        #region Table Stuff

        public DSDBM_CAL_DIGITAL_BAND_INFO (IdbPartition partition) : base (82,partition)
        {
            	// Each lookup string here equals its member name. A new column needs three things:
            	// a readonly field, a GetField line here and a row property. Without all three,
            	// this code cannot reach it.
            	DSDBM_FCL_FREQ = GetField("DSDBM_FCL_FREQ");
	DSDBM_REFERENCE_DIVIDER = GetField("DSDBM_REFERENCE_DIVIDER");
	DSDBM_FRAC_DENOM = GetField("DSDBM_FRAC_DENOM");
	DSDBM_PLL_FAST_TIMER_TX = GetField("DSDBM_PLL_FAST_TIMER_TX");
	DSDBM_PLL_FAST_TIMER_RX = GetField("DSDBM_PLL_FAST_TIMER_RX");
	DSDBM_TX_CHARGE_PUMP = GetField("DSDBM_TX_CHARGE_PUMP");
	DSDBM_RX_CHARGE_PUMP = GetField("DSDBM_RX_CHARGE_PUMP");
	DSDBM_DDS_OFFSET = GetField("DSDBM_DDS_OFFSET");
        }
        #endregion
        #region Field Declarations

		public readonly IdbField DSDBM_FCL_FREQ;

			public readonly IdbField DSDBM_REFERENCE_DIVIDER;

			public readonly IdbField DSDBM_FRAC_DENOM;

			public readonly IdbField DSDBM_PLL_FAST_TIMER_TX;

			public readonly IdbField DSDBM_PLL_FAST_TIMER_RX;

			public readonly IdbField DSDBM_TX_CHARGE_PUMP;

			public readonly IdbField DSDBM_RX_CHARGE_PUMP;

			public readonly IdbField DSDBM_DDS_OFFSET;

        #endregion
    }
}
