/*
 * Holds the field names of a destination item and converts its UDP/IP address field through
 * IPAddressUtil: MapFromRaw after a read and MapToRaw before a write, so the two calls stay
 * paired.
 */
using System;
using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier
{
    public abstract class P25TrunkedNetworkDestination
    {
        private IPAddressUtil _ipAddressUtil;

        // Abstract
        protected abstract dsdbm_items_main Item { get; }
        protected abstract String SendOverUdpIpUiid { get; }
        protected abstract String UdpIpAddressUiid { get; }

        protected P25TrunkedNetworkDestination(IPAddressUtil ipAddressUtil)
        {
            _ipAddressUtil = ipAddressUtil;
        }

        public virtual bool IsUdpIpEnabled(Iprovider provider, Int32 recordNumber)
        {
            IdbItem item = provider.Items[(int)Item];

            // An item whose schema lacks the flag field counts as UDP/IP disabled.
            if (!item.Fields.Exists(SendOverUdpIpUiid))
            {
                return false;
            }

            // Only a stored 1 enables it, and any other value reads as disabled.
            return item.Fields[SendOverUdpIpUiid].get_ValueLong(recordNumber) == 1;
        }

        public virtual void PostReadProcessing(Types.Iprovider provider)
        {
            IdbItem item = provider.Items[(int)Item];
            _ipAddressUtil.MapFromRaw(item, UdpIpAddressUiid);
        }

        public virtual void PreWriteProcessing(Types.Iprovider provider)
        {
            IdbItem item = provider.Items[(int)Item];
            _ipAddressUtil.MapToRaw(item, UdpIpAddressUiid);
        }
    }
}
