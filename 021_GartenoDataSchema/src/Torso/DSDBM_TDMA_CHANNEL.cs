/*
 * Exposes the DSDBM_TDMA_CHANNEL schema item as typed per-record properties. The constructor
 * passes 81 and a partition to DataSchemaItem, then resolves each column handle by name with
 * GetField into readonly fields. DSDBM_TDMA_CHANNELRow forwards every get and set to those handles
 * on Parent, using its own RecordNumber. Several quantities are held twice, once as a number and
 * once as a string: the frequencies and the FFSK sync word. This layer stores each copy
 * independently and never derives one from the other.
 */
namespace Garteno.DataSchema.Torso
{
	#region Model
	/// <summary>
	/// This class provides a custom definition for the DSDBM_TDMA_CHANNEL Data Schema Item.
	/// </summary>
	public class DSDBM_TDMA_CHANNEL : DataSchemaItem<DSDBM_TDMA_CHANNELRow>
	{
        #region Convenience name reversal

        /// <summary>
        /// Each handle is assigned once in the constructor and read by the row properties through
        /// Parent.
        /// </summary>
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_TX_FREQUENCY;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_RX_FREQUENCY;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_BANDWIDTH;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_IS_BIRDIE_CHANNEL;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_PACKET_SIZE;
        /// <summary>
        /// This member and DSDBM_TDMA_FEC leave out the CHANNEL_ segment that the other names
        /// carry, and their lookup strings match them exactly, so renaming either member means
        /// editing its lookup string too.
        /// </summary>
        public readonly Types.IdbField DSDBM_TDMA_MOD_SCHEME;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_SCRAMBLER;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY;
        public readonly Types.IdbField DSDBM_TDMA_FEC;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_ID;
        /// <summary>
        /// The two _FREQ_UI fields are string columns apart from the integer frequency columns
        /// above, and the _HEX field sits apart from the integer sync word.
        /// </summary>
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_RX_FREQ_UI;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_TX_FREQ_UI;
        public readonly Types.IdbField DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX;

        /// <summary>
        /// The base constructor, with 81 and the partition, runs before these lookups, as C#
        /// requires.
        /// </summary>
        public DSDBM_TDMA_CHANNEL( Types.IdbPartition Partition ) : base( 81, Partition )
        {
            DSDBM_TDMA_CHANNEL_TX_FREQUENCY = GetField("DSDBM_TDMA_CHANNEL_TX_FREQUENCY");
            DSDBM_TDMA_CHANNEL_RX_FREQUENCY = GetField("DSDBM_TDMA_CHANNEL_RX_FREQUENCY");
            DSDBM_TDMA_CHANNEL_BANDWIDTH = GetField("DSDBM_TDMA_CHANNEL_BANDWIDTH");
            DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL = GetField("DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL");
            DSDBM_TDMA_CHANNEL_IS_BIRDIE_CHANNEL = GetField("DSDBM_TDMA_CHANNEL_IS_BIRDIE_CHANNEL");
            DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL = GetField("DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL");
            DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED = GetField("DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED");
            DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED = GetField("DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED");
            DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL = GetField("DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL");
            DSDBM_TDMA_CHANNEL_PACKET_SIZE = GetField("DSDBM_TDMA_CHANNEL_PACKET_SIZE");
            DSDBM_TDMA_MOD_SCHEME = GetField("DSDBM_TDMA_MOD_SCHEME");
            DSDBM_TDMA_CHANNEL_SCRAMBLER = GetField("DSDBM_TDMA_CHANNEL_SCRAMBLER");
            DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY = GetField("DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY");
            DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY = GetField("DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY");
            DSDBM_TDMA_FEC = GetField("DSDBM_TDMA_FEC");
            DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD = GetField("DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD");
            DSDBM_TDMA_CHANNEL_ID = GetField("DSDBM_TDMA_CHANNEL_ID");
            DSDBM_TDMA_CHANNEL_RX_FREQ_UI = GetField("DSDBM_TDMA_CHANNEL_RX_FREQ_UI");
            DSDBM_TDMA_CHANNEL_TX_FREQ_UI = GetField("DSDBM_TDMA_CHANNEL_TX_FREQ_UI");
            DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX = GetField("DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX");
        }

        #endregion
	}
	#endregion
	
    #region Convenience Row Definition
    /// <summary>
    /// This class provides a convenience layer over Row&lt;>.
	/// </summary>
    public class DSDBM_TDMA_CHANNELRow : Row<DSDBM_TDMA_CHANNEL>
    {
        #region Properties

        /// <summary>
        /// Integer column passed straight through. The value is not converted, scaled or
        /// range-checked here.
        /// </summary>
        public int DSDBM_TDMA_CHANNEL_TX_FREQUENCY
        {
            get { return Parent.DSDBM_TDMA_CHANNEL_TX_FREQUENCY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_TX_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// An independent column: writing the receive frequency does not touch
        /// DSDBM_TDMA_CHANNEL_RX_FREQ_UI.
        /// </summary>
        public int DSDBM_TDMA_CHANNEL_RX_FREQUENCY
        {
            get { return Parent.DSDBM_TDMA_CHANNEL_RX_FREQUENCY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_RX_FREQUENCY.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// The stored integer is cast to cpcmch_channelBandwidth_t unchecked, so a number with no
        /// matching enum member still comes back as an enum value.
        /// </summary>
        public cpcmch_channelBandwidth_t DSDBM_TDMA_CHANNEL_BANDWIDTH
        {
            get { return (cpcmch_channelBandwidth_t)Parent.DSDBM_TDMA_CHANNEL_BANDWIDTH.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_BANDWIDTH.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Uses the same unchecked integer-to-enum cast as the bandwidth property.
        /// </summary>
        public cpcmch_powerLevel_t DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL
        {
            get { return (cpcmch_powerLevel_t)Parent.DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_TX_POWER_LEVEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Six properties in this row share dsdbm_enable_t and are each stored as that enum's
        /// integer value. Any integer already stored is returned as is after the cast.
        /// </summary>
        public dsdbm_enable_t DSDBM_TDMA_CHANNEL_IS_BIRDIE_CHANNEL
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_TDMA_CHANNEL_IS_BIRDIE_CHANNEL.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_IS_BIRDIE_CHANNEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public dsdbm_enable_t DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_IS_USER_DEFINED_BIRDIE_CHANNEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public dsdbm_enable_t DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_NOISE_BLANKER_ENABLED.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public dsdbm_enable_t DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_COMPRESSION_DESIRED.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// The protocol is stored as an integer and cast to cpcmtd_tdmaOverAirProtocol_t, with no
        /// validation in this layer.
        /// </summary>
        public cpcmtd_tdmaOverAirProtocol_t DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL
        {
            get { return (cpcmtd_tdmaOverAirProtocol_t)Parent.DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_OVER_AIR_PROTOCOL.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// Plain integer, with no bounds check before it is written.
        /// </summary>
        public int DSDBM_TDMA_CHANNEL_PACKET_SIZE
        {
            get { return Parent.DSDBM_TDMA_CHANNEL_PACKET_SIZE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_PACKET_SIZE.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Maps the handle named DSDBM_TDMA_MOD_SCHEME, using the same unchecked enum cast as the
        /// other enum properties.
        /// </summary>
        public cpcmtd_tdmaModulationScheme_t DSDBM_TDMA_MOD_SCHEME
        {
            get { return (cpcmtd_tdmaModulationScheme_t)Parent.DSDBM_TDMA_MOD_SCHEME.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_MOD_SCHEME.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        public dsdbm_enable_t DSDBM_TDMA_CHANNEL_SCRAMBLER
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_TDMA_CHANNEL_SCRAMBLER.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_SCRAMBLER.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// The lead-in delay and the lead-out delay below are separate integer columns, and no
        /// relationship between them is enforced here.
        /// </summary>
        public int DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY
        {
            get { return Parent.DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_LEAD_IN_DELAY.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public int DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY
        {
            get { return Parent.DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_LEAD_OUT_DELAY.set_ValueLongUnsafe(RecordNumber, value); }
        }

        public dsdbm_enable_t DSDBM_TDMA_FEC
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_TDMA_FEC.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_FEC.set_ValueLongUnsafe(RecordNumber, (int)value); }
        }

        /// <summary>
        /// The integer sync word and DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX are written separately.
        /// Setting this one leaves the hex text unchanged, so callers keep the two in step
        /// themselves.
        /// </summary>
        public int DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD
        {
            get { return Parent.DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// Integer identifier column, with no uniqueness check in this layer.
        /// </summary>
        public int DSDBM_TDMA_CHANNEL_ID
        {
            get { return Parent.DSDBM_TDMA_CHANNEL_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_ID.set_ValueLongUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// A string column distinct from the integer DSDBM_TDMA_CHANNEL_RX_FREQUENCY. Nothing here
        /// converts between them.
        /// </summary>
        public string DSDBM_TDMA_CHANNEL_RX_FREQ_UI
        {
            get { return Parent.DSDBM_TDMA_CHANNEL_RX_FREQ_UI.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_RX_FREQ_UI.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// A string column distinct from DSDBM_TDMA_CHANNEL_TX_FREQUENCY, stored without any
        /// conversion or parsing.
        /// </summary>
        public string DSDBM_TDMA_CHANNEL_TX_FREQ_UI
        {
            get { return Parent.DSDBM_TDMA_CHANNEL_TX_FREQ_UI.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_TX_FREQ_UI.set_ValueStringUnsafe(RecordNumber, value); }
        }

        /// <summary>
        /// The string form held alongside the integer sync word. It is not parsed or checked
        /// against that integer when written.
        /// </summary>
        public string DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX
        {
            get { return Parent.DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX.get_ValueStringUnsafe(RecordNumber); }
            set { Parent.DSDBM_TDMA_CHANNEL_FFSK_SYNC_WORD_HEX.set_ValueStringUnsafe(RecordNumber, value); }
        }

        #endregion
    }
    #endregion
}
