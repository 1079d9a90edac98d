using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Destination record for data acquisition, used to send profiles over UDP/IP or to a
    /// destination address.
    /// </summary>
    public class DataAcquisitionDestination : P25NetworkDestination
    {
        // Abstract overrides
        protected override dsdbm_items_main Item { get { return dsdbm_items_main.DSDBM_NETWORK_DATA_ACQUISITION_DESTINATION; } }
        protected override string BroadcastUiid { get { return "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_BROADCAST"; } }
        protected override string DestinationAddressUiid { get { return "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS"; } }
        protected override string DestinationAddressHexUiid { get { return "DSDBM_NETWORK_DATA_ACQUISITION_DEST_ADDRESS_HEX"; } }
        protected override string SendOverUdpIpUiid { get { return "DSDBM_NETWORK_DATA_ACQUISITION_SEND_OVER_UDP_IP"; } }
        protected override string UdpIpAddressUiid { get { return "DSDBM_NETWORK_DATA_ACQUISITION_UDP_IP_DEST_ADDRESS"; } }
    
        public DataAcquisitionDestination(IPAddressUtil ipAddressUtil)
            : base(ipAddressUtil)
        {
           // Nothing to do
        }
    }
}
