/*
 * Maps a table of network identity settings onto typed C# access. DSDBM_MPT_NETWORK_IDENTITY is
 * built against a partition and looks up each column handle once, by name. The matching Row class
 * exposes those columns as properties of a single record. Each row property reads or writes
 * through its Parent's handle, indexed by the row's RecordNumber, so the schema object must exist
 * before any row is used, and every row of the table shares the same handles. Enum-typed columns
 * are stored as integers and cast on every access.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Holds one readonly IdbField handle per column. They are assigned only in the constructor, so
    /// they stay bound to the columns found for the partition passed in.
    /// </summary>
    public class DSDBM_MPT_NETWORK_IDENTITY : DataSchemaItem<DSDBM_MPT_NETWORK_IDENTITYRow>
    {
        public readonly IdbField DSDBM_MPT_NETWORK_TYPE;
        public readonly IdbField DSDBM_MPT_NETWORK_SYNC_SEQUENCE;
        public readonly IdbField DSDBM_MPT_LA;
        public readonly IdbField DSDBM_MPT_LZ;
        public readonly IdbField DSDBM_MPT_LSIL;
        public readonly IdbField DSDBM_MPT_NPON;
        public readonly IdbField DSDBM_MPT_NPOFF;
        public readonly IdbField DSDBM_MPT_MULTIPLE_REGISTRATION;
        public readonly IdbField DSDBM_MPT_VALUE_OF_INFO_IN_RQR;
        public readonly IdbField DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID;
        public readonly IdbField DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX;

        /// <summary>
        /// Passes the fixed number 103 and the partition to the base class, then looks up each
        /// column by a string literal that repeats the field's own name. Renaming a field in C#
        /// leaves its lookup string unchanged, so the two must be edited together.
        /// </summary>
        public DSDBM_MPT_NETWORK_IDENTITY(IdbPartition partition) : base(103, partition)
        {
            DSDBM_MPT_NETWORK_TYPE = GetField("DSDBM_MPT_NETWORK_TYPE");
            DSDBM_MPT_NETWORK_SYNC_SEQUENCE = GetField("DSDBM_MPT_NETWORK_SYNC_SEQUENCE");
            DSDBM_MPT_LA = GetField("DSDBM_MPT_LA");
            DSDBM_MPT_LZ = GetField("DSDBM_MPT_LZ");
            DSDBM_MPT_LSIL = GetField("DSDBM_MPT_LSIL");
            DSDBM_MPT_NPON = GetField("DSDBM_MPT_NPON");
            DSDBM_MPT_NPOFF = GetField("DSDBM_MPT_NPOFF");
            DSDBM_MPT_MULTIPLE_REGISTRATION = GetField("DSDBM_MPT_MULTIPLE_REGISTRATION");
            DSDBM_MPT_VALUE_OF_INFO_IN_RQR = GetField("DSDBM_MPT_VALUE_OF_INFO_IN_RQR");
            DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID = GetField("DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID");
            DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX = GetField("DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX");
        }
    }

    /// <summary>
    /// Stores no values itself: each property goes to Parent with RecordNumber, so two row objects
    /// with the same parent and record number read and write the same data.
    /// </summary>
    public class DSDBM_MPT_NETWORK_IDENTITYRow : Row<DSDBM_MPT_NETWORK_IDENTITY>
    {
        public dsdbm_networkSignalling_t DSDBM_MPT_NETWORK_TYPE
        {
            // The stored integer is cast to the enum without a range check, so a value outside the
            // declared members comes back as an unnamed enum value instead of failing.
            get { return (dsdbm_networkSignalling_t)Parent.DSDBM_MPT_NETWORK_TYPE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_NETWORK_TYPE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public int DSDBM_MPT_NETWORK_SYNC_SEQUENCE
        {
            get { return Parent.DSDBM_MPT_NETWORK_SYNC_SEQUENCE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_NETWORK_SYNC_SEQUENCE.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_MPT_LA
        {
            get { return Parent.DSDBM_MPT_LA.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_LA.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_MPT_LZ
        {
            get { return Parent.DSDBM_MPT_LZ.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_LZ.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_MPT_LSIL
        {
            get { return Parent.DSDBM_MPT_LSIL.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_LSIL.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_MPT_NPON
        {
            get { return Parent.DSDBM_MPT_NPON.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_NPON.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_MPT_NPOFF
        {
            get { return Parent.DSDBM_MPT_NPOFF.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_NPOFF.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public dsdbm_enable_t DSDBM_MPT_MULTIPLE_REGISTRATION
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_MULTIPLE_REGISTRATION.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_MULTIPLE_REGISTRATION.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public int DSDBM_MPT_VALUE_OF_INFO_IN_RQR
        {
            get { return Parent.DSDBM_MPT_VALUE_OF_INFO_IN_RQR.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_VALUE_OF_INFO_IN_RQR.set_ValueLongUnsafe(RecordNumber, value); }
        }
        public int DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID
        {
            get { return Parent.DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_NETWORK_IDENTITY_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Kept in a separate string column from DSDBM_MPT_NETWORK_SYNC_SEQUENCE. Each setter
        /// writes only its own column, so this class does not keep the two in step.
        /// </summary>
        public string DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX
        {
            get { return Parent.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX.set_ValueStringUnsafe(RecordNumber, value); }
        }
    }
}
