/*
 * Raw-data packet for OTP lock data whose data constructor always adds exactly four bytes.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Garteno.Protocols.UpgradeApplication.Packets.Messages
{
    public class FlashOtpLockData : RawDataPacket
    {
        public FlashOtpLockData()
            : base(MessageType.FlashOtpLockData)
        {
        }

        public FlashOtpLockData(IEnumerable<byte> lockData)
            : this()
        {
            // Short input is zero-padded and long input is cut: {1, 2} becomes {1, 2, 0, 0}, empty
            // input becomes four zeros, and six bytes keep only the first four.
            List<byte> paddedData = new List<byte>(lockData);

            while (paddedData.Count < 4)
            {
                paddedData.Add(0);
            }

            AddData(paddedData.GetRange(0, 4));
        }

        protected override string DataFieldName
        {
            get
            {
                return "OTP Lock Data";
            }
        }
    }
}
