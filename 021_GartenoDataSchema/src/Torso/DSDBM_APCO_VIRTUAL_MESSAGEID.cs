/*
 * Table definition for virtual message ids, holding handles for an int id field and a string label
 * field, each looked up by name once in the constructor.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_VIRTUAL_MESSAGEID : DataSchemaItem<DSDBM_APCO_VIRTUAL_MESSAGEIDRow>
    {
        public readonly Types.IdbField DSDBM_APCO_VIRTUAL_MESSAGE_ID;
        public readonly Types.IdbField DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL;
        
        public DSDBM_APCO_VIRTUAL_MESSAGEID(Types.IdbPartition partition) : base(1202, partition)
        {
            this.DSDBM_APCO_VIRTUAL_MESSAGE_ID = GetField("DSDBM_APCO_VIRTUAL_MESSAGE_ID");
            this.DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL = GetField("DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL");
        }
    }
}
