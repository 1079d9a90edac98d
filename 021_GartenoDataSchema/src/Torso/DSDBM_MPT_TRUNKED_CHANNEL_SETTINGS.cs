/*
 * Exposes a trunked channel settings table as typed properties. The schema class, built with the
 * fixed number 102 and a partition, looks up eight columns by name, and the Row class reads and
 * writes them for one record through Parent and RecordNumber. Six of the columns surface as
 * dsdbm_enable_t, stored as integers and cast on every get and set. The network ID and the
 * lead-out delay stay plain integers.
 */
using Types;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_MPT_TRUNKED_CHANNEL_SETTINGS : DataSchemaItem<DSDBM_MPT_TRUNKED_CHANNEL_SETTINGSRow>
    {
        public readonly IdbField DSDBM_MPT_NOISE_BLANKER;
        public readonly IdbField DSDBM_MPT_COMPRESSION_ENABLED;
        public readonly IdbField DSDBM_MPT_EXPANSION_ENABLED;
        public readonly IdbField DSDBM_MPT_ANR;
        public readonly IdbField DSDBM_MPT_PRE_EMPHASIS_ENABLED;
        public readonly IdbField DSDBM_MPT_CHANNELS_NETWORK_ID;
        public readonly IdbField DSDBM_MPT_CHANNELS_SUBAUD_LEAD_OUT_DELAY;
        public readonly IdbField DSDBM_MPT_COMPANDING;

        /// <summary>
        /// The order of these lookups does not matter, since each handle depends only on its own
        /// name string.
        /// </summary>
        public DSDBM_MPT_TRUNKED_CHANNEL_SETTINGS(IdbPartition partition) : base(102, partition)
        {
            DSDBM_MPT_NOISE_BLANKER = GetField("DSDBM_MPT_NOISE_BLANKER");
            DSDBM_MPT_COMPRESSION_ENABLED = GetField("DSDBM_MPT_COMPRESSION_ENABLED");
            DSDBM_MPT_EXPANSION_ENABLED = GetField("DSDBM_MPT_EXPANSION_ENABLED");
            DSDBM_MPT_ANR = GetField("DSDBM_MPT_ANR");
            DSDBM_MPT_PRE_EMPHASIS_ENABLED = GetField("DSDBM_MPT_PRE_EMPHASIS_ENABLED");
            DSDBM_MPT_CHANNELS_NETWORK_ID = GetField("DSDBM_MPT_CHANNELS_NETWORK_ID");
            DSDBM_MPT_CHANNELS_SUBAUD_LEAD_OUT_DELAY = GetField("DSDBM_MPT_CHANNELS_SUBAUD_LEAD_OUT_DELAY");
            DSDBM_MPT_COMPANDING = GetField("DSDBM_MPT_COMPANDING");
        }
    }

    public class DSDBM_MPT_TRUNKED_CHANNEL_SETTINGSRow : Row<DSDBM_MPT_TRUNKED_CHANNEL_SETTINGS>
    {
        /// <summary>
        /// The setter stores (int)value as given, so any integer cast into the enum is written,
        /// whether or not it names a member.
        /// </summary>
        public dsdbm_enable_t DSDBM_MPT_NOISE_BLANKER
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_NOISE_BLANKER.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_NOISE_BLANKER.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_MPT_COMPRESSION_ENABLED
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_COMPRESSION_ENABLED.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_COMPRESSION_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_MPT_EXPANSION_ENABLED
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_EXPANSION_ENABLED.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_EXPANSION_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_MPT_ANR
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_ANR.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_ANR.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public dsdbm_enable_t DSDBM_MPT_PRE_EMPHASIS_ENABLED
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_PRE_EMPHASIS_ENABLED.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_PRE_EMPHASIS_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
        public int DSDBM_MPT_CHANNELS_NETWORK_ID
        {
            get { return Parent.DSDBM_MPT_CHANNELS_NETWORK_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_CHANNELS_NETWORK_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// A plain integer with no unit or range enforced here; the value reaches the field
        /// unchanged.
        /// </summary>
        public int DSDBM_MPT_CHANNELS_SUBAUD_LEAD_OUT_DELAY
        {
            get { return Parent.DSDBM_MPT_CHANNELS_SUBAUD_LEAD_OUT_DELAY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_CHANNELS_SUBAUD_LEAD_OUT_DELAY.set_ValueLongUnsafe(RecordNumber, value); }
        }
        /// <summary>
        /// Stored in its own column next to DSDBM_MPT_COMPRESSION_ENABLED and
        /// DSDBM_MPT_EXPANSION_ENABLED. This class writes each of them independently and applies no
        /// rule linking them.
        /// </summary>
        public dsdbm_enable_t DSDBM_MPT_COMPANDING
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_MPT_COMPANDING.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_MPT_COMPANDING.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }
    }
}
