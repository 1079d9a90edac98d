/*
 * Describes the preferred NDD table of a partition and passes 123 to the base constructor. It
 * pairs the table with a row class whose four integer properties read and write that table's
 * columns for one record, through the handles resolved at construction.
 */
#pragma warning disable 109
using Types;


namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Data Schema file PREFERRED_NDD
    /// </summary>
    public class DSDBM_MPT_PREFERRED_NDD : DataSchemaItem<DSDBM_MPT_PREFERRED_NDDRow>
    {

        /// <summary>
        /// Length, priority and value are three separate columns of one record. Nothing in this
        /// class ties them together or checks them.
        /// </summary>
        public readonly IdbField DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH;
        public readonly IdbField DSDBM_MPT_PREFERRED_NDD_FIELD_PRIORITY;
        public readonly IdbField DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE;
        public readonly IdbField DSDBM_MPT_PREF_NDD_NETWORK_ID;

        /// <summary>
        /// Each handle is found by its exact column name. The network id column is spelled PREF_NDD
        /// rather than PREFERRED_NDD, and the string must match the stored name.
        /// </summary>
        public DSDBM_MPT_PREFERRED_NDD(IdbPartition partition) : base(123, partition)
        {
        DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH = GetField("DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH");
        DSDBM_MPT_PREFERRED_NDD_FIELD_PRIORITY = GetField("DSDBM_MPT_PREFERRED_NDD_FIELD_PRIORITY");
        DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE = GetField("DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE");
        DSDBM_MPT_PREF_NDD_NETWORK_ID = GetField("DSDBM_MPT_PREF_NDD_NETWORK_ID");
    }
    }
        /// <summary>
    /// Data Schema file PREFERRED_NDD
    /// </summary>
    public class DSDBM_MPT_PREFERRED_NDDRow : Row<DSDBM_MPT_PREFERRED_NDD>
    {
        /// <summary>
        /// Each getter and setter uses RecordNumber, so a row object reads and writes only its own
        /// record of the parent table.
        /// </summary>
        public int DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH { get { return Parent.DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_PREFERRED_NDD_FIELD_LENGTH.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_PREFERRED_NDD_FIELD_PRIORITY { get { return Parent.DSDBM_MPT_PREFERRED_NDD_FIELD_PRIORITY.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_PREFERRED_NDD_FIELD_PRIORITY.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE { get { return Parent.DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_PREFERRED_NDD_FIELD_VALUE.set_ValueLongUnsafe(RecordNumber, value); } }
        public int DSDBM_MPT_PREF_NDD_NETWORK_ID { get { return Parent.DSDBM_MPT_PREF_NDD_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_MPT_PREF_NDD_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); } }
    }
}
