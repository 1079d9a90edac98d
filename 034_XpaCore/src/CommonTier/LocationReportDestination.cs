/*
 * Supplies the network location report item and its field identifiers to the shared
 * destination-address logic, so that the inherited broadcast, hex and address handling runs on
 * that item's fields.
 */
using ComVectorLib1;
using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Holds no state of its own. Each override returns a constant, so the base class reads and
    /// writes the same fixed fields for every record.
    /// </summary>
    public class LocationReportDestination : P25NetworkDestination
    {
        protected override dsdbm_items_main Item
        {
            get { return dsdbm_items_main.NETWORK_LOCATION_REPORT; }
        }

        protected override string BroadcastUiid
        {
            get { return "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_BROADCAST"; }
        }

        protected override string DestinationAddressUiid
        {
            get { return "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS"; }
        }

        protected override string DestinationAddressHexUiid
        {
            get { return "DSDBM_NETWORK_LOCATION_REPORT_DEST_ADDRESS_HEX"; }
        }

        protected override string SendOverUdpIpUiid
        {
            get { return "DSDBM_NETWORK_LOCATION_REPORT_SEND_OVER_UDP_IP"; }
        }

        protected override string UdpIpAddressUiid
        {
            get { return "DSDBM_NETWORK_LOCATION_REPORT_UDP_IP_DEST_ADDRESS"; }
        }

        /// <summary>
        /// The IP address helper is handed to the base classes unchanged.
        /// </summary>
        public LocationReportDestination(IPAddressUtil ipAddressUtil)
            : base(ipAddressUtil)
        { }

    }
}
