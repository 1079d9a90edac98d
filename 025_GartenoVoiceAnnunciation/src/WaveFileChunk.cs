/*
 * Base for RIFF chunks. The constructor reads a four-character ASCII id and a four-byte size, then
 * calls the subclass parser on the same stream, so subclass values are set before the subclass
 * constructor body runs. SerializeChunk writes id and size back in that order, followed by the
 * subclass content.
 */
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace Garteno.VoiceAnnunciation
{
    public abstract class WaveFileChunk
    {
        public WaveFileChunk(Stream stream)
        {
            CkId = Encoding.ASCII.GetString(stream.Take(4));
            CkSize = System.BitConverter.ToUInt32(stream.Take(4), 0);
            ParseChunkContent(stream);
        }

        public string CkId { get; protected set; }

        public uint CkSize { get; protected set; }

        protected abstract void ParseChunkContent(Stream stream);

        protected abstract byte[] SerializeChunkContent();

        public byte[] SerializeChunk()
        {
            var chunk = new List<byte>();
            chunk.AddRange(Encoding.ASCII.GetBytes(CkId));
            chunk.AddRange(System.BitConverter.GetBytes(CkSize));
            chunk.AddRange(SerializeChunkContent());
            return chunk.ToArray();
        }

        public abstract void StripDown();
    }
}
