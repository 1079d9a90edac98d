/*
 * Holds the raw sample bytes of a wave data chunk and can cut them to a sample count, keeping
 * CkSize equal to the byte length.
 */
using System.IO;
using System.Linq;
using Garteno.Utilities;

namespace Garteno.VoiceAnnunciation
{
    /// <summary>
    /// RIFF Chunk representing the data section of a wav file.
    /// </summary>
    public class WaveDataChunk : WaveFileChunk
    {
        public WaveDataChunk(Stream stream)
            : base(stream)
        {
        }

        public virtual byte[] SampledData
        {
            get;
            private set;
        }

        protected override void ParseChunkContent(Stream stream)
        {
            SampledData = stream.Take((int)CkSize);
        }

        public virtual void TruncateTo(int samples)
        {
            const int bytesPerSample = 2;
            // Two bytes per sample suits 16-bit mono, so TruncateTo(24000) keeps 48000 bytes. The
            // enclosing WaveFile's size must then be refreshed with UpdateCkSize.
            SampledData = SampledData.Take(samples * bytesPerSample).ToArray();
            CkSize = (uint)SampledData.Length;
        }

        public override void StripDown() {}

        protected override byte[] SerializeChunkContent()
        {
            return SampledData;
        }
    }
}
