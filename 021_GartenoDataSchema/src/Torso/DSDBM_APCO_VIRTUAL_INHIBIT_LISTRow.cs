/*
 * Row accessor for one inhibit list entry: two int properties read and write their fields at this
 * row's RecordNumber through Parent, and this class has no backing fields of its own.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_VIRTUAL_INHIBIT_LISTRow : Row<DSDBM_APCO_VIRTUAL_INHIBIT_LIST>
    {
        public int DSDBM_APCO_VIRTUAL_INHIBIT_PROFILE_ID { get => Parent.DSDBM_APCO_VIRTUAL_INHIBIT_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_VIRTUAL_INHIBIT_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); }
        public int DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID { get => Parent.DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID.set_ValueLongUnsafe(RecordNumber, value); }
    }
}
