/*
 * Binds the GPS configuration table to a set of named field handles that row objects of type
 * DSDBM_GPSRow read and write through. The constructor passes a fixed number and the partition to
 * the DataSchemaItem base. It then resolves each column once by its schema name with GetField and
 * keeps the handle in a readonly field. Because the handles are fixed for the object's lifetime, a
 * row can go straight from its Parent to a field and index it by record number without looking the
 * name up again.
 */
namespace Garteno.DataSchema.Torso
{
    using System;
    using Types;
    
    /// <summary>
    /// Type-safe schema Row.
    /// Represents Definition of an individual database table.
    /// </summary>
    public class DSDBM_GPS : DataSchemaItem<DSDBM_GPSRow> {
        
        /// <summary>
        /// Each readonly IdbField below is assigned only in the constructor, so callers always see
        /// the handle that GetField returned when the table object was built.
        /// </summary>
        public readonly IdbField DSDBM_GPS_SERIAL_PORT;
        
        public readonly IdbField DSDBM_GPS_SERIAL_PORT_BAUD_RATE;
        
        public readonly IdbField DSDBM_GPS_POLL_RESPONSE_CHANNEL;
        
        public readonly IdbField DSDBM_GPS_ALARM_CALLOUT_INTERVAL;
        
        public readonly IdbField DSDBM_GPS_MAX_NUMBER_CALLOUTS;
        
        public readonly IdbField DSDBM_GPS_CONNECTION_TIMEOUT_TIME;
        
        public readonly IdbField DSDBM_GPS_SDM_LEAD_IN_DELAY;
        
        public readonly IdbField DSDBM_GPS_SDM_COMPATIBILITY;
        
        public readonly IdbField DSDBM_GPS_AVLDESPATCHER_ADDRESS;
        
        public readonly IdbField DSDBM_GPS_NETWORK_SEND_POS_ON_PTT;
        
        public readonly IdbField DSDBM_GPS_NETWORK_SEND_POS_ON_EPTT1;
        
        public readonly IdbField DSDBM_GPS_NETWORK_SEND_POS_ON_EPTT2;
        
        public readonly IdbField DSDBM_GPS_ENABLED;
        
        public readonly IdbField DSDBM_GPS_POLL_RESPONSE_CHANNEL_TYPE;
        
        public readonly IdbField DSDBM_GPS_RESPONSE_DELAY_TIME;
        
        public readonly IdbField DSDBM_GPS_NETWORK_GPS_SUPPRESSION_TIME;
        
        public readonly IdbField DSDBM_GPS_INDICATOR_ENABLED;
        
        public readonly IdbField DSDBM_GPS_AUTO_ACK_TX_ENABLED;
        
        public readonly IdbField DSDBM_GPS_AUTO_ACK_RX_ENABLED;
        
        public readonly IdbField DSDBM_GPS_SERIAL_PORT_ENABLED;
        
        public readonly IdbField DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS;
        
        /// <summary>
        /// The member name breaks the DSDBM_GPS_ prefix pattern, but binding depends only on the
        /// string passed to GetField, which here is identical to the member name.
        /// </summary>
        public readonly IdbField DSDBM_SYNC_CLOCK_FROM_GPS;
        
        public readonly IdbField DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA;
        
        public readonly IdbField DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA;
        
        public readonly IdbField DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS;
        
        public readonly IdbField DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER;
        
        public readonly IdbField DSDBM_GPS_SEND_NMEA_OVER_UDP_IP;
        
        public readonly IdbField DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS;
        
        public readonly IdbField DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT;
        
        public readonly IdbField DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT;
        
        /// <summary>
        /// The GPSPOLL members have no underscore after GPS. Two of them are looked up by their own
        /// member names, and the third by a different schema string.
        /// </summary>
        public readonly IdbField DSDBM_GPSPOLL_RESPONSE_ZONE_ID;
        
        public readonly IdbField DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR;
        
        public readonly IdbField DSDBM_GPSPOLL_RESPONSE_CHANNEL_IDTRACKER;
        
        public readonly IdbField DSDBM_GEN_GPSNETWORK_SEND_POS_ON_PTT;
        
        public readonly IdbField DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX;
        
        public readonly IdbField DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED;
        
        /// <summary>
        /// The address is also held as four numbered int columns alongside the single address field
        /// above. Each has its own name lookup, and nothing in this class ties their values to that
        /// field.
        /// </summary>
        public readonly IdbField DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1;
        
        public readonly IdbField DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM2;
        
        public readonly IdbField DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM3;
        
        public readonly IdbField DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM4;
        
        /// <summary>
        /// C# runs the base constructor before this body, so the table identified by the number and
        /// the partition are set up before any GetField call uses them. The handles are assigned in
        /// the order listed, one GetField call per field.
        /// </summary>
        public DSDBM_GPS(IdbPartition partition) : 
                base(69, partition) {
            // The lookup key is the quoted schema name, not the C# member name. For example,
            // DSDBM_GPS_SERIAL_PORT is bound to "GPSSerialPort". Renaming a member leaves the
            // binding unchanged, while editing a string changes which column the member reaches.
            this.DSDBM_GPS_SERIAL_PORT = this.GetField("GPSSerialPort");
            this.DSDBM_GPS_SERIAL_PORT_BAUD_RATE = this.GetField("GPSBaudRate");
            this.DSDBM_GPS_POLL_RESPONSE_CHANNEL = this.GetField("GPSPollResponseChannel");
            this.DSDBM_GPS_ALARM_CALLOUT_INTERVAL = this.GetField("GPSAlarmCalloutInterval");
            this.DSDBM_GPS_MAX_NUMBER_CALLOUTS = this.GetField("GPSMaxNumberCallouts");
            this.DSDBM_GPS_CONNECTION_TIMEOUT_TIME = this.GetField("GPSConnectionTimeOut");
            this.DSDBM_GPS_SDM_LEAD_IN_DELAY = this.GetField("GPSSDMLeadInDelay");
            this.DSDBM_GPS_SDM_COMPATIBILITY = this.GetField("GPSSDMCompatibility");
            this.DSDBM_GPS_AVLDESPATCHER_ADDRESS = this.GetField("GPSAVLDespatcherAddress");
            this.DSDBM_GPS_NETWORK_SEND_POS_ON_PTT = this.GetField("GPSNetworkSendPosOnPTT");
            this.DSDBM_GPS_NETWORK_SEND_POS_ON_EPTT1 = this.GetField("GPSNetworkSendPosOnEPTT1");
            this.DSDBM_GPS_NETWORK_SEND_POS_ON_EPTT2 = this.GetField("GPSNetworkSendPosOnEPTT2");
            this.DSDBM_GPS_ENABLED = this.GetField("GPSEnabled");
            this.DSDBM_GPS_POLL_RESPONSE_CHANNEL_TYPE = this.GetField("GPSPollResponseChannelType");
            this.DSDBM_GPS_RESPONSE_DELAY_TIME = this.GetField("GPSPollResponseDelayTime");
            // This name does not follow the member name's pattern:
            // DSDBM_GPS_NETWORK_GPS_SUPPRESSION_TIME resolves to "PttGPSSuppressionTime". Search
            // by the string, not the member, when tracing this column.
            this.DSDBM_GPS_NETWORK_GPS_SUPPRESSION_TIME = this.GetField("PttGPSSuppressionTime");
            this.DSDBM_GPS_INDICATOR_ENABLED = this.GetField("GPSSDMIndicatorEnabled");
            this.DSDBM_GPS_AUTO_ACK_TX_ENABLED = this.GetField("GPSSDMAutoAckTransmission");
            this.DSDBM_GPS_AUTO_ACK_RX_ENABLED = this.GetField("GPSSDMAutoAckReception");
            // From here on, most lookups use a string identical to the member name. The exceptions
            // are the IDTracker and GenGPS entries further down.
            this.DSDBM_GPS_SERIAL_PORT_ENABLED = this.GetField("DSDBM_GPS_SERIAL_PORT_ENABLED");
            this.DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS = this.GetField("DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS");
            this.DSDBM_SYNC_CLOCK_FROM_GPS = this.GetField("DSDBM_SYNC_CLOCK_FROM_GPS");
            this.DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA = this.GetField("DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA");
            this.DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA = this.GetField("DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA");
            this.DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS = this.GetField("DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS");
            this.DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER = this.GetField("DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER");
            this.DSDBM_GPS_SEND_NMEA_OVER_UDP_IP = this.GetField("DSDBM_GPS_SEND_NMEA_OVER_UDP_IP");
            this.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS = this.GetField("DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS");
            this.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT = this.GetField("DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT");
            this.DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT = this.GetField("DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT");
            this.DSDBM_GPSPOLL_RESPONSE_ZONE_ID = this.GetField("DSDBM_GPSPOLL_RESPONSE_ZONE_ID");
            this.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR = this.GetField("DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR");
            // Again the schema name differs from the member name, so the member ending in
            // IDTRACKER binds to "GPSPollResponseChannelIDTracker".
            this.DSDBM_GPSPOLL_RESPONSE_CHANNEL_IDTRACKER = this.GetField("GPSPollResponseChannelIDTracker");
            this.DSDBM_GEN_GPSNETWORK_SEND_POS_ON_PTT = this.GetField("GenGPSNetworkSendPosOnPTT");
            this.DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX = this.GetField("DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX");
            this.DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED = this.GetField("DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED");
            // The four numbered address parts are resolved one by one, each by its own name, in
            // the same order as the fields are declared.
            this.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1 = this.GetField("DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1");
            this.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM2 = this.GetField("DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM2");
            this.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM3 = this.GetField("DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM3");
            this.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM4 = this.GetField("DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM4");
        }
    }
}
