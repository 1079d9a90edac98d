/*
 * Row accessor for one terminal repeater setup record. Int properties pass values straight through
 * the long accessors, and the string property uses the string accessors. Enum properties cast the
 * stored integer to the enum on read and cast the enum back to int on write. Every property acts
 * on Parent's field handles at this row's RecordNumber.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_TERMINAL_REPEATER_SETUPRow : Row<DSDBM_APCO_TERMINAL_REPEATER_SETUP>
    {
        /// <summary>
        /// The cast to dsdbm_enable_t does not check the value, so a stored integer that matches no
        /// declared member comes back as an undeclared enum value rather than being rejected.
        /// </summary>
        public dsdbm_enable_t DSDBM_NETWORK_REPEAT_ON_CHANNEL_RX_NAC { get => (dsdbm_enable_t)Parent.DSDBM_NETWORK_REPEAT_ON_CHANNEL_RX_NAC.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_REPEAT_ON_CHANNEL_RX_NAC.set_ValueLongUnsafe(RecordNumber, (int)value); }
        public int DSDBM_NETWORK_REPEAT_ON_NAC { get => Parent.DSDBM_NETWORK_REPEAT_ON_NAC.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_REPEAT_ON_NAC.set_ValueLongUnsafe(RecordNumber, value); }
        public int DSDBM_NETWORK_REPEATER_INTERVAL { get => Parent.DSDBM_NETWORK_REPEATER_INTERVAL.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_REPEATER_INTERVAL.set_ValueLongUnsafe(RecordNumber, value); }
        /// <summary>
        /// The three WAN repeat mode properties share dsdbm_lanRepeatMode_t. Writing a member
        /// stores its underlying integer: a member with value 2 is written as 2 and read back as
        /// the same member.
        /// </summary>
        public dsdbm_lanRepeatMode_t DSDBM_NETWORK_WAN_REPEAT_ANALOG_MODE { get => (dsdbm_lanRepeatMode_t)Parent.DSDBM_NETWORK_WAN_REPEAT_ANALOG_MODE.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_WAN_REPEAT_ANALOG_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        public dsdbm_lanRepeatMode_t DSDBM_NETWORK_WAN_REPEAT_P25_CONVENTIONAL_MODE { get => (dsdbm_lanRepeatMode_t)Parent.DSDBM_NETWORK_WAN_REPEAT_P25_CONVENTIONAL_MODE.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_WAN_REPEAT_P25_CONVENTIONAL_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        public dsdbm_lanRepeatMode_t DSDBM_NETWORK_WAN_REPEAT_P25_TRUNKED_MODE { get => (dsdbm_lanRepeatMode_t)Parent.DSDBM_NETWORK_WAN_REPEAT_P25_TRUNKED_MODE.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_WAN_REPEAT_P25_TRUNKED_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        public dsdbm_enable_t DSDBM_NETWORK_REPEAT_P25_DATA { get => (dsdbm_enable_t)Parent.DSDBM_NETWORK_REPEAT_P25_DATA.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_REPEAT_P25_DATA.set_ValueLongUnsafe(RecordNumber, (int)value); }
        public dsdbm_enable_t DSDBM_NETWORK_REPEATER_DUAL_TX { get => (dsdbm_enable_t)Parent.DSDBM_NETWORK_REPEATER_DUAL_TX.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_REPEATER_DUAL_TX.set_ValueLongUnsafe(RecordNumber, (int)value); }
        /// <summary>
        /// Maximum clients is a plain int with no range check here, so any int written is passed to
        /// the field as it is.
        /// </summary>
        public int DSDBM_NETWORK_REPEATER_MAXIMUM_CLIENTS { get => Parent.DSDBM_NETWORK_REPEATER_MAXIMUM_CLIENTS.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_REPEATER_MAXIMUM_CLIENTS.set_ValueLongUnsafe(RecordNumber, value); }
        /// <summary>
        /// DCA mode uses tr_dcaMode_t, a separate enum type from the dsdbm_ ones, and is cast to
        /// and from int in the same way.
        /// </summary>
        public tr_dcaMode_t DSDBM_NETWORK_REPEATER_DCA_MODE { get => (tr_dcaMode_t)Parent.DSDBM_NETWORK_REPEATER_DCA_MODE.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_REPEATER_DCA_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
        public int DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF { get => Parent.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF.set_ValueLongUnsafe(RecordNumber, value); }
        public int DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME { get => Parent.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME.set_ValueLongUnsafe(RecordNumber, value); }
        public dsdbm_enable_t DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL { get => (dsdbm_enable_t)Parent.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL.set_ValueLongUnsafe(RecordNumber, (int)value); }
        public dsdbm_enable_t DSDBM_NETWORK_REPEATER_MBTP_CONTROL_CHANNEL { get => (dsdbm_enable_t)Parent.DSDBM_NETWORK_REPEATER_MBTP_CONTROL_CHANNEL.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_REPEATER_MBTP_CONTROL_CHANNEL.set_ValueLongUnsafe(RecordNumber, (int)value); }
        /// <summary>
        /// The profile id is a plain int, and no link to another table is enforced here.
        /// </summary>
        public int DSDBM_APCO_REPEATER_PROFILE_ID { get => Parent.DSDBM_APCO_REPEATER_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); set => Parent.DSDBM_APCO_REPEATER_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); }
        /// <summary>
        /// The hex NAC string is stored apart from the int DSDBM_NETWORK_REPEAT_ON_NAC, and setting
        /// either property leaves the other unchanged.
        /// </summary>
        public string DSDBM_NETWORK_REPEAT_ON_NAC_HEX { get => Parent.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.get_ValueStringUnsafe(RecordNumber); set => Parent.DSDBM_NETWORK_REPEAT_ON_NAC_HEX.set_ValueStringUnsafe(RecordNumber, value); }
    }
}
