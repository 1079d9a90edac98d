/*
 * Row accessor for one protected trunking profile record: four int properties read and write
 * through Parent's field handles at RecordNumber.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILERow : Row<DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILE>
    {
        public int DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID { get => Parent.DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); }
        /// <summary>
        /// The talkgroup, call and site list ids are stored as plain ints. This class does not
        /// check that they point to existing rows, and writing one leaves the other three
        /// unchanged.
        /// </summary>
        public int DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID { get => Parent.DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID.set_ValueLongUnsafe(RecordNumber, value); }
        public int DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID { get => Parent.DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID.set_ValueLongUnsafe(RecordNumber, value); }
        public int DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID { get => Parent.DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID.set_ValueLongUnsafe(RecordNumber, value); }
    }
}
