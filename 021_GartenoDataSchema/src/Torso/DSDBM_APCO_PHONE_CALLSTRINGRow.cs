/*
 * Row accessor for the phone call string table: every property forwards to the matching field
 * handle on Parent, passing this row's RecordNumber, so reads and writes go straight to the stored
 * record. Three int properties use the long accessors and three string properties use the string
 * accessors.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_PHONE_CALLSTRINGRow : Row<DSDBM_APCO_PHONE_CALLSTRING>
    {
        public string DSDBM_APCO_PHONE_CALL_STRING { get => Parent.DSDBM_APCO_PHONE_CALL_STRING.get_ValueStringUnsafe(RecordNumber); set => Parent.DSDBM_APCO_PHONE_CALL_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        public int DSDBM_APCO_PHONE_CALL_STRING_ID { get => Parent.DSDBM_APCO_PHONE_CALL_STRING_ID.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_PHONE_CALL_STRING_ID.set_ValueLongUnsafe(RecordNumber, value); }
        public int DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID { get => Parent.DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID.set_ValueLongUnsafe(RecordNumber, value); }
        /// <summary>
        /// The label pointer and the two label strings are separate fields with separate handles;
        /// setting one of them here leaves the others unchanged.
        /// </summary>
        public int DSDBM_APCO_PHONE_CALL_STRING_LABEL_POINTER { get => Parent.DSDBM_APCO_PHONE_CALL_STRING_LABEL_POINTER.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_PHONE_CALL_STRING_LABEL_POINTER.set_ValueLongUnsafe(RecordNumber, value); }
        public string DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL { get => Parent.DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber); set => Parent.DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
        public string DSDBM_APCO_PHONE_CALL_STRING_VFIELD_LABEL { get => Parent.DSDBM_APCO_PHONE_CALL_STRING_VFIELD_LABEL.get_ValueStringUnsafe(RecordNumber); set => Parent.DSDBM_APCO_PHONE_CALL_STRING_VFIELD_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
    }
}
