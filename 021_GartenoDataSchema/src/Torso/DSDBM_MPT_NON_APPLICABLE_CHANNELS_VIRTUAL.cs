/*
 * Gives typed access to the MPT non-applicable channels schema item read from a given partition.
 * The schema class looks up five field handles by name in its constructor, and the row class
 * exposes each one as a read-write int for its own RecordNumber through Parent. Values are neither
 * cached nor checked, so each get or set reaches the field store directly.
 */
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// The generic argument ties this schema item to DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUALRow.
    /// </summary>
    public class DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUAL : DataSchemaItem<DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUALRow>
    {
        /// <summary>
        /// The FROM and TO fields are declared in pairs, one pair with the IDT suffix and one
        /// without.
        /// </summary>
        public readonly IdbField DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT;
        public readonly IdbField DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT;
        public readonly IdbField DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM;
        public readonly IdbField DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO;
        /// <summary>
        /// This network field uses the abbreviated CHANS spelling in both its C# name and its
        /// lookup string, unlike the CHANNEL spelling of the other four fields.
        /// </summary>
        public readonly IdbField DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID;

        /// <summary>
        /// The base constructor receives 1210 together with the partition.
        /// </summary>
        public DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUAL(IdbPartition partition)
            : base(1210, partition)
        {
            // Each lookup string must keep the exact spelling the schema uses, including CHANS in
            // the last one.
            DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT = GetField("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT");
            DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT = GetField("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT");
            DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM = GetField("DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM");
            DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO = GetField("DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO");
            DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID = GetField("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID");
        }
    }

    /// <summary>
    /// All five properties are int pass-throughs to Parent's handles at RecordNumber, with no enum
    /// or string conversions.
    /// </summary>
    public class DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUALRow : Row<DSDBM_MPT_NON_APPLICABLE_CHANNELS_VIRTUAL>
    {
        /// <summary>
        /// The FROM and TO values are read and written separately, so nothing here keeps FROM no
        /// greater than TO.
        /// </summary>
        public int DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT
        {
            get
            {
                return Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM_IDT.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT
        {
            get
            {
                return Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO_IDT.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        /// <summary>
        /// Setting FROM does not touch TO. Callers that want the two to change together must set
        /// both.
        /// </summary>
        public int DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM
        {
            get
            {
                return Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_FROM.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        public int DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO
        {
            get
            {
                return Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_NON_APPLICABLE_CHANNEL_TO.set_ValueLongUnsafe(RecordNumber, value);
            }
        }

        /// <summary>
        /// The network field is read and written as a plain integer, the same way as the network
        /// field of the MPT address book row.
        /// </summary>
        public int DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID
        {
            get
            {
                return Parent.DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber);
            }
            set
            {
                Parent.DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value);
            }
        }
    }
}
