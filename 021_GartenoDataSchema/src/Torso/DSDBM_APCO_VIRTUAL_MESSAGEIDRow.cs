/*
 * Row accessor for a message id record: the id goes through the long accessors and the label
 * through the string accessors, both at RecordNumber.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_VIRTUAL_MESSAGEIDRow : Row<DSDBM_APCO_VIRTUAL_MESSAGEID>
    {
        public int DSDBM_APCO_VIRTUAL_MESSAGE_ID { get => Parent.DSDBM_APCO_VIRTUAL_MESSAGE_ID.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_VIRTUAL_MESSAGE_ID.set_ValueLongUnsafe(RecordNumber, value); }
        public string DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL { get => Parent.DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL.get_ValueStringUnsafe(RecordNumber); set => Parent.DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL.set_ValueStringUnsafe(RecordNumber, value); }
    }
}
