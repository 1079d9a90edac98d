/*
 * Table definition for phone call strings. The constructor hands the base class a table number and
 * the partition, then resolves six fields by name. It keeps their handles in readonly fields, and
 * the matching row class reads and writes a record through them.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_PHONE_CALLSTRING : DataSchemaItem<DSDBM_APCO_PHONE_CALLSTRINGRow>
    {
        public readonly Types.IdbField DSDBM_APCO_PHONE_CALL_STRING;
        public readonly Types.IdbField DSDBM_APCO_PHONE_CALL_STRING_ID;
        public readonly Types.IdbField DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID;
        public readonly Types.IdbField DSDBM_APCO_PHONE_CALL_STRING_LABEL_POINTER;
        public readonly Types.IdbField DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL;
        public readonly Types.IdbField DSDBM_APCO_PHONE_CALL_STRING_VFIELD_LABEL;
        
        /// <summary>
        /// GetField is called only after the base constructor has run with this table number and
        /// partition. Each name string has to match the stored field name, because renaming a C#
        /// member here does not rename the stored field.
        /// </summary>
        public DSDBM_APCO_PHONE_CALLSTRING(Types.IdbPartition partition) : base(235, partition)
        {
            this.DSDBM_APCO_PHONE_CALL_STRING = GetField("DSDBM_APCO_PHONE_CALL_STRING");
            this.DSDBM_APCO_PHONE_CALL_STRING_ID = GetField("DSDBM_APCO_PHONE_CALL_STRING_ID");
            this.DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID = GetField("DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID");
            this.DSDBM_APCO_PHONE_CALL_STRING_LABEL_POINTER = GetField("DSDBM_APCO_PHONE_CALL_STRING_LABEL_POINTER");
            this.DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL = GetField("DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL");
            this.DSDBM_APCO_PHONE_CALL_STRING_VFIELD_LABEL = GetField("DSDBM_APCO_PHONE_CALL_STRING_VFIELD_LABEL");
        }
    }
}
