/*
 * Binds an item, built from 1103 and a partition, to two fields found by the names "BurstID" and
 * "BurstSequence"; its rows are DSDBM_TX_CALL_SEQUENCESRow.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_TX_CALL_SEQUENCES
		:
		DataSchemaItem<DSDBM_TX_CALL_SEQUENCESRow>
	{
		public readonly IdbField DSDBM_1103_BURST_ID;
		public readonly IdbField DSDBM_1103_BURST_SEQUENCE;

		public DSDBM_TX_CALL_SEQUENCES(IdbPartition partition)
			: base(1103,partition)
		{
			this.DSDBM_1103_BURST_ID = GetField("BurstID");
			this.DSDBM_1103_BURST_SEQUENCE = GetField("BurstSequence");
		}
	}

}
