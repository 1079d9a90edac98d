/*
 * Exposes the byte-array operations of ByteArrayHelper as extension methods on byte[]. Each call
 * is forwarded to one shared helper instance, which the static constructor creates.
 */
using System;

namespace Garteno.Utilities.ByteArrays
{
    public static class ByteArrayExtensionMethods
    {
        static ByteArrayExtensionMethods()
        {
            if (Helper == null)
            {
                Helper = new ByteArrayHelper();
            }
        }

        private static IByteArrayHelper Helper
        {
            get;
            set;
        }
    
        public static byte[] ReadTo(this byte[] dataToRead, int offset, byte[] dataToReadTo, out int newOffset)
        {
            return Helper.ReadTo(dataToRead, offset, dataToReadTo, out newOffset);
        }

        public static byte[] ReadTo(this byte[] dataToRead, int offset, int length, out int newOffset)
        {
            return Helper.ReadTo(dataToRead, offset, length, out newOffset);
        }

        /// <summary>
        /// Because byte[] already has object.Equals(object), the instance-style call a.Equals(b)
        /// binds to that member. This content comparison runs when it is called as
        /// ByteArrayExtensionMethods.Equals(a, b).
        /// </summary>
        public static bool Equals(this byte[] oneArray, byte[] anotherArray)
        {
            return Helper.Equals(oneArray, anotherArray);
        }

        public static bool Contains(this byte[] dataToRead, byte[] dataToFind)
        {
            return Helper.Contains(dataToRead, dataToFind);
        }
    }
}
