/*
 * Base for packets made of an ordered list of fields. Read feeds the buffer to each field in turn,
 * advancing by each field's returned count, and turns an IndexOutOfRangeException from any field
 * into a MalformedPacketException. Write and ToArray pass the field list to extension methods.
 * Enumeration flattens composite fields into their leaves, which ToString uses to print one
 * tab-indented line per leaf field.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Garteno.Protocols.PacketStructure
{
    public abstract class Packet : IEnumerable<Field>
    {
        /// <summary>
        /// Subclasses must assign this; Read, Write and enumeration use it without a null check.
        /// </summary>
        public IList<Field> Fields { get; protected set; }
        public string Name { get; set; }

        public virtual Int32 Read(byte[] data, Int32 offset)
        {
            Int32 currentOffset = offset;
            try
            {
                foreach (Field f in Fields)
                {
                    currentOffset += f.Read(data, currentOffset);
                }

            }
            catch (IndexOutOfRangeException)
            {
                // The reported position is the start of the field that failed, since currentOffset
                // only advances after a field reads successfully.
                throw new MalformedPacketException(
                    String.Format("Index out of bounds thrown while reading at pos {0}", currentOffset.ToString()));
            }

            // Returns bytes consumed, not the end offset.
            return currentOffset - offset;
        }

        public virtual Int32 Write(byte[] output, Int32 offset)
        {
            return Fields.Write(output, offset);
        }

        public virtual byte[] ToArray()
        {
            return Fields.ToByteArray();
        }

        public override string ToString()
        {
            StringBuilder  result = new StringBuilder();
            result.AppendFormat("{0}: Name: {1}", GetType().Name, Name);
            result.AppendLine();

            foreach (Field f in this)
            {
                result.Append("\t");
                result.AppendLine(f.ToString());
            }

            return result.ToString();
        }

        public String ToHexString()
        {
            Byte[] byteArray = this.ToArray();
            StringBuilder result = new StringBuilder();

            // An empty packet gives an empty string rather than a bare 0x prefix.
            if (byteArray.Length != 0)
            {
                result.Append("0x");
                foreach (Byte b in byteArray)
                {
                    result.Append(b.ToString("X2"));
                }
            }

            return result.ToString();
        }

        #region IEnumerable<Field> Members

        public IEnumerator<Field> GetEnumerator()
        {
            foreach (Field f in Fields)
            {
                if (f.Count == 0)
                {
                    yield return f;
                }
                else
                {
                    foreach (Field ff in f)
                    {
                        yield return ff;
                    }
                }
            }
        }

        #endregion

        #region IEnumerable Members

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            return this.GetEnumerator();
        }
        #endregion
    }
}
