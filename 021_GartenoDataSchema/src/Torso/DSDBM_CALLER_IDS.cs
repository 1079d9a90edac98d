/*
 * Gives an item, built from 1102 and a partition, two fields found by the names "BurstID" and
 * "BurstSequence". Each row reads and writes those fields at its own RecordNumber, so values live
 * in the parent's fields rather than in the row.
 */
using Garteno.DataSchema;
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_CALLER_IDS
		:
		DataSchemaItem<DSDBM_CALLER_IDSRow>
	{
		public readonly IdbField DSDBM_1102_BURST_ID;
		public readonly IdbField DSDBM_1102_BURST_SEQUENCE;

		public DSDBM_CALLER_IDS(IdbPartition partition)
			: base(1102,partition)
		{
			// The items built from 1101 and 1103 look up these same two field names.
			this.DSDBM_1102_BURST_ID = GetField("BurstID");
			this.DSDBM_1102_BURST_SEQUENCE = GetField("BurstSequence");
		}
	}

	public class DSDBM_CALLER_IDSRow : Row<DSDBM_CALLER_IDS>
	{
		public int DSDBM_1102_BURST_ID
		{
			get { return Parent.DSDBM_1102_BURST_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_1102_BURST_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}

		public string DSDBM_1102_BURST_SEQUENCE
		{
			get { return Parent.DSDBM_1102_BURST_SEQUENCE.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_1102_BURST_SEQUENCE.set_ValueStringUnsafe(RecordNumber, value); }
		}
	}

}
