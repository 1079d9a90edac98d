/*
 * Links call list sets in item 234 to call strings in item 235 through the member set ID,
 * accepting every child record and including the key in the child list only.
 */
using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier.ForeignKeyRelationships
{
    public class PhoneCallForeignKeyRelationship : ParentChildForeignKeyRelationship
    {
        public PhoneCallForeignKeyRelationship() 
            : base(234, "DSDBM_APCO_PHONE_CALLLIST_SET_ID", "DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL", false,
                   235, "DSDBM_APCO_PHONE_CALL_STRING_ID", "DSDBM_APCO_PHONE_CALLID_VFIELD_LABEL", "DSDBM_APCO_PHONE_CALL_STRING_MEMBER_SET_ID", true)
        { }
    }
}
