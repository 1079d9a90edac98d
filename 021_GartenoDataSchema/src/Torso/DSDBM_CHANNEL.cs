/*
 * Binds the channel record's 67 fields to named readonly handles, so code can reach a field by
 * member name instead of by position. The constructor first passes the partition and the value 5
 * to the DataSchemaItem base. It then resolves each handle through GetField by its key string, in
 * the same order the fields are declared. The class holds only these handles, reads and writes no
 * values itself, and names DSDBM_CHANNELRow as its row type in the base.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    /// <summary>
    /// The generic argument ties this schema item to the DSDBM_CHANNELRow row type.
    /// </summary>
    public class DSDBM_CHANNEL : DataSchemaItem<DSDBM_CHANNELRow>
    {
        #region Constructor and Fields
        /// <summary>
        /// The declarations and the constructor's assignments follow the same order, one assignment
        /// each. When adding a field, add both lines; a readonly field with no assignment keeps its
        /// default value.
        /// </summary>
        public readonly Types.IdbField DSDBM_CHANNEL_IS_BIRDIE_CHANNEL;
        public readonly Types.IdbField DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL;
        public readonly Types.IdbField DSDBM_CHANNEL_IS_DATA_CHANNEL;
        public readonly Types.IdbField DSDBM_CHANNEL_HIDDEN;
        public readonly Types.IdbField DSDBM_CHANNEL_NOISE_BLANKER_ENABLED;
        public readonly Types.IdbField DSDBM_CHANNEL_MIC_EQUALISATION_DESIRED;
        public readonly Types.IdbField DSDBM_CHANNEL_SPEAKER_EQUALISATION_DESIRED;
        public readonly Types.IdbField DSDBM_CHANNEL_TX_COMPRESSION_DESIRED;
        public readonly Types.IdbField DSDBM_CHANNEL_EXPANSION_DESIRED;
        public readonly Types.IdbField DSDBM_CHANNEL_T99_IND_CALL_ENABLED;
        public readonly Types.IdbField DSDBM_CHANNEL_T99_GROUP_CALL_ENABLED;
        public readonly Types.IdbField DSDBM_CHANNEL_T99_ALL_CALL_ENABLED;
        public readonly Types.IdbField DSDBM_CHANNEL_SEL_RX_DECODE_ONE_ENABLED;
        public readonly Types.IdbField DSDBM_CHANNEL_SEL_RX_DECODE_TWO_ENABLED;
        public readonly Types.IdbField DSDBM_CHANNEL_SEL_GROUP_DECODE_ENABLED;
        /// <summary>
        /// The transmit and receive frequency handles use the keys "ChannelTxFreq" and
        /// "ChannelRxFreq". The _UI frequency handles further down use separate keys, so nothing
        /// here keeps the two pairs in step.
        /// </summary>
        public readonly Types.IdbField DSDBM_CHANNEL_TX_FREQUENCY;
        public readonly Types.IdbField DSDBM_CHANNEL_RX_FREQUENCY;
        public readonly Types.IdbField DSDBM_CHANNEL_BANDWIDTH;
        public readonly Types.IdbField DSDBM_CHANNEL_TX_INHIBIT_CONDITIONS;
        public readonly Types.IdbField DSDBM_CHANNEL_BUSY_DETECT_LEVEL;
        public readonly Types.IdbField DSDBM_CHANNEL_TX_SUBAUDIBLE_TYPE;
        public readonly Types.IdbField DSDBM_CHANNEL_RX_SUBAUDIBLE_TYPE;
        public readonly Types.IdbField DSDBM_CHANNEL_TX_SUBAUDIBLE_INDEX;
        public readonly Types.IdbField DSDBM_CHANNEL_RX_SUBAUDIBLE_INDEX;
        /// <summary>
        /// The member says pointer but the key is "ChannelNetworkId". DSDBM_5_CHANNEL_NETWORK_ID_UI
        /// is bound separately to "ChannelNetworkIdUI".
        /// </summary>
        public readonly Types.IdbField DSDBM_CHANNEL_NETWORK_POINTER;
        public readonly Types.IdbField DSDBM_CHANNEL_TX_POWER_LEVEL;
        public readonly Types.IdbField DSDBM_CHANNEL_SEL_RPT_ACC_TONE_INDEX_POINTER;
        public readonly Types.IdbField DSDBM_CHANNEL_SEL_LEAD_IN_TONE_INDEX_POINTER;
        public readonly Types.IdbField DSDBM_CHANNEL_PRESET_CALL_POINTER;
        public readonly Types.IdbField DSDBM_CHANNEL_ANR_ENABLED;
        public readonly Types.IdbField DSDBM_CHANNEL_ANI_CALL_POINTER;
        public readonly Types.IdbField DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER;
        public readonly Types.IdbField DSDBM_CHANNEL_EMERGENCY_CALL_POINTER;
        public readonly Types.IdbField DSDBM_CHANNEL_SIBTENABLED;
        /// <summary>
        /// The receive and transmit NAC handles have their own keys, separate from the _HEX handles
        /// declared near the end. Each of the four is resolved independently.
        /// </summary>
        public readonly Types.IdbField DSDBM_CHANNEL_APCO_RX_NAC;
        public readonly Types.IdbField DSDBM_CHANNEL_APCO_TX_NAC;
        public readonly Types.IdbField DSDBM_CHANNEL_TALKGROUP_ID;
        public readonly Types.IdbField DSDBM_CHANNEL_TALKGROUP_POINTER;
        public readonly Types.IdbField DSDBM_CHANNEL_APCO_MODULATOR_TYPE;
        public readonly Types.IdbField DSDBM_CHANNEL_REPEATER_TALKAROUND_PERMITTED;
        public readonly Types.IdbField DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY;
        public readonly Types.IdbField DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY;
        public readonly Types.IdbField DSDBM_CHANNEL_PROG_SIGNALLING_ENABLED;
        public readonly Types.IdbField DSDBM_CHANNEL_EXTENDED_ALC_ENABLED;
        public readonly Types.IdbField DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER;
        public readonly Types.IdbField DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER;
        public readonly Types.IdbField DSDBM_CHANNEL_DMR_SLOT;
        public readonly Types.IdbField DSDBM_CHANNEL_DMR_COLOUR_CODE;
        /// <summary>
        /// Members with the DSDBM_5_ prefix are all bound to short keys such as "ChannelLabel"
        /// rather than to their own identifiers.
        /// </summary>
        public readonly Types.IdbField DSDBM_5_GENERATE_BIRDIE_FLAG;
        public readonly Types.IdbField DSDBM_5_CHANNEL_LABEL;
        public readonly Types.IdbField DSDBM_5_ZONE_ID;
        public readonly Types.IdbField DSDBM_5_CHANNEL_IDTRACKER;
        public readonly Types.IdbField DSDBM_5_CHANNEL_COMPANDING;
        public readonly Types.IdbField DSDBM_5_CHANNEL_TX_FREQ_UI;
        public readonly Types.IdbField DSDBM_5_CHANNEL_RX_FREQ_UI;
        public readonly Types.IdbField DSDBM_5_TX_SIGNALLING_UI;
        public readonly Types.IdbField DSDBM_5_RX_SIGNALLING_UI;
        public readonly Types.IdbField DSDBM_5_CHANNEL_NETWORK_ID_UI;
        /// <summary>
        /// The _SEQUENCE handles are bound to keys distinct from the matching _POINTER handles,
        /// such as "RepeaterAccessToneSeq" against "RepeaterAccessTone". This class does not link
        /// them.
        /// </summary>
        public readonly Types.IdbField DSDBM_CHANNEL_SEL_RPT_ACC_TONE_SEQUENCE;
        public readonly Types.IdbField DSDBM_CHANNEL_SEL_LEAD_IN_TONE_SEQUENCE;
        public readonly Types.IdbField DSDBM_CHANNEL_CHANNEL_NUMBER;
        public readonly Types.IdbField DSDBM_CHANNEL_ANI_SEQUENCE;
        public readonly Types.IdbField DSDBM_CHANNEL_AUTO_ACK_SEQUENCE;
        public readonly Types.IdbField DSDBM_CHANNEL_EMERGENCY_SEQUENCE;
        public readonly Types.IdbField DSDBM_CHANNEL_APCO_RX_NAC_HEX;
        public readonly Types.IdbField DSDBM_CHANNEL_APCO_TX_NAC_HEX;
        public readonly Types.IdbField DSDBM_CHANNEL_VA_FILENAME;

        /// <summary>
        /// Provide access to the fields in the DSDBM_CHANNEL using named parameters instead of index based mapping of the fields.
        /// </summary>
        public DSDBM_CHANNEL(Types.IdbPartition partition) : base(5, partition)
        {
            // Map the fields.
            DSDBM_CHANNEL_IS_BIRDIE_CHANNEL = GetField("IsBirdieChannel");
            // Two key styles are mixed in this constructor. Some keys are short names such as
            // "IsBirdieChannel" on the line above, and others, like this one, repeat the member
            // identifier. Either way, the string alone decides which field the handle refers to.
            DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL = GetField("DSDBM_CHANNEL_TOGGLE_BIRDIE_CHANNEL");
            DSDBM_CHANNEL_IS_DATA_CHANNEL = GetField("IsDataChannel");
            DSDBM_CHANNEL_HIDDEN = GetField("HiddenChannel");
            DSDBM_CHANNEL_NOISE_BLANKER_ENABLED = GetField("NoiseBlanker");
            DSDBM_CHANNEL_MIC_EQUALISATION_DESIRED = GetField("MicEqualisation");
            DSDBM_CHANNEL_SPEAKER_EQUALISATION_DESIRED = GetField("SpeakerEqualisation");
            DSDBM_CHANNEL_TX_COMPRESSION_DESIRED = GetField("TxCompression");
            // The key "ReceptionExpansion" does not echo the member name
            // DSDBM_CHANNEL_EXPANSION_DESIRED. Search by key string, not by member name, to find
            // where this field is defined.
            DSDBM_CHANNEL_EXPANSION_DESIRED = GetField("ReceptionExpansion");
            DSDBM_CHANNEL_T99_IND_CALL_ENABLED = GetField("T99IndividualCallReceive");
            DSDBM_CHANNEL_T99_GROUP_CALL_ENABLED = GetField("T99GroupCallReceive");
            DSDBM_CHANNEL_T99_ALL_CALL_ENABLED = GetField("T99AllCallReceive");
            DSDBM_CHANNEL_SEL_RX_DECODE_ONE_ENABLED = GetField("RxDecodeOneEnabled");
            DSDBM_CHANNEL_SEL_RX_DECODE_TWO_ENABLED = GetField("RxDecodeTwoEnabled");
            DSDBM_CHANNEL_SEL_GROUP_DECODE_ENABLED = GetField("GroupCallDecode");
            DSDBM_CHANNEL_TX_FREQUENCY = GetField("ChannelTxFreq");
            DSDBM_CHANNEL_RX_FREQUENCY = GetField("ChannelRxFreq");
            DSDBM_CHANNEL_BANDWIDTH = GetField("ChannelBandwidth");
            DSDBM_CHANNEL_TX_INHIBIT_CONDITIONS = GetField("TxInhibit");
            // This member is bound to the key "RxBusyDetect". The word "level" in the member name
            // has no counterpart in the key.
            DSDBM_CHANNEL_BUSY_DETECT_LEVEL = GetField("RxBusyDetect");
            DSDBM_CHANNEL_TX_SUBAUDIBLE_TYPE = GetField("TxSubaudibleType");
            DSDBM_CHANNEL_RX_SUBAUDIBLE_TYPE = GetField("RxSubaudibleType");
            DSDBM_CHANNEL_TX_SUBAUDIBLE_INDEX = GetField("TxSubaudibleIndex");
            DSDBM_CHANNEL_RX_SUBAUDIBLE_INDEX = GetField("RxSubaudibleIndex");
            DSDBM_CHANNEL_NETWORK_POINTER = GetField("ChannelNetworkId");
            DSDBM_CHANNEL_TX_POWER_LEVEL = GetField("TxPower");
            DSDBM_CHANNEL_SEL_RPT_ACC_TONE_INDEX_POINTER = GetField("RepeaterAccessTone");
            // The key "Lead-In-Tone" contains hyphens, so it could not be a C# identifier. This
            // shows keys are free-form strings and must be copied exactly as written.
            DSDBM_CHANNEL_SEL_LEAD_IN_TONE_INDEX_POINTER = GetField("Lead-In-Tone");
            DSDBM_CHANNEL_PRESET_CALL_POINTER = GetField("DSDBM_CHANNEL_PRESET_CALL_POINTER");
            DSDBM_CHANNEL_ANR_ENABLED = GetField("ChannelANR");
            DSDBM_CHANNEL_ANI_CALL_POINTER = GetField("DSDBM_CHANNEL_ANI_CALL_POINTER");
            DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER = GetField("DSDBM_CHANNEL_AUTO_ACK_CALL_POINTER");
            DSDBM_CHANNEL_EMERGENCY_CALL_POINTER = GetField("DSDBM_CHANNEL_EMERGENCY_CALL_POINTER");
            DSDBM_CHANNEL_SIBTENABLED = GetField("ChannelSIBTEnabled");
            DSDBM_CHANNEL_APCO_RX_NAC = GetField("DSDBM_CHANNEL_APCO_RX_NAC");
            DSDBM_CHANNEL_APCO_TX_NAC = GetField("DSDBM_CHANNEL_APCO_TX_NAC");
            DSDBM_CHANNEL_TALKGROUP_ID = GetField("DSDBM_CHANNEL_TALKGROUP_ID");
            DSDBM_CHANNEL_TALKGROUP_POINTER = GetField("DSDBM_CHANNEL_TALKGROUP_POINTER");
            DSDBM_CHANNEL_APCO_MODULATOR_TYPE = GetField("DSDBM_CHANNEL_APCO_MODULATOR_TYPE");
            // The key "ChannelRTApermit" has mixed casing. Keep it exactly as written, because
            // this code does not show whether GetField matches keys case-insensitively.
            DSDBM_CHANNEL_REPEATER_TALKAROUND_PERMITTED = GetField("ChannelRTApermit");
            DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY = GetField("DSDBM_CHANNEL_SUBAUD_DCS_TX_POLARITY");
            DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY = GetField("DSDBM_CHANNEL_SUBAUD_DCS_RX_POLARITY");
            DSDBM_CHANNEL_PROG_SIGNALLING_ENABLED = GetField("DSDBM_CHANNEL_PROG_SIGNALLING_ENABLED");
            DSDBM_CHANNEL_EXTENDED_ALC_ENABLED = GetField("DSDBM_CHANNEL_EXTENDED_ALC_ENABLED");
            DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER = GetField("DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER");
            DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER = GetField("DSDBM_CHANNEL_VOICE_ANNUNCIATION_SLOT_NUMBER");
            DSDBM_CHANNEL_DMR_SLOT = GetField("DSDBM_CHANNEL_DMR_SLOT");
            DSDBM_CHANNEL_DMR_COLOUR_CODE = GetField("DSDBM_CHANNEL_DMR_COLOUR_CODE");
            // This begins the DSDBM_5_ group, whose members are declared and assigned as a block
            // between the DMR handles and the _SEQUENCE handles.
            DSDBM_5_GENERATE_BIRDIE_FLAG = GetField("GenerateBirdieFlag");
            DSDBM_5_CHANNEL_LABEL = GetField("ChannelLabel");
            DSDBM_5_ZONE_ID = GetField("ZoneID");
            DSDBM_5_CHANNEL_IDTRACKER = GetField("ChannelIDTracker");
            DSDBM_5_CHANNEL_COMPANDING = GetField("ChannelCompanding");
            // The _UI frequency keys are separate from "ChannelTxFreq" and "ChannelRxFreq". Each
            // pair is therefore resolved to its own handle.
            DSDBM_5_CHANNEL_TX_FREQ_UI = GetField("ChannelTxFreqUI");
            DSDBM_5_CHANNEL_RX_FREQ_UI = GetField("ChannelRxFreqUI");
            DSDBM_5_TX_SIGNALLING_UI = GetField("TxSignallingUI");
            DSDBM_5_RX_SIGNALLING_UI = GetField("RxSignallingUI");
            DSDBM_5_CHANNEL_NETWORK_ID_UI = GetField("ChannelNetworkIdUI");
            DSDBM_CHANNEL_SEL_RPT_ACC_TONE_SEQUENCE = GetField("RepeaterAccessToneSeq");
            // Like its pointer counterpart, this key contains hyphens, with "Seq" appended:
            // "Lead-In-ToneSeq".
            DSDBM_CHANNEL_SEL_LEAD_IN_TONE_SEQUENCE = GetField("Lead-In-ToneSeq");
            DSDBM_CHANNEL_CHANNEL_NUMBER = GetField("DSDBM_CHANNEL_CHANNEL_NUMBER");
            DSDBM_CHANNEL_ANI_SEQUENCE = GetField("DSDBM_CHANNEL_ANI_SEQUENCE");
            DSDBM_CHANNEL_AUTO_ACK_SEQUENCE = GetField("DSDBM_CHANNEL_AUTO_ACK_SEQUENCE");
            DSDBM_CHANNEL_EMERGENCY_SEQUENCE = GetField("DSDBM_CHANNEL_EMERGENCY_SEQUENCE");
            // The hexadecimal NAC handles are resolved on their own. Any agreement with
            // DSDBM_CHANNEL_APCO_RX_NAC and DSDBM_CHANNEL_APCO_TX_NAC is not enforced in this
            // class.
            DSDBM_CHANNEL_APCO_RX_NAC_HEX = GetField("DSDBM_CHANNEL_APCO_RX_NAC_HEX");
            DSDBM_CHANNEL_APCO_TX_NAC_HEX = GetField("DSDBM_CHANNEL_APCO_TX_NAC_HEX");
            // This is the last assignment. It matches the last declaration, so the assignment list
            // and the declaration list end together.
            DSDBM_CHANNEL_VA_FILENAME = GetField("DSDBM_CHANNEL_VA_FILENAME");
        }
        #endregion
    }
}
