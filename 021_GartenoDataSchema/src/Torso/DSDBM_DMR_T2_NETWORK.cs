/*
 * Binds the DMR T2 network settings table in a partition. The base constructor takes a fixed table
 * number and the partition, then eighteen readonly IdbField members are looked up one by one with
 * GetField by column name. Each string passed matches its member name, but it is the string, not
 * the C# identifier, that decides which column a member is tied to. Renaming a member leaves its
 * binding unchanged, while editing a string rebinds it.
 */
using ComVectorLib1;
using Types;

// DSDBM_DMR_T2_NETWORK

namespace Garteno.DataSchema.Torso
{
	public class DSDBM_DMR_T2_NETWORK : DataSchemaItem<DSDBM_DMR_T2_NETWORKRow>
	{
		public DSDBM_DMR_T2_NETWORK(IdbPartition partition)
			: base(85, partition)
		{
			DSDBM_NETWORK_DMR_T2_SYSTEM_ID = GetField("DSDBM_NETWORK_DMR_T2_SYSTEM_ID");
			DSDBM_NETWORK_DMR_T2_UNIT_ID = GetField("DSDBM_NETWORK_DMR_T2_UNIT_ID");
			DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS = GetField("DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS");
			DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES = GetField("DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES");
			DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME = GetField("DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME");
			DSDBM_NETWORK_DMR_T2_CALL_HANG_TIME = GetField("DSDBM_NETWORK_DMR_T2_CALL_HANG_TIME");
			DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_TX_ENABLE = GetField("DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_TX_ENABLE");
			DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_RX_ENABLE = GetField("DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_RX_ENABLE");
			// This column name has no NETWORK_ part, unlike its neighbours. The lookup string and
			// the member name still agree, so it binds in the same way.
			DSDBM_DMR_T2_TALK_PARTY_LABEL_DISPLAY = GetField("DSDBM_DMR_T2_TALK_PARTY_LABEL_DISPLAY");
			DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED = GetField("DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED");
			DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM = GetField("DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM");
			DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_TX_DESTINATION = GetField("DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_TX_DESTINATION");
			DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST = GetField("DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST");
			DSDBM_NETWORK_DMR_T2_LONEWORKER_STATUS = GetField("DSDBM_NETWORK_DMR_T2_LONEWORKER_STATUS");
			DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION = GetField("DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION");
			DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION = GetField("DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION");
			DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS = GetField("DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS");
			DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER = GetField("DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER");
		}
		/// <summary>
		/// Each field is readonly, so it is fixed once the constructor has run. One field object
		/// serves every record of the table, because the field accessors take the record number
		/// from the caller.
		/// </summary>
		public readonly IdbField DSDBM_NETWORK_DMR_T2_SYSTEM_ID;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_UNIT_ID;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_TX_VOICE_HEADERS;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_WAKEUP_RETRIES;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_WAKEUP_RETRY_TIME;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_CALL_HANG_TIME;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_TX_ENABLE;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_RX_ENABLE;
		public readonly IdbField DSDBM_DMR_T2_TALK_PARTY_LABEL_DISPLAY;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_PROCEED_TO_TALK_TONE_ENABLED;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_ACK_EMERGENCY_ALARM;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_TX_DESTINATION;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_MESSAGE_UPDATE_STRAPPED_INDIVIDUAL_DEST;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_LONEWORKER_STATUS;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_TX_PREAMBLE_DURATION;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_GPS_USE_INDIVIDUAL_DESTINATION;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_GPS_INDIVIDUAL_DESTINATION_ADDRESS;
		public readonly IdbField DSDBM_NETWORK_DMR_T2_GPS_DESTINATION_PORT_IDENTIFIER;
	} // class DSDBM_DMR_T2_NETWORK
} // namespace
