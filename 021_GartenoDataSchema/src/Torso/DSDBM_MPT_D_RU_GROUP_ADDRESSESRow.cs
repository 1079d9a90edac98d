/*
 * Gives typed read and write access to one record of the RU group addresses table. Each property
 * forwards to the matching field handle on its parent table and passes this row's record number. A
 * row therefore holds no values of its own, and every read sees the value currently stored.
 * Integer columns use the long accessors, enumerated columns use the same accessors with a cast,
 * and text columns use the string accessors.
 */
#pragma warning disable 109
using Types;


namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Data Schema file RU_GROUP_ADDRESSES
    /// </summary>
    public class DSDBM_MPT_D_RU_GROUP_ADDRESSESRow : Row<DSDBM_MPT_D_RU_GROUP_ADDRESSES>
    {
        /// <summary>
        /// Prefix and ident are read and written as two plain integers. These setters do no range
        /// check and no check of the pair; the value goes straight to the handle.
        /// </summary>
        public int DSDBM_MPT_GROUP_PREFIX { get { return Parent.DSDBM_MPT_GROUP_PREFIX.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_PREFIX.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_GROUP_IDENT { get { return Parent.DSDBM_MPT_GROUP_IDENT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_IDENT.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// Enumerated columns are stored as integers. The getter casts without validation, so a
        /// stored number with no named member still comes back as that number. The setter stores
        /// the enum's underlying integer.
        /// </summary>
        public dsdbm_enable_t DSDBM_MPT_GROUP_USES_PREFIX_IDENT { get { return (dsdbm_enable_t)Parent.DSDBM_MPT_GROUP_USES_PREFIX_IDENT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_USES_PREFIX_IDENT.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public dsdbm_groupSelect_t DSDBM_MPT_GROUP_SELECT { get { return (dsdbm_groupSelect_t)Parent.DSDBM_MPT_GROUP_SELECT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_SELECT.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public int DSDBM_MPT_GROUP_SCAN_GROUP { get { return Parent.DSDBM_MPT_GROUP_SCAN_GROUP.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_SCAN_GROUP.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The crypto selection uses an enum type from the cpdmcr set rather than the dsdbm set,
        /// but it is stored and converted like the others.
        /// </summary>
        public cpdmcr_cryptoEnable_t DSDBM_MPT_GROUP_CRYPTO_SELECT { get { return (cpdmcr_cryptoEnable_t)Parent.DSDBM_MPT_GROUP_CRYPTO_SELECT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_CRYPTO_SELECT.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public int DSDBM_MPT_GROUPS_NETWORK_ID { get { return Parent.DSDBM_MPT_GROUPS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUPS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); } }
        public dsdbm_mptGroupIsSubscribed_t DSDBM_MPT_GROUP_IS_SUBSCRIBED { get { return (dsdbm_mptGroupIsSubscribed_t)Parent.DSDBM_MPT_GROUP_IS_SUBSCRIBED.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_IS_SUBSCRIBED.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public int DSDBM_MPT_GROUP_WORKGROUP_REF { get { return Parent.DSDBM_MPT_GROUP_WORKGROUP_REF.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_WORKGROUP_REF.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_GROUP_ZONE_REF { get { return Parent.DSDBM_MPT_GROUP_ZONE_REF.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_ZONE_REF.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The assignment-set flag and the assignment reference on the next line are separate
        /// columns, and setting one leaves the other untouched.
        /// </summary>
        public dsdbm_enable_t DSDBM_MPT_GROUP_ASSIGNMENT_REF_SET { get { return (dsdbm_enable_t)Parent.DSDBM_MPT_GROUP_ASSIGNMENT_REF_SET.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_ASSIGNMENT_REF_SET.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public int DSDBM_MPT_GROUP_ASSIGNMENT_REF { get { return Parent.DSDBM_MPT_GROUP_ASSIGNMENT_REF.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_ASSIGNMENT_REF.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The _UI prefix and ident columns are stored apart from the plain prefix and ident above,
        /// and nothing here copies a value between them.
        /// </summary>
        public int DSDBM_MPT_GROUP_PREFIX_UI { get { return Parent.DSDBM_MPT_GROUP_PREFIX_UI.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_PREFIX_UI.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_GROUP_NUMBER { get { return Parent.DSDBM_MPT_GROUP_NUMBER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_NUMBER.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_GROUP_IDENT_UI { get { return Parent.DSDBM_MPT_GROUP_IDENT_UI.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_GROUP_IDENT_UI.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_ANN_GRP_LEAD { get { return Parent.DSDBM_ANN_GRP_LEAD.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ANN_GRP_LEAD.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// Text columns use the handle's string accessors for the same record number, in the same
        /// way the integer columns use the long accessors.
        /// </summary>
        public string DSDBM_ANN_GRP_PREFIX { get { return Parent.DSDBM_ANN_GRP_PREFIX.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_ANN_GRP_PREFIX.set_ValueStringUnsafe(RecordNumber, value); } }
        public string DSDBM_ANN_GRP_FLEET { get { return Parent.DSDBM_ANN_GRP_FLEET.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_ANN_GRP_FLEET.set_ValueStringUnsafe(RecordNumber, value); } }
        public int DSDBM_ANN_GRP_UIID { get { return Parent.DSDBM_ANN_GRP_UIID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_ANN_GRP_UIID.set_ValueLongUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The scan group name is a string column held apart from the integer scan group above, so
        /// changing one does not change the other.
        /// </summary>
        public string DSDBM_DMR_GROUP_SCAN_GROUP_NAME { get { return Parent.DSDBM_DMR_GROUP_SCAN_GROUP_NAME.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_DMR_GROUP_SCAN_GROUP_NAME.set_ValueStringUnsafe(RecordNumber, value); } }
        /// <summary>
        /// The zone and workgroup names are plain text columns, and this row does nothing to tie
        /// them to the integer zone and workgroup references.
        /// </summary>
        public string DSDBM_GROUP_MEMBERSHIP_ZONE_NAME { get { return Parent.DSDBM_GROUP_MEMBERSHIP_ZONE_NAME.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_GROUP_MEMBERSHIP_ZONE_NAME.set_ValueStringUnsafe(RecordNumber, value); } }
        public string DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME { get { return Parent.DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_GROUP_MEMBERSHIP_WORKGROUP_NAME.set_ValueStringUnsafe(RecordNumber, value); } }
    }
}
