/*
 * Reads and writes the fact chunk's single 32-bit sample-length value. It uses BitConverter, so
 * the bytes follow the machine's byte order in both directions.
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
    /// RIFF chunk
    /// </summary>
    public class WaveFactChunk : WaveFileChunk
    {
        public WaveFactChunk(Stream stream) :
            base(stream)
        {
            //no specific constuction.
        }

        public UInt32 DwSampleLength
        {
            get;
            private set;
        }

        protected override void ParseChunkContent(Stream stream)
        {
            // Reads exactly four bytes of content.
            DwSampleLength = BitConverter.ToUInt32(stream.Take(4), 0);
        }

        /// <summary>
        /// Nothing to remove here; WaveFile.StripDown drops the whole fact chunk instead.
        /// </summary>
        public override void StripDown(){}

        protected override byte[] SerializeChunkContent()
        {
            var output = new List<byte>();

            output.AddRange(BitConverter.GetBytes(DwSampleLength));

            return output.ToArray();
        }
    }
}
