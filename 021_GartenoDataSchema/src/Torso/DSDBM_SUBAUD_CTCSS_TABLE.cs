/*
 * Maps schema item 50's one field to an int property; the table looks the field up by name once,
 * and each row reads and writes it.
 */
using ComVectorLib1;
using Types;


namespace Garteno.DataSchema.Torso {
	public class DSDBM_SUBAUD_CTCSS_TABLE : DataSchemaItem<DSDBM_SUBAUD_CTCSS_TABLERow> {
		public readonly IdbField DSDBM_SUBAUD_CTCSS_FREQUENCY_TABLE;
		public DSDBM_SUBAUD_CTCSS_TABLE(IdbPartition partition) : base(50, partition) {
			DSDBM_SUBAUD_CTCSS_FREQUENCY_TABLE=GetField("CTCSSFreq"); // no extra code
		}
	}

	public class DSDBM_SUBAUD_CTCSS_TABLERow : Row<DSDBM_SUBAUD_CTCSS_TABLE> {
		public int DSDBM_SUBAUD_CTCSS_FREQUENCY_TABLE {
			get {
				// Reads the slot for this row's RecordNumber from the field handle held by the
				// parent table.
				return Parent.DSDBM_SUBAUD_CTCSS_FREQUENCY_TABLE.get_ValueLongUnsafe(RecordNumber); // no extra code
			}
			set {
				Parent.DSDBM_SUBAUD_CTCSS_FREQUENCY_TABLE.set_ValueLongUnsafe(RecordNumber, value); // no extra code
			}
		}
	}
}
