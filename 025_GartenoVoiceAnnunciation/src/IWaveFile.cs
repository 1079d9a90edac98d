using System;

namespace Garteno.VoiceAnnunciation
{
    public interface IWaveFile
    {
        FormatChunk FormatChunk
        {
            get;
        }

        /// <summary>
        /// Removes optional content; CkSize must be recomputed afterwards.
        /// </summary>
        void StripDown();

        /// <summary>
        /// Call when changes to the wave file have occured that will effect it's total bytes length.
        /// or if this object was contructed from byte[].
        /// <remarks>If this method is not called before SerializeChunk then the CkSize field will be wrong and will not be deserliased correctly on the
        /// the radio.</remarks>
        /// </summary>
        void UpdateCkSize();

        WaveDataChunk WaveDataChunk
        {
            get;
        }

        /// <summary>
        /// Chunk id, size and content in RIFF byte order.
        /// </summary>
        byte[] SerializeChunk();

        /// <summary>
        /// Excludes the 8-byte id and size field of the chunk.
        /// </summary>
        UInt32 CkSize
        {
            get;
        }
    }
}
