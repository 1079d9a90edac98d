/*
 * Keeps three fields of each record in step: a numeric destination address, its six-digit hex text
 * and a broadcast flag. Each validation callback rewrites the other fields from the one just
 * validated. After a read, the hex text and the flag are rebuilt from the numeric address.
 */
using ComVectorLib1;
using Garteno.DataSchema;
using Types;

namespace XpaCore.CommonTier
{
    /// <summary>
    /// Expands common destination address logic
    /// </summary>
    public abstract class P25NetworkDestination : P25TrunkedNetworkDestination
    {
        /// <summary>
        /// Six hex digits, all set. Writing this text as the hex address is how broadcast is
        /// expressed.
        /// </summary>
        public const string BroadcastAddress = "FFFFFF";

        protected abstract string BroadcastUiid { get; }

        protected abstract string DestinationAddressUiid { get; }

        protected abstract string DestinationAddressHexUiid { get; }

        protected P25NetworkDestination(IPAddressUtil ipAddressUtil)
            : base(ipAddressUtil)
        { }

        public virtual bool IsBroadcastEnabled(Iprovider provider, int recordNumber)
        {
            var item = provider.Items[(int)Item];
            // An item without a broadcast field is treated as never broadcasting.
            if (!item.Fields.Exists(BroadcastUiid))
            {
                return false;
            }
            return item.Fields[BroadcastUiid].get_ValueLong(recordNumber) == 1;
        }

        public virtual void CopyAddressToHex(Iprovider provider, int recordNumber)
        {
            var item = provider.Items[(int)Item];
            var address = item[DestinationAddressUiid].get_ValueLong(recordNumber);
            // X6 gives uppercase hex padded to at least six digits, so 4660 becomes "001234".
            item[DestinationAddressHexUiid].set_ValueString(recordNumber, string.Format("{0:X6}", address));
        }

        public virtual void CopyAddressFromHex(Iprovider provider, int recordNumber)
        {
            var item = provider.Items[(int)Item];
            var hexString = item[DestinationAddressHexUiid].get_ValueString(recordNumber);
            item[DestinationAddressUiid].set_ValueLong(recordNumber, CommonGlobals.ConvertHexToNumericInteger(hexString));
        }

        public virtual void BroadcastValidated(Iprovider provider, int recordNumber)
        {
            if (IsBroadcastEnabled(provider, recordNumber))
            {
                // When the flag is set, the hex text is forced to the broadcast address and then
                // converted back, so the numeric address follows.
                provider.Items[(int)Item][DestinationAddressHexUiid].set_ValueString(recordNumber, BroadcastAddress);
                CopyAddressFromHex(provider, recordNumber);
            }
        }

        // Address valid, so update address HEX to match
        public virtual void DestAddressValidated(Iprovider provider, int recordNumber)
        {
            CopyAddressToHex(provider, recordNumber);
            UpdateBroadcastCheckboxState(provider, recordNumber);
        }

        // Address HEX valid, so update address to match
        public virtual void DestAddressHexValidated(Iprovider provider, int recordNumber)
        {
            // The flag is set from the text before it is padded. Only a full six-character
            // "FFFFFF" can match, so padding does not change the outcome.
            UpdateBroadcastCheckboxState(provider, recordNumber);
            var item = provider.Items[(int)Item];
            var val = item[DestinationAddressHexUiid].get_ValueString(recordNumber);
            // Pads short input such as "1A" to "00001A".
            item[DestinationAddressHexUiid].set_ValueString(recordNumber, val.PadLeft(6, '0'));
            CopyAddressFromHex(provider, recordNumber);
        }

        private void UpdateBroadcastCheckboxState(Iprovider provider, int recordNumber)
        {
            var item = provider.Items[(int)Item];
            // The comparison is exact, so "ffffff" in lowercase leaves the flag cleared.
            if (item[DestinationAddressHexUiid].get_ValueString(recordNumber) == BroadcastAddress)
            {
                item[BroadcastUiid].set_ValueLong(recordNumber, 1);
            }
            else
            {
                item[BroadcastUiid].set_ValueLong(recordNumber, 0);
            }
        }

        public override void PostReadProcessing(Iprovider provider)
        {
            base.PostReadProcessing(provider);
            var item = provider.Items[(int)Item];
            foreach (var rec in item.RecordNumbers)
            {
                // Runs for every record after the base processing, with the numeric address taken
                // as the source of truth.
                DestAddressValidated(provider, rec);
            }
        }
    }
}
