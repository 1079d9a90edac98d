/*
 * Exposes a one-column table, looked up under "ReverseBCDLookup", that holds an iogpio_sysLineId_t
 * per record; the row property stores it as int and casts it back on read.
 */
using XpaCore;
using Types;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_BCD_LINE_ID : DataSchemaItem<DSDBM_BCD_LINE_IDRow>
	{
		public readonly IdbField DSDBM_GPI_BCD_LINE_ID;
		public DSDBM_BCD_LINE_ID(IdbPartition partition) : base(57, partition)
		{
			DSDBM_GPI_BCD_LINE_ID =  GetField("ReverseBCDLookup");
		}
	}

	public class DSDBM_BCD_LINE_IDRow : Row<DSDBM_BCD_LINE_ID>
	{
		public iogpio_sysLineId_t DSDBM_GPI_BCD_LINE_ID{ 
			set {
				Parent.DSDBM_GPI_BCD_LINE_ID.set_ValueLongUnsafe(RecordNumber, (int)value);
			}
			get
			{
				return (iogpio_sysLineId_t)Parent.DSDBM_GPI_BCD_LINE_ID.get_ValueLongUnsafe(RecordNumber);
			}
		}

	}
}
