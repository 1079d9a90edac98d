/*
 * Exposes one table of a partitioned schema as a DataSchemaItem whose rows are
 * DSDBM_MPT_D_RU_GROUP_ADDRESSESRow objects. The constructor passes a fixed number and the
 * partition to the base class. It then looks up each column once by its exact name and keeps the
 * returned IdbField handle in a readonly field. Code that works with this table can use these
 * handles directly instead of repeating name lookups.
 */
using Garteno.DataSchema;
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_MPT_D_RU_GROUP_ADDRESSES : DataSchemaItem<DSDBM_MPT_D_RU_GROUP_ADDRESSESRow>
    {
        #region Construction & Destruction

        /// <summary>
        /// The base initializer runs before the body, so every GetField call below sees a fully
        /// built base. Each string must equal the column name exactly. Renaming a C# field does not
        /// change the name that is looked up.
        /// </summary>
        public DSDBM_MPT_D_RU_GROUP_ADDRESSES ( IdbPartition partition )
            : base ( 121, partition )
        {
            DSDBM_MPT_GROUP_PREFIX = GetField ( "DSDBM_MPT_GROUP_PREFIX" );
            DSDBM_MPT_GROUP_IDENT = GetField ( "DSDBM_MPT_GROUP_IDENT" );
            DSDBM_MPT_GROUP_USES_PREFIX_IDENT = GetField ( "DSDBM_MPT_GROUP_USES_PREFIX_IDENT" );
            DSDBM_MPT_GROUP_SELECT = GetField ( "DSDBM_MPT_GROUP_SELECT" );
            DSDBM_MPT_GROUP_SCAN_GROUP = GetField ( "DSDBM_MPT_GROUP_SCAN_GROUP" );
            DSDBM_MPT_GROUP_CRYPTO_SELECT = GetField ( "DSDBM_MPT_GROUP_CRYPTO_SELECT" );
            DSDBM_MPT_GROUPS_NETWORK_ID = GetField ( "DSDBM_MPT_GROUPS_NETWORK_ID" );
            DSDBM_MPT_GROUP_IS_SUBSCRIBED = GetField ( "DSDBM_MPT_GROUP_IS_SUBSCRIBED" );
            DSDBM_MPT_GROUP_WORKGROUP_REF = GetField ( "DSDBM_MPT_GROUP_WORKGROUP_REF" );
            DSDBM_MPT_GROUP_ZONE_REF = GetField ( "DSDBM_MPT_GROUP_ZONE_REF" );
            DSDBM_MPT_GROUP_ASSIGNMENT_REF_SET = GetField ( "DSDBM_MPT_GROUP_ASSIGNMENT_REF_SET" );
            DSDBM_MPT_GROUP_ASSIGNMENT_REF = GetField ( "DSDBM_MPT_GROUP_ASSIGNMENT_REF" );
            DSDBM_MPT_GROUP_PREFIX_UI = GetField ( "DSDBM_MPT_GROUP_PREFIX_UI" );
            DSDBM_MPT_GROUP_NUMBER = GetField ( "DSDBM_MPT_GROUP_NUMBER" );
            DSDBM_MPT_GROUP_IDENT_UI = GetField ( "DSDBM_MPT_GROUP_IDENT_UI" );
            DSDBM_ANN_GRP_LEAD = GetField ( "DSDBM_ANN_GRP_LEAD" );
            DSDBM_ANN_GRP_PREFIX = GetField ( "DSDBM_ANN_GRP_PREFIX" );
            DSDBM_ANN_GRP_FLEET = GetField ( "DSDBM_ANN_GRP_FLEET" );
            DSDBM_ANN_GRP_UIID = GetField ( "DSDBM_ANN_GRP_UIID" );
            DSDBM_DMR_GROUP_SCAN_GROUP_NAME = GetField ( "DSDBM_DMR_GROUP_SCAN_GROUP_NAME" );
            DSDBM_GROUP_MEMBERSHIP_ZONE_NAME = GetField ( "DSDBM_GROUP_MEMBERSHIP_ZONE_NAME" );
            DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME = GetField ( "DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME" );
        }

        #endregion Construction & Destruction

        /// <summary>
        /// These handles are readonly and assigned only in the constructor, so each instance
        /// resolves its columns once. Adding a column means declaring a field here and assigning it
        /// in the constructor; otherwise the field stays null.
        /// </summary>
        public readonly IdbField DSDBM_MPT_GROUP_PREFIX;
        public readonly IdbField DSDBM_MPT_GROUP_IDENT;
        public readonly IdbField DSDBM_MPT_GROUP_USES_PREFIX_IDENT;
        public readonly IdbField DSDBM_MPT_GROUP_SELECT;
        public readonly IdbField DSDBM_MPT_GROUP_SCAN_GROUP;
        public readonly IdbField DSDBM_MPT_GROUP_CRYPTO_SELECT;
        public readonly IdbField DSDBM_MPT_GROUPS_NETWORK_ID;
        public readonly IdbField DSDBM_MPT_GROUP_IS_SUBSCRIBED;
        public readonly IdbField DSDBM_MPT_GROUP_WORKGROUP_REF;
        public readonly IdbField DSDBM_MPT_GROUP_ZONE_REF;
        public readonly IdbField DSDBM_MPT_GROUP_ASSIGNMENT_REF_SET;
        public readonly IdbField DSDBM_MPT_GROUP_ASSIGNMENT_REF;
        public readonly IdbField DSDBM_MPT_GROUP_PREFIX_UI;
        public readonly IdbField DSDBM_MPT_GROUP_NUMBER;
        public readonly IdbField DSDBM_MPT_GROUP_IDENT_UI;
        public readonly IdbField DSDBM_ANN_GRP_LEAD;
        public readonly IdbField DSDBM_ANN_GRP_PREFIX;
        public readonly IdbField DSDBM_ANN_GRP_FLEET;
        public readonly IdbField DSDBM_ANN_GRP_UIID;
        public readonly IdbField DSDBM_DMR_GROUP_SCAN_GROUP_NAME;
        public readonly IdbField DSDBM_GROUP_MEMBERSHIP_ZONE_NAME;
        public readonly IdbField DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME;
    }
}
