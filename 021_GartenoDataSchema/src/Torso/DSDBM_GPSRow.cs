/*
 * Exposes one GPS configuration record as typed properties over the parent table's field handles,
 * indexed by this row's RecordNumber. Three accessor families are used: long accessors for Int32
 * and enum values, string accessors, and number-list accessors returning VLong. Nothing is cached
 * in the row, so each get reads the store and each set writes it at once. Several settings appear
 * more than once in different shapes, such as a list address and four single numbers. These are
 * separate fields that this class never keeps in step.
 */
using XpaCore;
using System;
using Garteno.DataSchema;
using Types;
using ComVectorLib1;

namespace Garteno.DataSchema.Torso
{
    public class DSDBM_GPSRow : Row<DSDBM_GPS>
    {
		/// <summary>
		/// Enum-typed properties like this one cast the stored integer directly, so any number read
		/// back becomes the enum type even if it matches no defined member. The setter casts back
		/// to Int32, so a member whose value is 1 is stored as 1.
		/// </summary>
		public dsdbm_portId_t    DSDBM_GPS_SERIAL_PORT{ get { return (dsdbm_portId_t)Parent.DSDBM_GPS_SERIAL_PORT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_SERIAL_PORT.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		/// <summary>
		/// Stored as the enum's integer value, and no conversion to or from any other number is
		/// done here.
		/// </summary>
		public hwscom_baudRate_t    DSDBM_GPS_SERIAL_PORT_BAUD_RATE{ get { return (hwscom_baudRate_t)Parent.DSDBM_GPS_SERIAL_PORT_BAUD_RATE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_SERIAL_PORT_BAUD_RATE.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		/// <summary>
		/// This channel number and the channel type further down are independent fields, so
		/// changing one does not touch the other. The zone, channel and tracker values near the end
		/// are also stored apart.
		/// </summary>
		public Int32    DSDBM_GPS_POLL_RESPONSE_CHANNEL{ get { return Parent.DSDBM_GPS_POLL_RESPONSE_CHANNEL.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_POLL_RESPONSE_CHANNEL.set_ValueLongUnsafe(RecordNumber,value);} }
		public Int32    DSDBM_GPS_ALARM_CALLOUT_INTERVAL{ get { return Parent.DSDBM_GPS_ALARM_CALLOUT_INTERVAL.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_ALARM_CALLOUT_INTERVAL.set_ValueLongUnsafe(RecordNumber,value);} }
		public Int32    DSDBM_GPS_MAX_NUMBER_CALLOUTS{ get { return Parent.DSDBM_GPS_MAX_NUMBER_CALLOUTS.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_MAX_NUMBER_CALLOUTS.set_ValueLongUnsafe(RecordNumber,value);} }
		public Int32    DSDBM_GPS_CONNECTION_TIMEOUT_TIME{ get { return Parent.DSDBM_GPS_CONNECTION_TIMEOUT_TIME.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_CONNECTION_TIMEOUT_TIME.set_ValueLongUnsafe(RecordNumber,value);} }
		public Int32    DSDBM_GPS_SDM_LEAD_IN_DELAY{ get { return Parent.DSDBM_GPS_SDM_LEAD_IN_DELAY.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_SDM_LEAD_IN_DELAY.set_ValueLongUnsafe(RecordNumber,value);} }
		public pscvcp_sdmCompatibilityType_t    DSDBM_GPS_SDM_COMPATIBILITY{ get { return (pscvcp_sdmCompatibilityType_t)Parent.DSDBM_GPS_SDM_COMPATIBILITY.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_SDM_COMPATIBILITY.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		/// <summary>
		/// String properties return whatever the string accessor gives for this record and pass
		/// assigned strings straight to it. No trimming, formatting or null check is done here.
		/// </summary>
		public string    DSDBM_GPS_AVLDESPATCHER_ADDRESS{ get { return Parent.DSDBM_GPS_AVLDESPATCHER_ADDRESS.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_AVLDESPATCHER_ADDRESS.set_ValueStringUnsafe(RecordNumber,value);} }
		/// <summary>
		/// VLong properties hand back the list object produced by the number-list accessor, and
		/// setting passes the given VLong to the field. Whether later edits to that object reach
		/// the store is decided by the accessor, not here.
		/// </summary>
		public VLong    DSDBM_GPS_NETWORK_SEND_POS_ON_PTT{ get { return Parent.DSDBM_GPS_NETWORK_SEND_POS_ON_PTT.get_ValueNumListUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NETWORK_SEND_POS_ON_PTT.set_ValueNumListUnsafe(RecordNumber,value);} }
		public VLong    DSDBM_GPS_NETWORK_SEND_POS_ON_EPTT1{ get { return Parent.DSDBM_GPS_NETWORK_SEND_POS_ON_EPTT1.get_ValueNumListUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NETWORK_SEND_POS_ON_EPTT1.set_ValueNumListUnsafe(RecordNumber,value);} }
		public VLong    DSDBM_GPS_NETWORK_SEND_POS_ON_EPTT2{ get { return Parent.DSDBM_GPS_NETWORK_SEND_POS_ON_EPTT2.get_ValueNumListUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NETWORK_SEND_POS_ON_EPTT2.set_ValueNumListUnsafe(RecordNumber,value);} }
		/// <summary>
		/// Enable flags use the same Int32 round-trip as the other enum properties. Each flag is a
		/// field of its own, so turning on one, such as the serial port flag, leaves this flag
		/// unchanged.
		/// </summary>
		public dsdbm_enable_t    DSDBM_GPS_ENABLED{ get { return (dsdbm_enable_t)Parent.DSDBM_GPS_ENABLED.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_ENABLED.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		public pscmps_gpsChannelType_t    DSDBM_GPS_POLL_RESPONSE_CHANNEL_TYPE{ get { return (pscmps_gpsChannelType_t)Parent.DSDBM_GPS_POLL_RESPONSE_CHANNEL_TYPE.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_POLL_RESPONSE_CHANNEL_TYPE.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		public Int32    DSDBM_GPS_RESPONSE_DELAY_TIME{ get { return Parent.DSDBM_GPS_RESPONSE_DELAY_TIME.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_RESPONSE_DELAY_TIME.set_ValueLongUnsafe(RecordNumber,value);} }
		/// <summary>
		/// The suppression time is held as a number list rather than a single integer, unlike the
		/// other timing values in this record.
		/// </summary>
		public VLong    DSDBM_GPS_NETWORK_GPS_SUPPRESSION_TIME{ get { return Parent.DSDBM_GPS_NETWORK_GPS_SUPPRESSION_TIME.get_ValueNumListUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NETWORK_GPS_SUPPRESSION_TIME.set_ValueNumListUnsafe(RecordNumber,value);} }
		public dsdbm_enable_t    DSDBM_GPS_INDICATOR_ENABLED{ get { return (dsdbm_enable_t)Parent.DSDBM_GPS_INDICATOR_ENABLED.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_INDICATOR_ENABLED.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		public dsdbm_enable_t    DSDBM_GPS_AUTO_ACK_TX_ENABLED{ get { return (dsdbm_enable_t)Parent.DSDBM_GPS_AUTO_ACK_TX_ENABLED.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_AUTO_ACK_TX_ENABLED.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		public dsdbm_enable_t    DSDBM_GPS_AUTO_ACK_RX_ENABLED{ get { return (dsdbm_enable_t)Parent.DSDBM_GPS_AUTO_ACK_RX_ENABLED.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_AUTO_ACK_RX_ENABLED.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		public dsdbm_enable_t    DSDBM_GPS_SERIAL_PORT_ENABLED{ get { return (dsdbm_enable_t)Parent.DSDBM_GPS_SERIAL_PORT_ENABLED.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_SERIAL_PORT_ENABLED.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		/// <summary>
		/// This Int32 destination and the _HEX string field further down are separate stored
		/// fields, and assigning one does not convert or update the other.
		/// </summary>
		public Int32    DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS{ get { return Parent.DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS.set_ValueLongUnsafe(RecordNumber,value);} }
		public dsdbm_enable_t    DSDBM_SYNC_CLOCK_FROM_GPS{ get { return (dsdbm_enable_t)Parent.DSDBM_SYNC_CLOCK_FROM_GPS.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_SYNC_CLOCK_FROM_GPS.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		public dsdbm_enable_t    DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA{ get { return (dsdbm_enable_t)Parent.DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NMEA_PAYLOAD_GGA_DATA.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		public dsdbm_enable_t    DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA{ get { return (dsdbm_enable_t)Parent.DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NMEA_PAYLOAD_RMC_DATA.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		public dsdbm_enable_t    DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS{ get { return (dsdbm_enable_t)Parent.DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		public dsdbm_nmeaPayloadFormatId_t    DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER{ get { return (dsdbm_nmeaPayloadFormatId_t)Parent.DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NMEA_PAYLOAD_FORMAT_IDENTIFIER.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		public dsdbm_enable_t    DSDBM_GPS_SEND_NMEA_OVER_UDP_IP{ get { return (dsdbm_enable_t)Parent.DSDBM_GPS_SEND_NMEA_OVER_UDP_IP.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_SEND_NMEA_OVER_UDP_IP.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		/// <summary>
		/// The UDP destination address exists both as this number list and as the four Int32 fields
		/// at the end. Writing either form leaves the other as it was, so code that changes one
		/// must set both if they are to agree.
		/// </summary>
		public VLong    DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS{ get { return Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS.get_ValueNumListUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS.set_ValueNumListUnsafe(RecordNumber,value);} }
		/// <summary>
		/// Destination and radio ports are plain Int32 values, and no check limits them to a port
		/// range here.
		/// </summary>
		public Int32    DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT{ get { return Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_UDP_PORT.set_ValueLongUnsafe(RecordNumber,value);} }
		public Int32    DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT{ get { return Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_RADIO_UDP_PORT.set_ValueLongUnsafe(RecordNumber,value);} }
		/// <summary>
		/// Zone, channel number and tracker for the poll response are three independent Int32
		/// fields, read and written one by one with no combined update.
		/// </summary>
		public Int32    DSDBM_GPSPOLL_RESPONSE_ZONE_ID{ get { return Parent.DSDBM_GPSPOLL_RESPONSE_ZONE_ID.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPSPOLL_RESPONSE_ZONE_ID.set_ValueLongUnsafe(RecordNumber,value);} }
		public Int32    DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR{ get { return Parent.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR.set_ValueLongUnsafe(RecordNumber,value);} }
		public Int32    DSDBM_GPSPOLL_RESPONSE_CHANNEL_IDTRACKER{ get { return Parent.DSDBM_GPSPOLL_RESPONSE_CHANNEL_IDTRACKER.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPSPOLL_RESPONSE_CHANNEL_IDTRACKER.set_ValueLongUnsafe(RecordNumber,value);} }
		/// <summary>
		/// This Int32 field is separate from the VLong send-position-on-PTT list above, and the two
		/// are stored and accessed independently.
		/// </summary>
		public Int32    DSDBM_GEN_GPSNETWORK_SEND_POS_ON_PTT{ get { return Parent.DSDBM_GEN_GPSNETWORK_SEND_POS_ON_PTT.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GEN_GPSNETWORK_SEND_POS_ON_PTT.set_ValueLongUnsafe(RecordNumber,value);} }
		public string    DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX{ get { return Parent.DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX.get_ValueStringUnsafe(RecordNumber); } set { Parent.DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX.set_ValueStringUnsafe(RecordNumber,value);} }
		public dsdbm_enable_t    DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED{ get { return (dsdbm_enable_t)Parent.DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED.set_ValueLongUnsafe(RecordNumber,(Int32)value);} }
		/// <summary>
		/// The four NUM properties each read and write one integer field. For example, setting NUM1
		/// to 10 changes only that field and leaves NUM2 to NUM4 and the list form untouched.
		/// </summary>
		public Int32    DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1{ get { return Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM1.set_ValueLongUnsafe(RecordNumber,value);} }
		public Int32    DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM2{ get { return Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM2.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM2.set_ValueLongUnsafe(RecordNumber,value);} }
		public Int32    DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM3{ get { return Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM3.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM3.set_ValueLongUnsafe(RecordNumber,value);} }
		public Int32    DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM4{ get { return Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM4.get_ValueLongUnsafe(RecordNumber); } set { Parent.DSDBM_GPS_NMEA_OVER_UDP_IP_DESTINATION_ADDRESS_NUM4.set_ValueLongUnsafe(RecordNumber,value);} }
  }
}
