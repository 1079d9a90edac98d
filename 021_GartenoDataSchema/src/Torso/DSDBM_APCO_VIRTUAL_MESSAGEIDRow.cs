using Garteno.DataSchema;
using Types = Garteno.DataSchema.Types.V1_16;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Row view over the virtual message id table, with an int id and its text label.
    /// </summary>
    public class DSDBM_APCO_VIRTUAL_MESSAGEIDRow : Row<DSDBM_APCO_VIRTUAL_MESSAGEID>
    {
        /// <summary>
        /// The id is read and written as an int through ValueLongUnsafe, with no range check.
        /// </summary>
        public int DSDBM_APCO_VIRTUAL_MESSAGE_ID { get => Parent.DSDBM_APCO_VIRTUAL_MESSAGE_ID.ValueLongUnsafe[RecordNumber]; set => Parent.DSDBM_APCO_VIRTUAL_MESSAGE_ID.ValueLongUnsafe[RecordNumber] = value; }
        public string DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL { get => Parent.DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL.ValueStringUnsafe[RecordNumber]; set => Parent.DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL.ValueStringUnsafe[RecordNumber] = value; }
    }
}
