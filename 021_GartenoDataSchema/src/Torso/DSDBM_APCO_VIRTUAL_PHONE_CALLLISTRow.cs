/*
 * Row accessor for a virtual phone call list record. The two string properties and the int id each
 * forward to their own field handle on Parent at RecordNumber, so setting the call string does not
 * change the id or the label.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_VIRTUAL_PHONE_CALLLISTRow : Row<DSDBM_APCO_VIRTUAL_PHONE_CALLLIST>
    {
        public string DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING { get => Parent.DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING.get_ValueStringUnsafe(RecordNumber); set => Parent.DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING.set_ValueStringUnsafe(RecordNumber, value); }
        public int DSDBM_APCO_VIRTUAL_PHONE_CALL_ID { get => Parent.DSDBM_APCO_VIRTUAL_PHONE_CALL_ID.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_VIRTUAL_PHONE_CALL_ID.set_ValueLongUnsafe(RecordNumber, value); }
        public string DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL { get => Parent.DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL.get_ValueStringUnsafe(RecordNumber); set => Parent.DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
    }
}
