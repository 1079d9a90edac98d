/*
 * Describes the preset SDM strings data schema item and typed access to it for each record. The
 * item passes 112 and the partition to its base, then resolves four named handles. Each row
 * property reads or writes its record's cell through Parent at RecordNumber. Two columns are text
 * and use the string accessors, and two are plain ints.
 */
namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// Preset SDM Strings
    ///
    /// <para>
    /// Array entry type is DSDBM_MPT_PRESET_SDM_STRINGSRow ( <seealso
    /// cref="Garteno.DataSchema.Torso.DSDBM_MPT_PRESET_SDM_STRINGSRow" /> )
    /// </para>
    /// </summary>
    public class DSDBM_MPT_PRESET_SDM_STRINGS : DataSchemaItem<DSDBM_MPT_PRESET_SDM_STRINGSRow>
    {
        public readonly Types.IdbField DSDBM_MPT_PRESET_SDM_STRING;
        public readonly Types.IdbField DSDBM_MPT_PRESET_SDM_STRINGS_LABEL_REF;
        public readonly Types.IdbField DSDBM_MPT_SDM_STRINGS_NETWORK_ID;
        public readonly Types.IdbField DSDBM_MPT_PRESET_SDM_LABEL;

        /// <summary>
        /// Each string passed to GetField must match the schema column name exactly. The strings
        /// mirror the member names, so keep them in step when renaming.
        /// </summary>
        public DSDBM_MPT_PRESET_SDM_STRINGS(Types.IdbPartition partition)
            : base(112, partition)
        {
            DSDBM_MPT_PRESET_SDM_STRING = GetField("DSDBM_MPT_PRESET_SDM_STRING");
            DSDBM_MPT_PRESET_SDM_STRINGS_LABEL_REF = GetField("DSDBM_MPT_PRESET_SDM_STRINGS_LABEL_REF");
            DSDBM_MPT_SDM_STRINGS_NETWORK_ID = GetField("DSDBM_MPT_SDM_STRINGS_NETWORK_ID");
            DSDBM_MPT_PRESET_SDM_LABEL = GetField("DSDBM_MPT_PRESET_SDM_LABEL");
        }
    }

    /// <summary>
    /// This array entry type if for data schema items of type DSDBM_MPT_PRESET_SDM_STRINGS ( <seealso
    /// cref="Garteno.DataSchema.Torso.DSDBM_MPT_PRESET_SDM_STRINGS" /> )
    /// </summary>
    public class DSDBM_MPT_PRESET_SDM_STRINGSRow : Row<DSDBM_MPT_PRESET_SDM_STRINGS>
    {
        /// <summary>
        /// Text columns use get_ValueStringUnsafe and set_ValueStringUnsafe instead of the integer
        /// accessors. The value is passed through unchanged, with no length check or trimming in
        /// this code.
        /// </summary>
        public string DSDBM_MPT_PRESET_SDM_STRING
        {
            get
            {
                return Parent.DSDBM_MPT_PRESET_SDM_STRING.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_PRESET_SDM_STRING.set_ValueStringUnsafe(RecordNumber, value);
            }
        }

        /// <summary>
        /// This integer reference is read and written as a plain int. This code never resolves it,
        /// so it is not checked against DSDBM_MPT_PRESET_SDM_LABEL or against any other record.
        /// </summary>
        public int DSDBM_MPT_PRESET_SDM_STRINGS_LABEL_REF
        {
            get
            {
                return Parent.DSDBM_MPT_PRESET_SDM_STRINGS_LABEL_REF.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_PRESET_SDM_STRINGS_LABEL_REF.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_MPT_SDM_STRINGS_NETWORK_ID
        {
            get
            {
                return Parent.DSDBM_MPT_SDM_STRINGS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_SDM_STRINGS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        /// <summary>
        /// The label is stored apart from the label reference above, so setting one does not change
        /// the other.
        /// </summary>
        public string DSDBM_MPT_PRESET_SDM_LABEL
        {
            get
            {
                return Parent.DSDBM_MPT_PRESET_SDM_LABEL.get_ValueStringUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_PRESET_SDM_LABEL.set_ValueStringUnsafe(RecordNumber, value);
            }
        }
    }
}
