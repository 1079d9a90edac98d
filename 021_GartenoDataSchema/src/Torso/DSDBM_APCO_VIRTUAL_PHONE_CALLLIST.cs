/*
 * Table definition for the virtual phone call list: three field handles, for the call string, the
 * call id and its label, are resolved by name when the object is built and are used by the row
 * class.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_VIRTUAL_PHONE_CALLLIST : DataSchemaItem<DSDBM_APCO_VIRTUAL_PHONE_CALLLISTRow>
    {
        public readonly Types.IdbField DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING;
        public readonly Types.IdbField DSDBM_APCO_VIRTUAL_PHONE_CALL_ID;
        public readonly Types.IdbField DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL;
        
        public DSDBM_APCO_VIRTUAL_PHONE_CALLLIST(Types.IdbPartition partition) : base(1235, partition)
        {
            this.DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING = GetField("DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING");
            this.DSDBM_APCO_VIRTUAL_PHONE_CALL_ID = GetField("DSDBM_APCO_VIRTUAL_PHONE_CALL_ID");
            this.DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL = GetField("DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL");
        }
    }
}
