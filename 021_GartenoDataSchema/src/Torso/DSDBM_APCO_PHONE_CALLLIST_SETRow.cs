/*
 * Typed row view over the phone call-list set table: each property reads or writes one field of
 * the parent table at this row's RecordNumber, and this class has no backing fields of its own.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_PHONE_CALLLIST_SETRow : Row<DSDBM_APCO_PHONE_CALLLIST_SET>
    {
        public int DSDBM_APCO_PHONE_CALLLIST_SET_ID { get => Parent.DSDBM_APCO_PHONE_CALLLIST_SET_ID.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_PHONE_CALLLIST_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
        public int DSDBM_APCO_PHONE_CALLLIST_SET_LABEL_POINTER { get => Parent.DSDBM_APCO_PHONE_CALLLIST_SET_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_PHONE_CALLLIST_SET_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
        /// <summary>
        /// The label is read and written through the string accessor pair, while the id and label
        /// pointer use the long accessors; writing one property leaves the other two fields
        /// unchanged.
        /// </summary>
        public string DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL { get => Parent.DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber); set => Parent.DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
    }
}
