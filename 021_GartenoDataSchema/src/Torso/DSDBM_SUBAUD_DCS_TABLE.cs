/*
 * Exposes a one-column table of int codewords looked up under "DCSCodeword". The constructor
 * passes 61 and the partition to the base, and the row property reads and writes the value at its
 * RecordNumber.
 */
using Types;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_SUBAUD_DCS_TABLE : DataSchemaItem<DSDBM_SUBAUD_DCS_TABLERow>
	{
		public readonly IdbField DSDBM_SUBAUD_DCS_CODEWORD_TABLE;
		public DSDBM_SUBAUD_DCS_TABLE(IdbPartition partition) : base(61, partition)
		{
			DSDBM_SUBAUD_DCS_CODEWORD_TABLE =  GetField("DCSCodeword");
		}
	}

	public class DSDBM_SUBAUD_DCS_TABLERow : Row<DSDBM_SUBAUD_DCS_TABLE>
	{
		public int DSDBM_SUBAUD_DCS_CODEWORD_TABLE{ 
			set {
				Parent.DSDBM_SUBAUD_DCS_CODEWORD_TABLE.set_ValueLongUnsafe(RecordNumber, value);
			}
			get
			{
				return Parent.DSDBM_SUBAUD_DCS_CODEWORD_TABLE.get_ValueLongUnsafe(RecordNumber);
			}
		}

	}
}
