using System;
using System.Linq;
using Types;
using Tiers;
using Microsoft.VisualBasic;
using Tiers.T8200;
namespace Tiers.T8200
{
    public class clsWifi
    {
        /// <summary>
        /// These are the four octet fields for each station address. They are enabled only in
        /// static IP mode, and they are also part of _allStationFields.
        /// </summary>
        private static string[] _allStationIPFields = { "DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM1", "DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM2", 
                                             "DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM3", "DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM4",
                                             "DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM1", "DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM2", 
                                             "DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM3", "DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM4",
                                             "DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM1", "DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM2", 
                                             "DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM3", "DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM4", 
                                             "DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM1", "DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM2", 
                                             "DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM3", "DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM4"};

        /// <summary>
        /// The static field initialisers run in textual order, so _allStationIPFields must be
        /// declared above this line or Concat would see null.
        /// </summary>
        private static string[] _allStationFields = new string[] {"DSDBM_WIFI_DHCP", "DSDBM_WIFI_CHANNEL_SCAN_METHOD"}.Concat(_allStationIPFields).ToArray();

        private static string[] _allAccessPointFields = { "DSDBM_WIFI_BROADCAST_SSID", "DSDBM_WIFI_CHANNEL", "DSDBM_WIFI_CHANNEL_MODE", 
                                                "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM1", "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM2", 
                                                "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM3", "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM4", 
                                                "DSDBM_WIFI_RADIUS_SERVER_PORT"};

        /// <summary>
        /// Map the IP Address' to the raw Wifi data for Wifi and OTAP sessions.
        /// </summary>
        /// <param name="provider">The current provider.</param>
        public void MapIPAddressesToRaw(Types.Iprovider provider)
        {
            // Each call maps one stored address to or from its four octet fields ending NUM1 to
            // NUM4. Item 242 is the WiFi profiles table.
            TierSupport.gobjLocalTier.IPAddressUtil.MapToRaw(provider.Items[242], "DSDBM_WIFI_IP_ADDRESS", "DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM");
            TierSupport.gobjLocalTier.IPAddressUtil.MapToRaw(provider.Items[242], "DSDBM_WIFI_SUBNET_MASK", "DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM");
            TierSupport.gobjLocalTier.IPAddressUtil.MapToRaw(provider.Items[242], "DSDBM_WIFI_GATEWAY_IP_ADDRESS", "DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM");
            TierSupport.gobjLocalTier.IPAddressUtil.MapToRaw(provider.Items[242], "DSDBM_WIFI_DNS_IP_ADDRESS", "DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM");
            TierSupport.gobjLocalTier.IPAddressUtil.MapToRaw(provider.Items[242], "DSDBM_WIFI_RADIUS_SERVER_IP_ADDRESS", "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM");
        }

        /// <summary>
        /// Map the IP Address' from the raw Wifi data for Wifi and OTAP sessions.
        /// </summary>
        /// <param name="provider">The current provider.</param>
        public void MapIPAddressesFromRaw(Types.Iprovider provider)
        {
            TierSupport.gobjLocalTier.IPAddressUtil.MapFromRaw(provider.Items[242], "DSDBM_WIFI_IP_ADDRESS", "DSDBM_VIRTUAL_WIFI_IP_ADDRESS_NUM");
            TierSupport.gobjLocalTier.IPAddressUtil.MapFromRaw(provider.Items[242], "DSDBM_WIFI_SUBNET_MASK", "DSDBM_VIRTUAL_WIFI_SUBNET_MASK_NUM");
            TierSupport.gobjLocalTier.IPAddressUtil.MapFromRaw(provider.Items[242], "DSDBM_WIFI_GATEWAY_IP_ADDRESS", "DSDBM_VIRTUAL_WIFI_GATEWAY_IP_ADDRESS_NUM");
            TierSupport.gobjLocalTier.IPAddressUtil.MapFromRaw(provider.Items[242], "DSDBM_WIFI_DNS_IP_ADDRESS", "DSDBM_VIRTUAL_WIFI_DNS_IP_ADDRESS_NUM");
            TierSupport.gobjLocalTier.IPAddressUtil.MapFromRaw(provider.Items[242], "DSDBM_WIFI_RADIUS_SERVER_IP_ADDRESS", "DSDBM_VIRTUAL_WIFI_RADIUS_SERVER_IP_ADDRESS_NUM");
        }

        /// <summary>
        /// Determines whether the given UIID is enabled for a given record number.
        /// </summary>
        /// <param name="tier">The current tier.</param>
        /// <param name="uiid">The UIID to check is enabled.</param>
        /// <param name="recordNumber">The record number to check.</param>
		/// <returns>True if the UIID is enabled.</returns>
		public bool GetEnabledStateByUIID(Types.Itier tier, string uiid, int recordNumber)
        {
            Types.IdbItem wifiItem = tier.CurrentProvider.Items[242];
			// The order of the checks matters. Station fields are disabled outside station mode
			// before the DHCP rule can enable the IP fields, and IP fields return early, so later
			// rules never see them.
			Garteno.DataSchema.dsdbm_wifiConnectionMode_t operationMode = (Garteno.DataSchema.dsdbm_wifiConnectionMode_t)wifiItem.Fields["DSDBM_WIFI_OPERATION_MODE"].get_ValueLong(recordNumber);

            // cater for all station fields that should not be available in the AUC
			if (_allStationFields.Contains(uiid) & !(operationMode == Garteno.DataSchema.dsdbm_wifiConnectionMode_t.DSDBM_WIFI_OPERATION_MODE_STATION))
			{
				return false;
			}

            // cater for the station IP address fields if we are not static
			if (_allStationIPFields.Contains(uiid))
			{
				return wifiItem.Fields["DSDBM_WIFI_DHCP"].get_ValueLong(recordNumber) == (int)Garteno.DataSchema.dsdbm_wifiDhcpState_t.STATIC_MODE;
			}

            // cater for access point fields that are not available on the AUC
			if (_allAccessPointFields.Contains(uiid) & !(operationMode == Garteno.DataSchema.dsdbm_wifiConnectionMode_t.DSDBM_WIFI_OPERATION_MODE_ACCESS_POINT))
			{
				return false;
			}
			
            switch (uiid)
            {
                // only enable the preshared key if we are not working in open authentication mode
                case "DSDBM_WIFI_PRE_SHARED_KEY":
                    return !(wifiItem.Fields["DSDBM_WIFI_SECURITY_MODE"].get_ValueLong(recordNumber) == (int)Garteno.DataSchema.dsdbm_wifiAuthenticationMode_t.OPEN_AUTHENTICATION);
                // only enable TRU profile id if OTAP is enabled
                case "DSDBM_WIFI_TRU_PROFILE_ID":
                    // The TRU profile id depends on whether OTAP is enabled for the whole
                    // provider, not on this profile's record.
                    return TierSupport.gobjLocalTier.Otap.IsOtapEnabled(tier.CurrentProvider);
                default:
                    // Any UIID that no rule above covers is enabled.
                    return true;
            }
        }

        /// <summary>
        /// Validates the UIID specified.
        /// </summary>
        /// <param name="tier">The current Tier.</param>
        /// <param name="uiid">The UIID to validate.</param>
        /// <param name="recordNumber">The record number of the Wifi Profile being validated.</param>
        /// <param name="value">The value of the data being validated.</param>
        /// <returns>True if the data is valid; otherwise false.</returns>
        public bool ValidateByUIID(Types.Itier tier, string uiid, int recordNumber, object value)
        {
            Types.IdbItem wifiItem = tier.CurrentProvider.Items[242];

            // Only a change of operation mode is checked, and every other UIID passes.
            if (uiid == "DSDBM_WIFI_OPERATION_MODE")
            {
                bool operationModeIsAccessPoint = (Garteno.DataSchema.dsdbm_wifiConnectionMode_t)value == Garteno.DataSchema.dsdbm_wifiConnectionMode_t.DSDBM_WIFI_OPERATION_MODE_ACCESS_POINT;
                // The lookup covers all rows, which can include the profile being edited. Setting
                // a record that is already an access point back to access point is then refused
                // too.
                if (operationModeIsAccessPoint && AccessPointProfileExists(wifiItem))
                {
                    tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.OnlyOneAccessPointProfileCanBeCreated, MsgBoxStyle.Exclamation, new string[0]);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Determines if an Access Point profile exists in the given Wifi profiles table.
        /// </summary>
        /// <param name="wifiItem">The Wifi profiles table.</param>
        /// <returns>True if there is an Access Point profile in teh given table.</returns>
        private bool AccessPointProfileExists(Types.IdbItem wifiItem)
        {
            int[] rows = null;
            // Only the match flag is used, and the matching row numbers returned in rows are
            // ignored.
            bool found = wifiItem.FindMatchesLong("DSDBM_WIFI_OPERATION_MODE", (int)Garteno.DataSchema.dsdbm_wifiConnectionMode_t.DSDBM_WIFI_OPERATION_MODE_ACCESS_POINT, ref rows);
            return found;
        }


    }
}
