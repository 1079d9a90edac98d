/*
 * Reads up to the given count into a new array. A short read leaves the remaining bytes zero.
 */
using System.IO;

namespace Garteno.VoiceAnnunciation
{
    public static class StreamExtensions
    {
        public static byte[] Take(this Stream data, int amount)
        {
            var returnee = new byte[amount];
            data.Read(returnee, 0, amount);
            return returnee;
        }
    }
}
