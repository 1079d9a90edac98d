/*
 * Table definition for virtual protected trunking profiles, holding handles for a profile id and
 * three list ids that are looked up by name in the constructor.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILE : DataSchemaItem<DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILERow>
    {
        public readonly Types.IdbField DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID;
        public readonly Types.IdbField DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID;
        public readonly Types.IdbField DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID;
        public readonly Types.IdbField DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID;
        
        /// <summary>
        /// The three list id fields are plain handles, and no check is made here that an id refers
        /// to an existing list.
        /// </summary>
        public DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKING_PROFILE(Types.IdbPartition partition) : base(1330, partition)
        {
            this.DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID = GetField("DSDBM_APCO_VIRTUAL_PROTECTED_TRUNKED_PROFILE_ID");
            this.DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID = GetField("DSDBM_APCO_VIRTUAL_PROTECTED_TALKGROUP_LIST_ID");
            this.DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID = GetField("DSDBM_APCO_VIRTUAL_PROTECTED_CALL_LIST_ID");
            this.DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID = GetField("DSDBM_APCO_VIRTUAL_PROTECTED_SITE_LIST_ID");
        }
    }
}
