/*
 * Turns a byte sequence into big-endian 16-bit words, and swaps the two bytes of each pair. Both
 * work lazily as the result is enumerated.
 */
using System.Collections.Generic;
using Garteno.Utilities;

namespace Garteno.VoiceAnnunciation
{
    public static class IEnumerableExtensions
    {
        /// <summary>
        /// A trailing odd byte is paired with itself, so 01 02 03 gives 0x0102 and 0x0303. An empty
        /// sequence still yields one word, 0x0000.
        /// </summary>
        public static IEnumerable<ushort> ToUShort(this IEnumerable<byte> data)
        {
            var dataEnumerator = data.GetEnumerator();
            var finished = false;
            var holdingArray = new byte[2];
            var hasData = dataEnumerator.MoveNext();  // Move to first position.
            var converter = GulliversBitConverter.GetBigEndian();

            while (!finished)
            {
                holdingArray[0] = hasData ? dataEnumerator.Current : (byte)0;
                holdingArray[1] = dataEnumerator.MoveNext() ? dataEnumerator.Current : holdingArray[0];
                finished = !dataEnumerator.MoveNext();
                yield return converter.ToUInt16(holdingArray, 0);
            }
        }

        /// <summary>
        /// A trailing odd byte is dropped, so 01 02 03 yields 02 01.
        /// </summary>
        public static IEnumerable<byte> SwitchEndian16Bit(this IEnumerable<byte> data)
        {
            var dataEnumerator = data.GetEnumerator();
            while (dataEnumerator.MoveNext())
            {
                byte first = dataEnumerator.Current;
                if (!dataEnumerator.MoveNext())
                {
                    break;
                }
                byte second = dataEnumerator.Current;
                yield return second;
                yield return first;
            }
        }
    }
}
