using System;
using System.Collections.Generic;

namespace Garteno.Protocols.PacketStructure
{
    /// <summary>
    /// Define your data structure by chaining instances together.
    /// </summary>
    public abstract class Field : IEnumerable<Field>
    {
        /// <summary>
        /// Base for one element of a packet layout. Read and Write return the number of whole bytes
        /// consumed, which may be 0 for a bit field that shares a byte with the next one.
        /// </summary>
        public string Name { get; set; }

        public override string ToString()
        {
            return String.Format("{0}: {1}", Name, GetValue());
        }

        #region Abstract and Virtual Methods

        /// <summary>
        /// The length property is sometimes dynamic, so enumerating over all the
        /// fields within a packet needs to be executed before getting the length of
        /// data to be written.
        /// </summary>
        public virtual Int32 Length { get; set; }

        /// <summary>
        /// Returns the value of the field.  Useful for displaying packet contents
        /// since all other properties are defined by subclasses.
        /// </summary>
        public abstract object GetValue();

        /// <summary>
        /// Reads the packet fields from the stream returning the new index of the
        /// stream from which to read.
        /// </summary>
        /// <returns>Index to read next field from.</returns>
        public abstract int Read(byte[] source, int offset);

        /// <summary>
        /// Writes the packet fields to the stream returning the new index of the
        /// stream to which to write next stream field.
        /// </summary>
        /// <returns>Index to write the next field to.</returns>
        public abstract int Write(byte[] output, int offset);

        /// <summary>
        /// Nonzero only for containers. Packet and CompositeField enumerate a field's children
        /// instead of the field itself when this is nonzero.
        /// </summary>
        public virtual int Count
        {
            get { return 0; }
        }

        public virtual IEnumerator<Field> GetEnumerator()
        {
            yield break;
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        #endregion

        protected Field()
        {
        }
    }
}
