/*
 * Gives one record of the Wi-Fi profile schema item typed properties, each passing straight
 * through to the parent DSDBM_WIFI_PROFILE's field of the same name at this row's RecordNumber.
 * Values come in three shapes: strings, VLong values and ints, with enum-typed settings cast to
 * and from int on the way. The row adds no validation, defaults or caching, so every get and set
 * is one call on the field. Properties that look related are stored independently of each other.
 */
using ComVectorLib1;
namespace Garteno.DataSchema.Torso
{
	public class DSDBM_WIFI_PROFILERow : Row<DSDBM_WIFI_PROFILE>
	{
		/// <summary>
		/// The SSID is handed to the field as a plain string; nothing here trims it, limits its
		/// length or rejects an empty value.
		/// </summary>
		public string DSDBM_WIFI_SSID
		{
			get { return Parent.DSDBM_WIFI_SSID.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_SSID.set_ValueStringUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// The address settings in VLong form are separate fields from the NUM1 to NUM4 ints
		/// further down. Writing one form leaves the other unchanged, so code that relies on both
		/// must set both.
		/// </summary>
		public VLong DSDBM_WIFI_IP_ADDRESS
		{
			get { return Parent.DSDBM_WIFI_IP_ADDRESS.get_ValueNumListUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_IP_ADDRESS.set_ValueNumListUnsafe(RecordNumber, value); }
		}
	
		public VLong DSDBM_WIFI_SUBNET_MASK
		{
			get { return Parent.DSDBM_WIFI_SUBNET_MASK.get_ValueNumListUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_SUBNET_MASK.set_ValueNumListUnsafe(RecordNumber, value); }
		}
	
		public VLong DSDBM_WIFI_GATEWAY_IP_ADDRESS
		{
			get { return Parent.DSDBM_WIFI_GATEWAY_IP_ADDRESS.get_ValueNumListUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_GATEWAY_IP_ADDRESS.set_ValueNumListUnsafe(RecordNumber, value); }
		}
	
		public VLong DSDBM_WIFI_DNS_IP_ADDRESS
		{
			get { return Parent.DSDBM_WIFI_DNS_IP_ADDRESS.get_ValueNumListUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_DNS_IP_ADDRESS.set_ValueNumListUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// DHCP and SSID broadcast are dsdbm_enable_t toggles. The getter casts the stored number
		/// without a range check, so an out-of-range value comes back as a raw enum value instead
		/// of throwing.
		/// </summary>
		public dsdbm_enable_t DSDBM_WIFI_DHCP
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_WIFI_DHCP.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_DHCP.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	
		public dsdbm_enable_t DSDBM_WIFI_BROADCAST_SSID
		{
			get { return (dsdbm_enable_t)Parent.DSDBM_WIFI_BROADCAST_SSID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_BROADCAST_SSID.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	
		/// <summary>
		/// The operation mode, region, channel mode, scan method and security mode follow the same
		/// cast pattern, each with its own enum. Renumbering an enum therefore changes how already
		/// stored values are read.
		/// </summary>
		public dsdbm_wifiConnectionMode_t DSDBM_WIFI_OPERATION_MODE
		{
			get { return (dsdbm_wifiConnectionMode_t)Parent.DSDBM_WIFI_OPERATION_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_OPERATION_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	
		public dsdbm_wifiRegion_t DSDBM_WIFI_REGION_COUNTRY
		{
			get { return (dsdbm_wifiRegion_t)Parent.DSDBM_WIFI_REGION_COUNTRY.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_REGION_COUNTRY.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	
		/// <summary>
		/// The channel is a plain int. This row does not tie it to DSDBM_WIFI_REGION_COUNTRY or
		/// DSDBM_WIFI_CHANNEL_MODE, so a channel and a region set in either order are stored
		/// exactly as given.
		/// </summary>
		public int DSDBM_WIFI_CHANNEL
		{
			get { return Parent.DSDBM_WIFI_CHANNEL.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_CHANNEL.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public dsdbm_wifiStandard_t DSDBM_WIFI_CHANNEL_MODE
		{
			get { return (dsdbm_wifiStandard_t)Parent.DSDBM_WIFI_CHANNEL_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_CHANNEL_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	
		public dsdbm_wifiChannelScanMethod_t DSDBM_WIFI_CHANNEL_SCAN_METHOD
		{
			get { return (dsdbm_wifiChannelScanMethod_t)Parent.DSDBM_WIFI_CHANNEL_SCAN_METHOD.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_CHANNEL_SCAN_METHOD.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	
		/// <summary>
		/// Transmit power is also passed through as an int with no range check here; a value of -5,
		/// for example, is written unchanged.
		/// </summary>
		public int DSDBM_WIFI_TRANSMIT_POWER
		{
			get { return Parent.DSDBM_WIFI_TRANSMIT_POWER.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_TRANSMIT_POWER.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// The security mode and the key, RADIUS address and port after it are independent fields.
		/// Setting the mode neither clears nor requires any of them.
		/// </summary>
		public dsdbm_wifiSecurityMode_t DSDBM_WIFI_SECURITY_MODE
		{
			get { return (dsdbm_wifiSecurityMode_t)Parent.DSDBM_WIFI_SECURITY_MODE.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_SECURITY_MODE.set_ValueLongUnsafe(RecordNumber, (int)value); }
		}
	
		/// <summary>
		/// The pre-shared key goes to the field as a plain string, with no encoding or masking in
		/// this row.
		/// </summary>
		public string DSDBM_WIFI_PRE_SHARED_KEY
		{
			get { return Parent.DSDBM_WIFI_PRE_SHARED_KEY.get_ValueStringUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_PRE_SHARED_KEY.set_ValueStringUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// The RADIUS server address uses the same VLong form as the other addresses and has its
		/// own NUM1 to NUM4 ints below.
		/// </summary>
		public VLong DSDBM_WIFI_RADIUS_SERVER_IP_ADDRESS
		{
			get { return Parent.DSDBM_WIFI_RADIUS_SERVER_IP_ADDRESS.get_ValueNumListUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_RADIUS_SERVER_IP_ADDRESS.set_ValueNumListUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// The port is an int, so values above 65535 or below zero are not stopped by this setter.
		/// </summary>
		public int DSDBM_WIFI_RADIUS_SERVER_PORT
		{
			get { return Parent.DSDBM_WIFI_RADIUS_SERVER_PORT.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_RADIUS_SERVER_PORT.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// DSDBM_WIFI_TRU_PROFILE_ID and DSDBM_WIFI_TRU_PROFILE_RECORD are two separate ints;
		/// setting one does not update the other.
		/// </summary>
		public int DSDBM_WIFI_TRU_PROFILE_ID
		{
			get { return Parent.DSDBM_WIFI_TRU_PROFILE_ID.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_TRU_PROFILE_ID.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_WIFI_TRU_PROFILE_RECORD
		{
			get { return Parent.DSDBM_WIFI_TRU_PROFILE_RECORD.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_WIFI_TRU_PROFILE_RECORD.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// Each virtual address is split over four int fields, NUM1 to NUM4, and each setter writes
		/// only its own field, so replacing an address takes four calls. After setting only NUM1,
		/// NUM2 to NUM4 still hold their earlier values.
		/// </summary>
		public int DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM1
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM1.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM2
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM2.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM3
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM3.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM4
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM4.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM4.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// The subnet mask parts use the same four-field layout, with no check that the four parts
		/// form a valid mask.
		/// </summary>
		public int DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM1
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM1.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM2
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM2.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM3
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM3.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM4
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM4.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM4.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// The gateway parts are stored like the address parts and are not compared with them here.
		/// </summary>
		public int DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM1
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM1.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM2
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM2.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM3
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM3.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM4
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM4.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM4.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// Nothing derives the DNS parts from DSDBM_WIFI_DNS_IP_ADDRESS or writes them back into
		/// it.
		/// </summary>
		public int DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM1
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM1.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM2
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM2.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM3
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM3.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM4
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM4.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM4.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		/// <summary>
		/// The RADIUS server parts close the group. Like the rest, each is an unchecked int, so a
		/// part such as 300 is written as given.
		/// </summary>
		public int DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM1
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM1.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM1.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM2
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM2.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM2.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM3
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM3.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM3.set_ValueLongUnsafe(RecordNumber, value); }
		}
	
		public int DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM4
		{
			get { return Parent.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM4.get_ValueLongUnsafe(RecordNumber); }
			set { Parent.DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM4.set_ValueLongUnsafe(RecordNumber, value); }
		}
	}
}
