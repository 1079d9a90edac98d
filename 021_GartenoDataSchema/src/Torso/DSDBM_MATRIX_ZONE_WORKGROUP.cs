/*
 * Resolves the twenty-two columns of the matrix zone/workgroup item, number 171 in the given
 * partition, into readonly IdbField handles. Its row type, DSDBM_MATRIX_ZONE_WORKGROUPRow, uses
 * these handles to read and write single records. The constructor passes 171 and the partition to
 * the base class and then fetches each handle by its exact column name. Because the fields are
 * readonly and set only in the constructor, each handle stays fixed for the object's lifetime, and
 * any code holding the item can share them.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_MATRIX_ZONE_WORKGROUP : DataSchemaItem<DSDBM_MATRIX_ZONE_WORKGROUPRow>
    {
        /// <summary>
        /// The first ten handles carry the DSDBM_MATRIX prefix and the remaining twelve the
        /// DSDBM_VIRTUAL_MATRIX prefix. Both groups are fetched from the same item, 171.
        /// </summary>
        public readonly IdbField DSDBM_MATRIX_NETWORK_ID;
        public readonly IdbField DSDBM_MATRIX_WORKGROUP_REF;
        public readonly IdbField DSDBM_MATRIX_ZONE_REF;
        public readonly IdbField DSDBM_MATRIX_ELEMENT_TYPE;
        public readonly IdbField DSDBM_MATRIX_ELEMENT_REF;
        public readonly IdbField DSDBM_MATRIX_ELEMENT_LABEL;
        public readonly IdbField DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME;
        public readonly IdbField DSDBM_MATRIX_ELEMENT_GROUP_USES_PREFIX_IDENT;
        public readonly IdbField DSDBM_MATRIX_ELEMENT_CRYPTO_SELECT;
        public readonly IdbField DSDBM_MATRIX_ELEMENT_RCGA;
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME;
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE;
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP;
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME;
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME;
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX;
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT;
        /// <summary>
        /// This name drops the ASSIGNMENT part its neighbours carry. Its GetField string matches
        /// the field name exactly, so a rename has to change both.
        /// </summary>
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER;
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING;
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK;
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP;
        public readonly IdbField DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE;

        /// <summary>
        /// The number 171 selects this item, while the sibling items in this namespace pass their
        /// own numbers (170 for workgroups, 184 for DMR encryption). A constructor copied without
        /// changing the number would hand the base class another item's number.
        /// </summary>
        public DSDBM_MATRIX_ZONE_WORKGROUP(IdbPartition partition) : base(171, partition)
        {
            // Handles are fetched in declaration order, but nothing below depends on that order,
            // since each GetField call stands alone.
            DSDBM_MATRIX_NETWORK_ID = GetField("DSDBM_MATRIX_NETWORK_ID");
            DSDBM_MATRIX_WORKGROUP_REF = GetField("DSDBM_MATRIX_WORKGROUP_REF");
            DSDBM_MATRIX_ZONE_REF = GetField("DSDBM_MATRIX_ZONE_REF");
            DSDBM_MATRIX_ELEMENT_TYPE = GetField("DSDBM_MATRIX_ELEMENT_TYPE");
            DSDBM_MATRIX_ELEMENT_REF = GetField("DSDBM_MATRIX_ELEMENT_REF");
            DSDBM_MATRIX_ELEMENT_LABEL = GetField("DSDBM_MATRIX_ELEMENT_LABEL");
            DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME = GetField("DSDBM_MATRIX_ELEMENT_REPLACE_WORKGROUP_NAME");
            DSDBM_MATRIX_ELEMENT_GROUP_USES_PREFIX_IDENT = GetField("DSDBM_MATRIX_ELEMENT_GROUP_USES_PREFIX_IDENT");
            DSDBM_MATRIX_ELEMENT_CRYPTO_SELECT = GetField("DSDBM_MATRIX_ELEMENT_CRYPTO_SELECT");
            DSDBM_MATRIX_ELEMENT_RCGA = GetField("DSDBM_MATRIX_ELEMENT_RCGA");
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_NAME");
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_ZONE");
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CONVENTIONAL_CHANNEL_OR_GROUP");
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME");
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME");
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_PREFIX");
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_TALKGROUP_INDIVIDUAL_IDENT");
            DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER = GetField("DSDBM_VIRTUAL_MATRIX_MPT1343_NUMBER");
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_DIAL_STRING");
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_NETWORK");
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_WORKGROUP");
            DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE = GetField("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_CROSS_MAPPING_ZONE");
        }
    }
}
