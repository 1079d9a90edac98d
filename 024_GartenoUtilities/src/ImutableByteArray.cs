/*
 * Wraps bytes that cannot be changed through this type: input is copied on construction and handed
 * out as a fresh copy. It also offers implicit conversions to and from byte[], content comparison,
 * random generation and hex parsing.
 */
using System;
using System.Linq;
using System.Collections;
using System.Collections.Generic;
using System.Security.Cryptography;

namespace Garteno.Utilities
{
    public class ImutableByteArray : IEnumerable<byte>
    {
        byte[] _array;

        /// <summary>
        /// Copying through a List means later changes to the caller's sequence do not affect this
        /// instance.
        /// </summary>
        public ImutableByteArray(IEnumerable<byte> array)
        {
            List<byte> list = new List<byte>(array);
            _array = list.ToArray();
        }

        public int Length
        {
            get { return _array.Length; }
        }

        public IEnumerator<byte> GetEnumerator()
        {
            byte current;
            foreach (byte currentByte in _array)
            {
                current = currentByte;
                yield return current;
            }
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        /// <summary>
        /// Returning a copy keeps the implicit byte[] conversion from exposing the internal array.
        /// </summary>
        private byte[] ToArray()
        {
            byte[] array = new byte[_array.Length];
            Array.Copy(_array, array, _array.Length);
            return array;
        }

        public static implicit operator byte[](ImutableByteArray type)
        {
            return type.ToArray();
        }

        public static implicit operator ImutableByteArray(byte[] array)
        {
            return new ImutableByteArray(array);
        }

        public bool IsContentsEqual(IEnumerable<byte> bytes)
        {
            return bytes.SequenceEqual(_array);
        }

        public static ImutableByteArray Random(int length)
        {
            byte[] randomData = new byte[length];
            // Fills the bytes from a cryptographic random generator.
            using (RandomNumberGenerator random = RandomNumberGenerator.Create())
            {
                random.GetBytes(randomData);
            }

            return new ImutableByteArray(randomData);
        }

        public static ImutableByteArray FromHexString(string hexString)
        {
            char[] validHexData = new char[] { '0', '1', '2', '3', '4', '5', '6', '7', '8', '9', 'A', 'B', 'C', 'D', 'E', 'F' };
            // Only digits and upper-case A-F are kept; spaces, dashes and lower-case letters are
            // dropped, so "0A-1B" becomes "0A1B" before parsing.
            char[] hexChars = hexString.Where(value => validHexData.Contains(value)).ToArray();

            hexString = new string(hexChars);

            return new ImutableByteArray(new HexFormat().Parse(hexString));
        }
    }
}
