/*
 * Built with 1104 and a partition, the item resolves "BurstID" and "BurstSequence" once in its
 * constructor. Each row forwards int and string reads and writes to those handles using its
 * RecordNumber.
 */
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
namespace Garteno.DataSchema.Torso
{
    public class DSDBM_STATUS_BURST : DataSchemaItem<DSDBM_STATUS_BURSTRow>
    {
        public readonly IdbField DSDBM_1104_BURST_ID;
        public readonly IdbField DSDBM_1104_BURST_SEQUENCE;
        public DSDBM_STATUS_BURST(IdbPartition partition)
            : base(1104, partition)
        {
            DSDBM_1104_BURST_ID = GetField("BurstID");
            DSDBM_1104_BURST_SEQUENCE = GetField("BurstSequence");
        }
    }
    public class DSDBM_STATUS_BURSTRow : Row<DSDBM_STATUS_BURST>
    {
        public int DSDBM_1104_BURST_ID
        {
            get { return Parent.DSDBM_1104_BURST_ID.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_1104_BURST_ID.set_ValueLongUnsafe(RecordNumber, value);}
        }
        /// <summary>
        /// The sequence string is passed through unchanged; this class neither parses nor checks
        /// its contents.
        /// </summary>
        public string DSDBM_1104_BURST_SEQUENCE
        {
            get { return Parent.DSDBM_1104_BURST_SEQUENCE.get_ValueStringUnsafe(RecordNumber);}
            set { Parent.DSDBM_1104_BURST_SEQUENCE.set_ValueStringUnsafe(RecordNumber, value);}
        }
    }
}
