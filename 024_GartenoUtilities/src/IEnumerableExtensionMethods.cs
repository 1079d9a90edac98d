/*
 * Sequence helpers for finding a contiguous run inside another sequence, chunking, converting
 * between bytes and 32-bit values most significant byte first, and emptiness checks that read at
 * most two elements.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Garteno.Utilities
{
    public static class IEnumerableExtensionMethods
    {
		/// <summary>
		/// Returns the start index of the first occurrence of subset within superset, or -1; for
		/// example {5,1,2,3} and {2,3} give 2. subset needs at least one element because its first
		/// element is read.
		/// </summary>
		public static int ContainsSequence<T>(this IEnumerable<T> superset, IEnumerable<T> subset)
		{
			int returnVal = -1;
			int subsetCount = subset.Count();
			int supersetCount = superset.Count();

			if (subsetCount <= supersetCount && superset.Contains(subset.ElementAt(0)))
			{
				for (int x = 0; x <= supersetCount - subsetCount; x++)
				{
					if (superset.ElementAt(x).Equals(subset.ElementAt(0)))
						if (superset.Skip(x).Take(subsetCount).SequenceEqual(subset))
						{
							returnVal = x;
							break;
						}
				}
			}

			return returnVal;
		}

        /// <summary>
        /// Grouping is deferred, and length must be nonzero because it divides each index.
        /// </summary>
        static public IEnumerable<IEnumerable<T>> Split<T>(this IEnumerable<T> list, int length)
        {
            // Each element's position numbers it in order, so 10 items with length 4 give
            // blocks of 4, 4 and 2.
            return list.Select((name, index) => new { name, index })
                       .GroupBy(x => x.index / length, x => x.name)
                       .Select(part => part.AsEnumerable());
        }

        static public IEnumerable<uint> ToUint(this IEnumerable<byte> list)
        {
            // Each 4-byte block is reversed before BitConverter reads it, so on a little-endian
            // machine {0x01,0x02,0x03,0x04} yields 0x01020304. The input length should be a
            // multiple of 4.
            return list.Split(4).Select(block => BitConverter.ToUInt32(block.Reverse().ToArray(), 0));
        }

        static public IEnumerable<byte> ToByte(this IEnumerable<uint> list)
        {
            return list.Select(value => new { value, block = BitConverter.GetBytes(value).Reverse() })
                             .SelectMany(b => b.block, (b, u) => u);
        }

        static public bool IsEmpty<T>(this IEnumerable<T> enumerable)
        {
            return !enumerable.GetEnumerator().MoveNext();
        }

        static public bool HasOnlyOneElement<T>(this IEnumerable<T> enumerable)
        {
            var enumerator = enumerable.GetEnumerator();
            return enumerator.MoveNext() && !enumerator.MoveNext();
        }
    }
}
