/*
 * Gives a read-only, offset-based view of a slice of a byte array without copying it. Enumeration,
 * the indexer and the integer readers all add the slice's start offset to the index they are
 * given. Reads past the slice are limited only by the bounds of the underlying array.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Garteno.FirmwareImageParser
{
    public class LazyArray : IEnumerable<byte>
    {
        private byte[] _buffer;
        private readonly int _offset;
        private readonly int _length;
        
        /// <summary>
        /// Shares the caller's array; later changes to that array show through this view.
        /// </summary>
        public LazyArray(byte[] buffer, int offset, int length)
        {
            _buffer = buffer;
            _offset = offset;
            _length = length;
        }

        /// <summary>
        /// Copies the sequence into a new array, so this view starts at 0 and spans all of it.
        /// </summary>
        public LazyArray(IEnumerable<byte> enumerable)
        {
            _buffer = enumerable.ToArray();
            _offset = 0;
            _length = _buffer.Length;
        }

        public int Length { get { return _length; } }

        public IEnumerator<byte> GetEnumerator()
        {
            for (int i = _offset; i < _offset + _length; i++)
            {
                yield return _buffer[i];
            }
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            for (int i = _offset; i < _offset + _length; i++)
            {
                yield return _buffer[i];
            }
        }

        /// <summary>
        /// Makes a sub-view over the same array; start is relative to this view, so a view at
        /// offset 10 copied from start 4 begins at array index 14.
        /// </summary>
        public LazyArray Copy(int start, int length)
        {
            return new LazyArray(_buffer, _offset + start, length);
        }

        public byte[] ToArray()
        {
            var result = new byte[_length];
            int pos = 0;
            for (int i = _offset; i < _offset + _length; i++)
            {
                result[pos] = _buffer[i];
                pos++;
            }
            return result;
        }

        /// <summary>
        /// Example: bytes 0x12, 0x34, 0x56 at the given position give 0x123456.
        /// </summary>
        public UInt32 ReadUInt24BigEndian(int offset)
        {
            int result = 0;
            offset += _offset;

            // Big endian
            result |= ((int)_buffer[offset] << 16);
            result |= ((int)_buffer[offset+1] << 8);
            result |= ((int)_buffer[offset+2] << 0);
            return (UInt32)result;
        }

        /// <summary>
        /// The first byte shifted by 24 can make the int negative; the cast to UInt32 keeps the
        /// same bits, so 0xFF 0x00 0x00 0x01 gives 0xFF000001.
        /// </summary>
        public UInt32 ReadUInt32BigEndian(int offset)
        {
            int result = 0;
            offset += _offset;

            // Big endian
            result |= ((int)_buffer[offset + 0] << 24);
            result |= ((int)_buffer[offset + 1] << 16);
			result |= ((int)_buffer[offset + 2] << 8);
			result |= ((int)_buffer[offset + 3] << 0);
			
			return (UInt32)result;
		}

		public UInt32 ReadUInt16BigEndian(int offset)
        {
            int result = 0;
            offset += _offset;

            // Big endian
            result |= ((int)_buffer[offset + 0] << 8);
            result |= ((int)_buffer[offset + 1] << 0);
            return (UInt32)result;
        }

        /// <summary>
        /// Example: bytes 0x01, 0x02, 0x03, 0x04 give 0x04030201.
        /// </summary>
        public UInt32 ReadUInt32LittleEndian(int offset)
        {
            int result = 0;
            offset += _offset;

            // Little endian
            result |= ((int)_buffer[offset + 3] << 24);
            result |= ((int)_buffer[offset + 2] << 16);
            result |= ((int)_buffer[offset + 1] << 8);
            result |= ((int)_buffer[offset] << 0);
            return (UInt32)result;
        }


        public int ReadInt32BigEndian(int offset)
        {
            int result = 0;
            offset += _offset;

            // Big endian
            result |= ((int)_buffer[offset + 0] << 24);
            result |= ((int)_buffer[offset + 1] << 16);
            result |= ((int)_buffer[offset + 2] << 8);
            result |= ((int)_buffer[offset + 3] << 0);
            return result;
        }

        public int ReadInt32LittleEndian(int offset)
        {
            int result = 0;
            offset += _offset;

            // Little endian
            result |= ((int)_buffer[offset + 3] << 24);
            result |= ((int)_buffer[offset + 2] << 16);
            result |= ((int)_buffer[offset + 1] << 8);
            result |= ((int)_buffer[offset + 0] << 0);
            return result;
        }

        /// <summary>
        /// Index 0 is the first byte of the slice, not of the underlying array.
        /// </summary>
        public byte this[int index]
        {
            get { return _buffer[_offset + index]; }
        }
    }
}
