/*
 * Carries received bytes to handlers, which can set PacketSize and ExpectingMorePackets on the
 * same object for the code that raised the event to read back afterwards.
 */
using System;
using System.Collections.Generic;

namespace Garteno.Protocols.UpgradeApplication.Serial
{
    public class DataEventArgs : EventArgs
    {
        private IEnumerable<byte> _data;

        public DataEventArgs(byte[] data)
        {
            _data = data;
        }

        public IEnumerable<byte> Data
        {
            get { return _data; }
        }

        public UInt32 PacketSize { get; set; }
        public Boolean ExpectingMorePackets { get; set; }
    }
}
