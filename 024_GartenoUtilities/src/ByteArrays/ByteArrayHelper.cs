/*
 * Searches, slices and compares byte arrays. The pattern overload of ReadTo scans forward from an
 * offset for a byte sequence and returns everything up to and including it. The length overload
 * copies a fixed-size slice. When the pattern is found, and whenever the length overload returns,
 * newOffset tells where reading stopped, so calls can be chained. Contains reuses the pattern
 * search from position zero.
 */
using System;

namespace Garteno.Utilities.ByteArrays
{
    public class ByteArrayHelper : IByteArrayHelper
    {        
        public byte[] ReadTo(byte[] dataToRead, int offset, byte[] dataToReadTo, out int newOffset)
        {
            Guard.ArgumentGreaterThanOrEqualTo(dataToReadTo.Length, dataToReadTo.Length, "dataToReadTo");
            Guard.ArgumentNotNull(dataToRead, "dataToRead");
            Guard.ArgumentNotNull(dataToReadTo, "dataToReadTo");

            if (offset > dataToRead.Length || offset < 0)
            {
                throw new ArgumentOutOfRangeException("The parameter 'offset' is out of the bounds of the array 'dataToRead'");
            }

            var isOk = false;

            // newOffset marks the exclusive end of a window the size of the pattern. The loop
            // slides this window right one byte at a time until it matches or passes the end of
            // the data.
            newOffset = offset + dataToReadTo.Length;

            while (newOffset <= dataToRead.Length)
            {
                isOk = true;

                for (var i = 0; i < dataToReadTo.Length; i++)
                {
                    // Compares pattern byte i with the data at newOffset - length + i. Example:
                    // data {1,2,3,4,5}, offset 1, pattern {3,4}. The window ending at 3 holds
                    // {2,3} and fails; the one ending at 4 holds {3,4} and matches.
                    var index = dataToReadTo.Length - i;
                    if (dataToRead[newOffset - index] != dataToReadTo[i])
                    {
                        isOk = false;
                        break;
                    }
                }

                if (isOk)
                {
                    break;
                }

                newOffset++;
            }

            byte[] retVal = null;

            if (isOk)
            {
                // Continuing that example, the result is {2,3,4} and newOffset is 4, just past the
                // match. When there is no match the method returns null.
                retVal = new byte[newOffset - offset];

                for (var i = 0; i < retVal.Length; i++)
                {
                    var coord = i + offset;
                    retVal[i] = dataToRead[coord];
                }
            }

            return retVal;
        }

        public byte[] ReadTo(byte[] dataToRead, int offset, int length, out int newOffset)
        {
            Guard.ArgumentNotNull(dataToRead, "dataToRead");

            if (offset > dataToRead.Length || offset < 0)
            {
                throw new ArgumentOutOfRangeException("The parameter 'offset' is out of the bounds of the array 'dataToRead'");
            }

            // Requires 0 <= length and offset + length <= data length. A length of zero yields an
            // empty array, with newOffset equal to offset.
            if ((length + offset) > dataToRead.Length || length < 0)
            {
                throw new ArgumentOutOfRangeException("The parameter 'length' is out of the bounds of the array 'dataToRead'");
            }

            var retVal = new byte[length];
            var j = 0;

            for (newOffset = offset; newOffset < (offset + length); newOffset++)
            {
                retVal[j] = dataToRead[newOffset];
                j++;
            }
            newOffset = (offset + length);
            return retVal;
        }

        public bool Equals(byte[] oneArray, byte[] anotherArray)
        {
            var isEqual = true;

            if (oneArray.Length != anotherArray.Length)
            {
                isEqual = false;
            }

            if (isEqual)
            {
                for (int i = 0; i < oneArray.Length; i++)
                {
                    if (oneArray[i] != anotherArray[i])
                    {
                        isEqual = false;
                        break;
                    }
                }
            }

            return isEqual;
        }

        public bool Contains(byte[] dataToRead, byte[] dataToFind)
        {
            var start = 0;
            byte[] tmp = ReadTo(dataToRead, start, dataToFind, out start);
            var retVal = false;

            // An empty pattern matches at once with a zero-length slice, so Contains reports false
            // for it.
            if (tmp != null && tmp.Length > 0)
            {
                retVal = true;
            }

            return retVal;
        }
    }
}
