/*
 * Table definition for terminal repeater setup. The constructor passes a table number and the
 * partition to the base class, then looks up sixteen fields by name and keeps the handles in
 * readonly fields. The setup row class reads and writes one record through these handles, casting
 * several of them to enum types. The same handles serve every row of this table object.
 */
using Garteno.DataSchema;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_APCO_TERMINAL_REPEATER_SETUP : DataSchemaItem<DSDBM_APCO_TERMINAL_REPEATER_SETUPRow>
    {
        public readonly Types.IdbField DSDBM_NETWORK_REPEAT_ON_CHANNEL_RX_NAC;
        /// <summary>
        /// The NAC is held twice: as an int here and as a string in
        /// DSDBM_NETWORK_REPEAT_ON_NAC_HEX, each with its own field and handle.
        /// </summary>
        public readonly Types.IdbField DSDBM_NETWORK_REPEAT_ON_NAC;
        public readonly Types.IdbField DSDBM_NETWORK_REPEATER_INTERVAL;
        public readonly Types.IdbField DSDBM_NETWORK_WAN_REPEAT_ANALOG_MODE;
        public readonly Types.IdbField DSDBM_NETWORK_WAN_REPEAT_P25_CONVENTIONAL_MODE;
        public readonly Types.IdbField DSDBM_NETWORK_WAN_REPEAT_P25_TRUNKED_MODE;
        public readonly Types.IdbField DSDBM_NETWORK_REPEAT_P25_DATA;
        public readonly Types.IdbField DSDBM_NETWORK_REPEATER_DUAL_TX;
        public readonly Types.IdbField DSDBM_NETWORK_REPEATER_MAXIMUM_CLIENTS;
        /// <summary>
        /// The three DCA fields (mode, detection backoff and standby hold time) are independent
        /// handles, and nothing in this class ties their values together.
        /// </summary>
        public readonly Types.IdbField DSDBM_NETWORK_REPEATER_DCA_MODE;
        public readonly Types.IdbField DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF;
        public readonly Types.IdbField DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME;
        public readonly Types.IdbField DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL;
        public readonly Types.IdbField DSDBM_NETWORK_REPEATER_MBTP_CONTROL_CHANNEL;
        public readonly Types.IdbField DSDBM_APCO_REPEATER_PROFILE_ID;
        public readonly Types.IdbField DSDBM_NETWORK_REPEAT_ON_NAC_HEX;
        
        /// <summary>
        /// Each readonly handle can only be assigned in this constructor. Adding a field therefore
        /// means adding a declaration, a GetField line here and a property in the row class.
        /// </summary>
        public DSDBM_APCO_TERMINAL_REPEATER_SETUP(Types.IdbPartition partition) : base(237, partition)
        {
            this.DSDBM_NETWORK_REPEAT_ON_CHANNEL_RX_NAC = GetField("DSDBM_NETWORK_REPEAT_ON_CHANNEL_RX_NAC");
            this.DSDBM_NETWORK_REPEAT_ON_NAC = GetField("DSDBM_NETWORK_REPEAT_ON_NAC");
            this.DSDBM_NETWORK_REPEATER_INTERVAL = GetField("DSDBM_NETWORK_REPEATER_INTERVAL");
            this.DSDBM_NETWORK_WAN_REPEAT_ANALOG_MODE = GetField("DSDBM_NETWORK_WAN_REPEAT_ANALOG_MODE");
            this.DSDBM_NETWORK_WAN_REPEAT_P25_CONVENTIONAL_MODE = GetField("DSDBM_NETWORK_WAN_REPEAT_P25_CONVENTIONAL_MODE");
            this.DSDBM_NETWORK_WAN_REPEAT_P25_TRUNKED_MODE = GetField("DSDBM_NETWORK_WAN_REPEAT_P25_TRUNKED_MODE");
            this.DSDBM_NETWORK_REPEAT_P25_DATA = GetField("DSDBM_NETWORK_REPEAT_P25_DATA");
            this.DSDBM_NETWORK_REPEATER_DUAL_TX = GetField("DSDBM_NETWORK_REPEATER_DUAL_TX");
            this.DSDBM_NETWORK_REPEATER_MAXIMUM_CLIENTS = GetField("DSDBM_NETWORK_REPEATER_MAXIMUM_CLIENTS");
            this.DSDBM_NETWORK_REPEATER_DCA_MODE = GetField("DSDBM_NETWORK_REPEATER_DCA_MODE");
            this.DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF = GetField("DSDBM_NETWORK_REPEATER_DCA_DETECTION_BACKOFF");
            this.DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME = GetField("DSDBM_NETWORK_REPEATER_DCA_STANDBY_HOLD_TIME");
            this.DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL = GetField("DSDBM_NETWORK_REPEATER_ALLOW_REMOTE_CONTROL");
            this.DSDBM_NETWORK_REPEATER_MBTP_CONTROL_CHANNEL = GetField("DSDBM_NETWORK_REPEATER_MBTP_CONTROL_CHANNEL");
            this.DSDBM_APCO_REPEATER_PROFILE_ID = GetField("DSDBM_APCO_REPEATER_PROFILE_ID");
            this.DSDBM_NETWORK_REPEAT_ON_NAC_HEX = GetField("DSDBM_NETWORK_REPEAT_ON_NAC_HEX");
        }
    }
}
