/*
 * Gives typed access to a two-column table that pairs an integer identity code with an integer
 * network ID. The schema class, built with the fixed number 104 and a partition, looks both
 * columns up by name. Each Row property then reads or writes its column for its own RecordNumber
 * through Parent.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_MPT_NETWORK_IDENTITY_CODES : DataSchemaItem<DSDBM_MPT_NETWORK_IDENTITY_CODESRow>
    {
        public readonly IdbField DSDBM_MPT_NETWORK_IDENTITY_CODE;
        public readonly IdbField DSDBM_MPT_NIC_NETWORK_ID;

        public DSDBM_MPT_NETWORK_IDENTITY_CODES(IdbPartition partition) : base(104, partition)
        {
            // Each lookup string matches its field name and must change with it.
            DSDBM_MPT_NETWORK_IDENTITY_CODE = GetField("DSDBM_MPT_NETWORK_IDENTITY_CODE");
            DSDBM_MPT_NIC_NETWORK_ID = GetField("DSDBM_MPT_NIC_NETWORK_ID");
        }
    }

    public class DSDBM_MPT_NETWORK_IDENTITY_CODESRow : Row<DSDBM_MPT_NETWORK_IDENTITY_CODES>
    {
        public int DSDBM_MPT_NETWORK_IDENTITY_CODE
        {
            get { return Parent.DSDBM_MPT_NETWORK_IDENTITY_CODE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_NETWORK_IDENTITY_CODE.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_MPT_NIC_NETWORK_ID
        {
            get { return Parent.DSDBM_MPT_NIC_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_NIC_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
    }
}
