/*
 * Describes one schema item, identified by the number 1123 within a given partition, and exposes
 * its columns as named field handles for rows of type DSDBM_CHANNELS_IN_ZONERow. The constructor
 * passes the number and partition to the DataSchemaItem base. It then resolves each column once
 * through GetField by its string name and stores the result in a readonly field. Callers reach
 * columns through these fields rather than by string, so the string passed to GetField is the only
 * link between a C# field and its column.
 */
using Types;
using Garteno.DataSchema;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso {
    /// <summary>
    /// The generic argument ties this item to its row type, so the base class works with
    /// DSDBM_CHANNELS_IN_ZONERow values. This class adds only the column handles and the lookups
    /// that fill them.
    /// </summary>
    public class DSDBM_CHANNELS_IN_ZONE : DataSchemaItem<DSDBM_CHANNELS_IN_ZONERow> {
        /// <summary>
        /// Each handle is readonly, so it is set once in the constructor and cannot be reassigned
        /// afterwards. A new column needs both a declaration here and a GetField assignment in the
        /// constructor, or its handle stays null.
        /// </summary>
        public readonly IdbField DSDBM_GENERATE_BIRDIE_FLAG;
        public readonly IdbField DSDBM_CHANNEL_LABEL;
        /// <summary>
        /// The 1123 in this field name, and in the bandwidth field name below, matches the number
        /// the constructor passes to the base class.
        /// </summary>
        public readonly IdbField DSDBM_1123_ZONE_ID;
        public readonly IdbField DSDBM_CHANNEL_IDTRACKER;
        public readonly IdbField DSDBM_IS_BIRDIE_CHANNEL;
        public readonly IdbField DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL;
        public readonly IdbField DSDBM_IS_DATA_CHANNEL;
        public readonly IdbField DSDBM_SW_DECRYPTION_ENABLED;
        public readonly IdbField DSDBM_SW_ENCRYPTION_ENABLED;
        public readonly IdbField DSDBM_HIDDEN_CHANNEL;
        public readonly IdbField DSDBM_NOISE_BLANKER;
        public readonly IdbField DSDBM_MIC_EQUALISATION;
        public readonly IdbField DSDBM_SPEAKER_EQUALISATION;
        public readonly IdbField DSDBM_TX_COMPRESSION;
        public readonly IdbField DSDBM_RECEPTION_EXPANSION;
        public readonly IdbField DSDBM_CHANNEL_COMPANDING;
        public readonly IdbField DSDBM_T99INDIVIDUAL_CALL_RECEIVE;
        public readonly IdbField DSDBM_T99GROUP_CALL_RECEIVE;
        public readonly IdbField DSDBM_T99ALL_CALL_RECEIVE;
        public readonly IdbField DSDBM_CHANNEL_T99TONE_TABLE;
        public readonly IdbField DSDBM_RX_DECODE_ONE_ENABLED;
        public readonly IdbField DSDBM_RX_DECODE_TWO_ENABLED;
        public readonly IdbField DSDBM_GROUP_CALL_DECODE;
        /// <summary>
        /// The _UI and plain frequency fields are separate columns looked up under separate names,
        /// as are the network ID and NAC pairs further down. This class does no conversion or
        /// syncing between the two members of a pair.
        /// </summary>
        public readonly IdbField DSDBM_CHANNEL_TX_FREQ_UI;
        public readonly IdbField DSDBM_CHANNEL_TX_FREQ;
        public readonly IdbField DSDBM_CHANNEL_RX_FREQ_UI;
        public readonly IdbField DSDBM_CHANNEL_RX_FREQ;
        public readonly IdbField DSDBM_1123_CHANNEL_BANDWIDTH;
        public readonly IdbField DSDBM_TX_INHIBIT;
        public readonly IdbField DSDBM_RX_BUSY_DETECT;
        public readonly IdbField DSDBM_TX_SUBAUDIBLE_TYPE;
        public readonly IdbField DSDBM_RX_SUBAUDIBLE_TYPE;
        public readonly IdbField DSDBM_TX_SIGNALLING_UI;
        public readonly IdbField DSDBM_TX_SUBAUDIBLE_INDEX;
        public readonly IdbField DSDBM_RX_SIGNALLING_UI;
        public readonly IdbField DSDBM_RX_SUBAUDIBLE_INDEX;
        public readonly IdbField DSDBM_CHANNEL_NETWORK_ID;
        public readonly IdbField DSDBM_CHANNEL_NETWORK_ID_UI;
        public readonly IdbField DSDBM_TX_POWER;
        /// <summary>
        /// The C# names of the repeater access tone and lead-in tone fields differ from their
        /// lookup strings. The strings are shorter, and the lead-in pair's strings contain hyphens,
        /// so search by the string rather than the field name when tracing a column.
        /// </summary>
        public readonly IdbField DSDBM_CHANNEL_SEL_RPT_ACC_TONE_INDEX_POINTER;
        public readonly IdbField DSDBM_CHANNEL_SEL_RPT_ACC_TONE_SEQUENCE;
        public readonly IdbField DSDBM_CHANNEL_SEL_LEAD_IN_TONE_INDEX_POINTER;
        public readonly IdbField DSDBM_CHANNEL_SEL_LEAD_IN_TONE_SEQUENCE;
        public readonly IdbField DSDBM_CHANNEL_PRESET_CALL_POINTER;
        public readonly IdbField DSDBM_CHANNEL_ANR_ENABLED;
        /// <summary>
        /// Each of the ANI, auto-ack and emergency calls has a pointer field and a sequence field.
        /// Each is resolved independently, and nothing in this class ties a pointer to its
        /// sequence.
        /// </summary>
        public readonly IdbField DSDBM_CHANNEL_ANI_CALL_POINTER;
        public readonly IdbField DSDBM_CHANNEL_ANI_SEQUENCE;
        public readonly IdbField DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER;
        public readonly IdbField DSDBM_CHANNEL_AUTO_ACK_SEQUENCE;
        public readonly IdbField DSDBM_CHANNEL_EMERGENCY_CALL_POINTER;
        public readonly IdbField DSDBM_CHANNEL_EMERGENCY_SEQUENCE;
        public readonly IdbField DSDBM_CHANNEL_SIBTENABLED;
        public readonly IdbField DSDBM_CHANNEL_CHANNEL_NUMBER;
        public readonly IdbField DSDBM_CHANNEL_PROG_SIGNALLING_ENABLED;
        public readonly IdbField DSDBM_CHANNEL_APCO_RX_NAC;
        public readonly IdbField DSDBM_CHANNEL_APCO_RX_NAC_HEX;
        public readonly IdbField DSDBM_CHANNEL_APCO_TX_NAC;
        public readonly IdbField DSDBM_CHANNEL_APCO_TX_NAC_HEX;
        public readonly IdbField DSDBM_CHANNEL_TALKGROUP_ID;
        public readonly IdbField DSDBM_CHANNEL_TALKGROUP_POINTER;
        public readonly IdbField DSDBM_CHANNEL_APCO_MODULATOR_TYPE;
        public readonly IdbField DSDBM_CHANNEL_REPEATER_TALKAROUND_PERMITTED;
        public readonly IdbField DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY;
        public readonly IdbField DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY;
        public readonly IdbField DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER;
        public readonly IdbField DSDBM_CHANNEL_VA_FILENAME;
        public readonly IdbField DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER;
        public readonly IdbField DSDBM_CHANNEL_EXTENDED_ALC_ENABLED;
        public readonly IdbField DSDBM_CHANNEL_DMR_SLOT;
        public readonly IdbField DSDBM_CHANNEL_DMR_COLOUR_CODE;
        /// <summary>
        /// The base constructor runs before this body, so every GetField call below works on an
        /// item already set up with 1123 and the given partition. The partition is passed straight
        /// through and is not stored by this class.
        /// </summary>
        public DSDBM_CHANNELS_IN_ZONE(IdbPartition partition) : base(1123, partition) {
            // Lookup strings follow two styles: short CamelCase names such as this one, and
            // strings identical to the C# field name. Renaming a field in C# does not change which
            // column it resolves to, but editing a string does.
            DSDBM_GENERATE_BIRDIE_FLAG = GetField("GenerateBirdieFlag");
            DSDBM_CHANNEL_LABEL = GetField("ChannelLabel");
            DSDBM_1123_ZONE_ID = GetField("ZoneID");
            DSDBM_CHANNEL_IDTRACKER = GetField("ChannelIDTracker");
            DSDBM_IS_BIRDIE_CHANNEL = GetField("IsBirdieChannel");
            // This string repeats the field name exactly, unlike its neighbours. The same holds
            // for the preset, ANI, auto-ack and emergency entries and for most fields from the
            // channel number onward.
            DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL = GetField("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL");
            DSDBM_IS_DATA_CHANNEL = GetField("IsDataChannel");
            DSDBM_SW_DECRYPTION_ENABLED = GetField("SwDecryptionEnabled");
            DSDBM_SW_ENCRYPTION_ENABLED = GetField("SwEncryptionEnabled");
            DSDBM_HIDDEN_CHANNEL = GetField("HiddenChannel");
            DSDBM_NOISE_BLANKER = GetField("NoiseBlanker");
            DSDBM_MIC_EQUALISATION = GetField("MicEqualisation");
            DSDBM_SPEAKER_EQUALISATION = GetField("SpeakerEqualisation");
            DSDBM_TX_COMPRESSION = GetField("TxCompression");
            DSDBM_RECEPTION_EXPANSION = GetField("ReceptionExpansion");
            DSDBM_CHANNEL_COMPANDING = GetField("ChannelCompanding");
            DSDBM_T99INDIVIDUAL_CALL_RECEIVE = GetField("T99IndividualCallReceive");
            DSDBM_T99GROUP_CALL_RECEIVE = GetField("T99GroupCallReceive");
            DSDBM_T99ALL_CALL_RECEIVE = GetField("T99AllCallReceive");
            DSDBM_CHANNEL_T99TONE_TABLE = GetField("ChannelT99ToneTable");
            DSDBM_RX_DECODE_ONE_ENABLED = GetField("RxDecodeOneEnabled");
            DSDBM_RX_DECODE_TWO_ENABLED = GetField("RxDecodeTwoEnabled");
            DSDBM_GROUP_CALL_DECODE = GetField("GroupCallDecode");
            DSDBM_CHANNEL_TX_FREQ_UI = GetField("ChannelTxFreqUI");
            DSDBM_CHANNEL_TX_FREQ = GetField("ChannelTxFreq");
            DSDBM_CHANNEL_RX_FREQ_UI = GetField("ChannelRxFreqUI");
            DSDBM_CHANNEL_RX_FREQ = GetField("ChannelRxFreq");
            DSDBM_1123_CHANNEL_BANDWIDTH = GetField("ChannelBandwidth");
            DSDBM_TX_INHIBIT = GetField("TxInhibit");
            DSDBM_RX_BUSY_DETECT = GetField("RxBusyDetect");
            DSDBM_TX_SUBAUDIBLE_TYPE = GetField("TxSubaudibleType");
            DSDBM_RX_SUBAUDIBLE_TYPE = GetField("RxSubaudibleType");
            DSDBM_TX_SIGNALLING_UI = GetField("TxSignallingUI");
            DSDBM_TX_SUBAUDIBLE_INDEX = GetField("TxSubaudibleIndex");
            DSDBM_RX_SIGNALLING_UI = GetField("RxSignallingUI");
            DSDBM_RX_SUBAUDIBLE_INDEX = GetField("RxSubaudibleIndex");
            DSDBM_CHANNEL_NETWORK_ID = GetField("ChannelNetworkId");
            DSDBM_CHANNEL_NETWORK_ID_UI = GetField("ChannelNetworkIdUI");
            DSDBM_TX_POWER = GetField("TxPower");
            // The lookup string here is "RepeaterAccessTone" while the field is named as an index
            // pointer, so the field name alone cannot be used to find the column.
            DSDBM_CHANNEL_SEL_RPT_ACC_TONE_INDEX_POINTER = GetField("RepeaterAccessTone");
            DSDBM_CHANNEL_SEL_RPT_ACC_TONE_SEQUENCE = GetField("RepeaterAccessToneSeq");
            // The hyphens are part of the lookup string and must be kept exactly when the name is
            // edited or searched for.
            DSDBM_CHANNEL_SEL_LEAD_IN_TONE_INDEX_POINTER = GetField("Lead-In-Tone");
            DSDBM_CHANNEL_SEL_LEAD_IN_TONE_SEQUENCE = GetField("Lead-In-ToneSeq");
            DSDBM_CHANNEL_PRESET_CALL_POINTER = GetField("DSDBM_CHANNEL_PRESET_CALL_POINTER");
            // Here, and for "ChannelRTApermit" below, the lookup string is shorter than the field
            // name, so neither can be derived from the other.
            DSDBM_CHANNEL_ANR_ENABLED = GetField("ChannelANR");
            DSDBM_CHANNEL_ANI_CALL_POINTER = GetField("DSDBM_CHANNEL_ANI_CALL_POINTER");
            DSDBM_CHANNEL_ANI_SEQUENCE = GetField("DSDBM_CHANNEL_ANI_SEQUENCE");
            DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER = GetField("DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER");
            DSDBM_CHANNEL_AUTO_ACK_SEQUENCE = GetField("DSDBM_CHANNEL_AUTO_ACK_SEQUENCE");
            DSDBM_CHANNEL_EMERGENCY_CALL_POINTER = GetField("DSDBM_CHANNEL_EMERGENCY_CALL_POINTER");
            DSDBM_CHANNEL_EMERGENCY_SEQUENCE = GetField("DSDBM_CHANNEL_EMERGENCY_SEQUENCE");
            DSDBM_CHANNEL_SIBTENABLED = GetField("ChannelSIBTEnabled");
            DSDBM_CHANNEL_CHANNEL_NUMBER = GetField("DSDBM_CHANNEL_CHANNEL_NUMBER");
            DSDBM_CHANNEL_PROG_SIGNALLING_ENABLED = GetField("DSDBM_CHANNEL_PROG_SIGNALLING_ENABLED");
            DSDBM_CHANNEL_APCO_RX_NAC = GetField("DSDBM_CHANNEL_APCO_RX_NAC");
            DSDBM_CHANNEL_APCO_RX_NAC_HEX = GetField("DSDBM_CHANNEL_APCO_RX_NAC_HEX");
            DSDBM_CHANNEL_APCO_TX_NAC = GetField("DSDBM_CHANNEL_APCO_TX_NAC");
            DSDBM_CHANNEL_APCO_TX_NAC_HEX = GetField("DSDBM_CHANNEL_APCO_TX_NAC_HEX");
            DSDBM_CHANNEL_TALKGROUP_ID = GetField("DSDBM_CHANNEL_TALKGROUP_ID");
            DSDBM_CHANNEL_TALKGROUP_POINTER = GetField("DSDBM_CHANNEL_TALKGROUP_POINTER");
            DSDBM_CHANNEL_APCO_MODULATOR_TYPE = GetField("DSDBM_CHANNEL_APCO_MODULATOR_TYPE");
            DSDBM_CHANNEL_REPEATER_TALKAROUND_PERMITTED = GetField("ChannelRTApermit");
            DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY = GetField("DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY");
            DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY = GetField("DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY");
            DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER = GetField("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER");
            DSDBM_CHANNEL_VA_FILENAME = GetField("DSDBM_CHANNEL_VA_FILENAME");
            DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER = GetField("DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER");
            DSDBM_CHANNEL_EXTENDED_ALC_ENABLED = GetField("DSDBM_CHANNEL_EXTENDED_ALC_ENABLED");
            // The DMR slot and colour code handles are resolved last, in declaration order like
            // the rest. Every construction of this class repeats all the GetField lookups once per
            // field.
            DSDBM_CHANNEL_DMR_SLOT = GetField("DSDBM_CHANNEL_DMR_SLOT");
            DSDBM_CHANNEL_DMR_COLOUR_CODE = GetField("DSDBM_CHANNEL_DMR_COLOUR_CODE");
        }
    }
}
