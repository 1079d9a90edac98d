/*
 * Gives one record of the DSDBM_DMR_T2_NETWORK item a typed view, forwarding each property to the
 * same-named IdbField on Parent at this row's RecordNumber. Reads and writes go straight through
 * with nothing cached, so two row objects sharing a Parent and record number see each other's
 * changes at once. Numeric settings are exposed as int, flag settings as dsdbm_enable_t, and the
 * status-message destination as psapcv_statusMsgUpdateDestination_t, each cast to and from the
 * stored int.
 */
namespace Garteno.DataSchema.Torso
{
    public class DSDBM_DMR_T2_NETWORKRow : Row<DSDBM_DMR_T2_NETWORK>
    {
        public int DSDBM_NETWORK_DMR_T2_SYSTEM_ID
        {
            // Identifier values are returned exactly as stored, and this code does no range check
            // on either read or write.
            get { return Parent.DSDBM_NETWORK_DMR_T2_SYSTEM_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_SYSTEM_ID.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public int DSDBM_NETWORK_DMR_T2_UNIT_ID
        {
            get { return Parent.DSDBM_NETWORK_DMR_T2_UNIT_ID.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_UNIT_ID.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public int DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS
        {
            // Counts and durations such as this one are plain int with no unit conversion, so the
            // caller must work in whatever unit the stored field uses.
            get { return Parent.DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public int DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES
        {
            get { return Parent.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public int DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME
        {
            get { return Parent.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public int DSDBM_NETWORK_DMR_T2_CALL_HANG_TIME
        {
            get { return Parent.DSDBM_NETWORK_DMR_T2_CALL_HANG_TIME.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_CALL_HANG_TIME.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public dsdbm_enable_t DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_TX_ENABLE
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_TX_ENABLE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_TX_ENABLE.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public dsdbm_enable_t DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_RX_ENABLE
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_RX_ENABLE.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_RX_ENABLE.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        /// <summary>
        /// The property name starts with DSDBM_DMR_T2 rather than DSDBM_NETWORK_DMR_T2, and it
        /// reads the Parent field with that same name, so the property and the Parent field must be
        /// renamed together.
        /// </summary>
        public dsdbm_enable_t DSDBM_DMR_T2_TALK_PARTY_LABEL_DISPLAY
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_DMR_T2_TALK_PARTY_LABEL_DISPLAY.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_DMR_T2_TALK_PARTY_LABEL_DISPLAY.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public dsdbm_enable_t DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public dsdbm_enable_t DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM
        {
            get { return (dsdbm_enable_t)Parent.DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public psapcv_statusMsgUpdateDestination_t DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_TX_DESTINATION
        {
            // Casting to psapcv_statusMsgUpdateDestination_t does not validate the number, so a
            // stored value with no named member comes back as a bare numeric enum value.
            get { return (psapcv_statusMsgUpdateDestination_t)Parent.DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_TX_DESTINATION.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_TX_DESTINATION.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public int DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST
        {
            // Each property writes only its own field, so this destination and the TX destination
            // mode above are stored independently. The row does not keep them consistent.
            get { return Parent.DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public int DSDBM_NETWORK_DMR_T2_LONEWORKER_STATUS
        {
            // This status is exposed as int rather than an enum, so callers get the raw stored
            // number.
            get { return Parent.DSDBM_NETWORK_DMR_T2_LONEWORKER_STATUS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_LONEWORKER_STATUS.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public int DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION
        {
            get { return Parent.DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public dsdbm_enable_t DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION
        {
            // The flag and the address below are separate fields, and setting the flag neither
            // clears nor fills the address.
            get { return (dsdbm_enable_t)Parent.DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION.set_ValueLongUnsafe(RecordNumber,(int)value); }
        }
        public int DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS
        {
            get { return Parent.DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS.set_ValueLongUnsafe(RecordNumber,value); }
        }
        public int DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER
        {
            // The port identifier is kept as int like the other numeric settings, with no range
            // check in this code.
            get { return Parent.DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER.get_ValueLongUnsafe(RecordNumber); }
            set { Parent.DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER.set_ValueLongUnsafe(RecordNumber,value); }
        }
    }
}
