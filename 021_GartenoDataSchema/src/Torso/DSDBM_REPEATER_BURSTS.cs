/*
 * Gives an item, built from 1101 and a partition, two fields found by the names "BurstID" and
 * "BurstSequence". Each row reads and writes those fields at its RecordNumber on the parent, so a
 * row holds no values itself.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_REPEATER_BURSTS
		:
		DataSchemaItem<DSDBM_REPEATER_BURSTSRow>
	{
		public readonly IdbField DSDBM_BURST_ID;
		public readonly IdbField DSDBM_BURST_SEQUENCE;

		public DSDBM_REPEATER_BURSTS(IdbPartition partition)
			: base(1101,partition)
		{
			this.DSDBM_BURST_ID = GetField("BurstID");
			this.DSDBM_BURST_SEQUENCE = GetField("BurstSequence");
		}
	}

	public class DSDBM_REPEATER_BURSTSRow : Row<DSDBM_REPEATER_BURSTS>
	{
		/// <summary>
		/// The stored value is passed straight through as int, with no range check.
		/// </summary>
		public int DSDBM_BURST_ID
		{
			get { return Parent.DSDBM_BURST_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_BURST_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}

		public string DSDBM_BURST_SEQUENCE
		{
			get { return Parent.DSDBM_BURST_SEQUENCE.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_BURST_SEQUENCE.set_ValueStringUnsafe(RecordNumber, value); }
		}
	}

}
