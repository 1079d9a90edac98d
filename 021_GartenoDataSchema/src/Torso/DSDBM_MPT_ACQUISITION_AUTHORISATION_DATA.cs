/*
 * Binds the acquisition authorisation table of a partition to typed access. The schema class looks
 * up one field handle per column by name when it is constructed. The row class then reads and
 * writes those columns for its own record number through the parent's handles, so a row can only
 * work once its parent has been constructed.
 */
#pragma warning disable 109
using Types;


namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Data Schema file ACQUISITION_AUTHORISATION_DATA
    /// </summary>
    public class DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA : DataSchemaItem<DSDBM_MPT_ACQUISITION_AUTHORISATION_DATARow>
    {

        public readonly IdbField DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE;
        public readonly IdbField DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE;
        public readonly IdbField DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID;

        /// <summary>
        /// Passes 122 and the partition to the base constructor, then resolves each handle by its
        /// exact column name. The fields are readonly, so a handle not assigned here cannot be
        /// assigned later.
        /// </summary>
        public DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA(IdbPartition partition) : base(122, partition)
        {
        DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE = GetField("DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE");
        DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE = GetField("DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE");
        DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID = GetField("DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID");
    }
    }
        /// <summary>
    /// Data Schema file ACQUISITION_AUTHORISATION_DATA
    /// </summary>
    public class DSDBM_MPT_ACQUISITION_AUTHORISATION_DATARow : Row<DSDBM_MPT_ACQUISITION_AUTHORISATION_DATA>
    {
        /// <summary>
        /// Stored as an integer and cast to and from the enum type. The cast is not checked, so a
        /// stored number with no named member comes back unchanged.
        /// </summary>
        public dsdbm_acquisitionAuthorisationType_t DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE { get { return (dsdbm_acquisitionAuthorisationType_t)Parent.DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_ACQUISITION_AUTHORISATION_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); } }
        public int DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE { get { return Parent.DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_ACQUISITION_AUTHORISATION_CODE.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID { get { return Parent.DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_ACQUISITION_AUTHORISATION_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); } }
    }
}
