using Garteno.DataSchema;

namespace XpaCore.CommonTier
{
  /// <summary>
  /// Operations on the IP address destination for the startup message

  /// </summary>
  public class StartupMessageDestination : P25TrunkedNetworkDestination
  {
    protected override dsdbm_items_main Item
    {
      // These overrides point the shared destination logic at the APCO network record and at the
      // startup message's UDP send flag and address fields.
      get { return dsdbm_items_main.DSDBM_NETWORK_APCO_RECORD; }
    }

    protected override string SendOverUdpIpUiid
    {
      get { return "DSDBM_NETWORK_STARTUP_MESSAGE_SEND_OVER_UDP_IP"; }
    }

    protected override string UdpIpAddressUiid
    {
      get { return "DSDBM_NETWORK_STARTUP_MESSAGE_UDP_IP_DEST_ADDRESS"; }
    }

    /// <summary>
    /// Initialises a new instance of the <see cref="StartupMessageDestination"/> class.
    /// </summary>
    /// <param name="ipAddressUtil">The IP address util</param>
    public StartupMessageDestination(IPAddressUtil ipAddressUtil) : base(ipAddressUtil)
    {
    }
  }
}
