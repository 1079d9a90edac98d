/*
 * Has the same two-column shape as the other burst items, built here with 1105. A row reads and
 * writes "BurstID" as an int and "BurstSequence" as a string through the parent's handles at its
 * RecordNumber.
 */
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
namespace Garteno.DataSchema.Torso
{
    public class DSDBM_REPEATER_ACCESS_TONES : DataSchemaItem<DSDBM_REPEATER_ACCESS_TONESRow>
    {
        /// <summary>
        /// The lookup strings are identical to those of the 1104 and 1106 items; only the base
        /// number and the C# prefix tell the classes apart.
        /// </summary>
        public readonly IdbField DSDBM_1105_BURST_ID;
        public readonly IdbField DSDBM_1105_BURST_SEQUENCE;
        public DSDBM_REPEATER_ACCESS_TONES(IdbPartition partition)
            : base(1105, partition)
        {
            DSDBM_1105_BURST_ID = GetField("BurstID");
            DSDBM_1105_BURST_SEQUENCE = GetField("BurstSequence");
        }
    }
    public class DSDBM_REPEATER_ACCESS_TONESRow : Row<DSDBM_REPEATER_ACCESS_TONES>
    {
        public int DSDBM_1105_BURST_ID
        {
            get { return Parent.DSDBM_1105_BURST_ID.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_1105_BURST_ID.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public string DSDBM_1105_BURST_SEQUENCE
        {
            get { return Parent.DSDBM_1105_BURST_SEQUENCE.get_ValueStringUnsafe(RecordNumber);}
            set { Parent.DSDBM_1105_BURST_SEQUENCE.set_ValueStringUnsafe(RecordNumber, value);}
        }
    }
}
