using System;
using System.Collections.Generic;

namespace Garteno.Protocols.PacketStructure
{
    /// <summary>
    /// Encapsulates a simple packet of size N bytes.
    /// The packet is assumed to be of fixed length.
    /// </summary>
    public class DataPacket : Packet
    {
        public DataPacket()
        {
            _dataField = new GreedyDataField();
            Fields = new List<Field>();
            Fields.Add(_dataField);

            this.Data = new Byte[0];
        }

        public DataPacket(Byte[] data)
            : this()
        {
            this.Data = data;
        }

        public virtual Byte[] Data
        {
            get { return _dataField.Value; }
            set
            {
                // Stores a copy, so later changes to the caller's array do not alter the packet. A
                // null argument throws.
                Byte[] value2 = new Byte[value.Length];
                Array.Copy(value, value2, value.Length);

                _dataField.Value = value2;
            }
        }

        private GreedyDataField _dataField;
    }
}
