/*
 * Binds two columns, "BurstID" as an int and "BurstSequence" as a string, for the item built with
 * 1106. Each row reads and writes them for its own RecordNumber through the parent's handles.
 */
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
namespace Garteno.DataSchema.Torso
{
    public class DSDBM_LEAD_IN_TONE_BURSTS : DataSchemaItem<DSDBM_LEAD_IN_TONE_BURSTSRow>
    {
        /// <summary>
        /// The 1106 in the member names matches the number passed to the base; the stored names
        /// carry no such prefix.
        /// </summary>
        public readonly IdbField DSDBM_1106_BURST_ID;
        public readonly IdbField DSDBM_1106_BURST_SEQUENCE;
        public DSDBM_LEAD_IN_TONE_BURSTS(IdbPartition partition)
            : base(1106, partition)
        {
            DSDBM_1106_BURST_ID = GetField("BurstID");
            DSDBM_1106_BURST_SEQUENCE = GetField("BurstSequence");
        }
    }
    public class DSDBM_LEAD_IN_TONE_BURSTSRow : Row<DSDBM_LEAD_IN_TONE_BURSTS>
    {
        public int DSDBM_1106_BURST_ID
        {
            get { return Parent.DSDBM_1106_BURST_ID.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_1106_BURST_ID.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public string DSDBM_1106_BURST_SEQUENCE
        {
            get { return Parent.DSDBM_1106_BURST_SEQUENCE.get_ValueStringUnsafe(RecordNumber);}
            set { Parent.DSDBM_1106_BURST_SEQUENCE.set_ValueStringUnsafe(RecordNumber, value);}
        }
    }
}
