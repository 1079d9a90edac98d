/*
 * Parses a RIFF WAVE chunk from a stream into its identifier, format chunk, optional fact chunk
 * and data chunk, and writes them back in that order. UpdateCkSize recomputes the outer size from
 * the subchunks. It must run after any subchunk changes size, as StripDown does after dropping the
 * fact chunk.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using Garteno.Utilities;

namespace Garteno.VoiceAnnunciation
{
    /// <summary>
    /// WAV format object via RIFF container format
    /// </summary>
    public class WaveFile : WaveFileChunk, IWaveFile
    {
        public WaveFile(Stream data)
            : base(data)
        {
        }

        public string WaveId
        {
            get;
            private set;
        }

        protected override void ParseChunkContent(Stream stream)
        {
            //WAVE
            WaveId = Encoding.ASCII.GetString(stream.Take(4));

            FormatChunk = new FormatChunk(stream);
            // Peeks at the next four bytes to see whether a fact chunk follows. Both branches seek
            // back so that the next chunk reads its own identifier, which needs a seekable stream.
            if (Encoding.ASCII.GetString(stream.Take(4)) == "fact")
            {
                stream.Seek(-4, SeekOrigin.Current);
                WaveFactChunk = new WaveFactChunk(stream);
            }
            else
            {
                stream.Seek(-4, SeekOrigin.Current);
                WaveFactChunk = null;
            }
            WaveDataChunk = new WaveDataChunk(stream);
        }

        public FormatChunk FormatChunk
        {
            get;
            private set;
        }

        public WaveFactChunk WaveFactChunk
        {
            get;
            private set;
        }

        public WaveDataChunk WaveDataChunk
        {
            get;
            private set;
        }

        public override void StripDown()
        {
            FormatChunk.StripDown();
            WaveFactChunk = null;
            WaveDataChunk.StripDown();

            UpdateCkSize();
        }

        protected override byte[] SerializeChunkContent()
        {
            var output = new List<byte>();

            output.AddRange(Encoding.ASCII.GetBytes(WaveId));
            output.AddRange(FormatChunk.SerializeChunk());
            if (WaveFactChunk != null)
            {
                output.AddRange(WaveFactChunk.SerializeChunk());
            }
            output.AddRange(WaveDataChunk.SerializeChunk());

            return output.ToArray();
        }

        public void UpdateCkSize()
        {
            // Each subchunk adds 8 bytes for its id and size fields, and the WAVE id adds 4.
            // Format 16 and data 48000 with no fact chunk give 24 + 48008 + 4 = 48036.
            UInt32 size = FormatChunk.CkSize + 8;
            if (WaveFactChunk != null)
            {
                size += WaveFactChunk.CkSize + 8;
            }
            size += WaveDataChunk.CkSize + 8;
            size += 4;    //WAVE

            CkSize = size;
        }
    }
}
