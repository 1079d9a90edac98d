/*
 * Gives each DSDBM_TX_CALL_SEQUENCES record typed access: the burst ID as an int and the burst
 * sequence as a string, both read and written through the parent's fields at this row's
 * RecordNumber.
 */
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Types;
namespace Garteno.DataSchema.Torso
{
    public class DSDBM_TX_CALL_SEQUENCESRow : Row<DSDBM_TX_CALL_SEQUENCES>
    {
        public int DSDBM_1103_BURST_ID
        {
            get { return Parent.DSDBM_1103_BURST_ID.get_ValueLongUnsafe(RecordNumber);}
            set { Parent.DSDBM_1103_BURST_ID.set_ValueLongUnsafe(RecordNumber, value);}
        }
        public string DSDBM_1103_BURST_SEQUENCE
        {
            get { return Parent.DSDBM_1103_BURST_SEQUENCE.get_ValueStringUnsafe(RecordNumber);}
            set { Parent.DSDBM_1103_BURST_SEQUENCE.set_ValueStringUnsafe(RecordNumber, value);}
        }
    }
}
