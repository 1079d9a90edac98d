/*
 * Reads and writes the "fmt " chunk of a WAVE file. After the base class reads the id and size,
 * the format fields are read in fixed order and unsupported format codes are rejected. The
 * declared chunk size decides which optional fields are read and written back, so the 16-byte,
 * 18-byte and 40-byte (cbSize 22) forms keep their layout. StripDown reduces the chunk to the
 * basic 16-byte form.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using TerminalSupportSoftwareResources.Properties;

namespace Garteno.VoiceAnnunciation
{
    public class FormatChunk : WaveFileChunk
    {
        public FormatChunk(Stream stream)
            : base(stream)
        {
        }

        protected override void ParseChunkContent(Stream stream)
        {
            WFormatTag = (WaveFormatCode)System.BitConverter.ToUInt16(stream.Take(2), 0);
            // Only these five format codes pass; any other code throws before the remaining fields
            // are read.
            if (WFormatTag != WaveFormatCode.WAVE_FORMAT_PCM &&
                WFormatTag != WaveFormatCode.WAVE_FORMAT_ALAW &&
                WFormatTag != WaveFormatCode.WAVE_FORMAT_EXTENSIBLE &&
                WFormatTag != WaveFormatCode.WAVE_FORMAT_IEEE_FLOAT &&
                WFormatTag != WaveFormatCode.WAVE_FORMAT_MULAW)
            {
                throw new FormatException(Resources.InvalidWaveData);
            }
            NChannels = System.BitConverter.ToUInt16(stream.Take(2), 0);
            NSamplesPerSec = System.BitConverter.ToUInt32(stream.Take(4), 0);
            NAvgBytesPerSec = System.BitConverter.ToUInt32(stream.Take(4), 0);
            NBlockAlign = System.BitConverter.ToUInt16(stream.Take(2), 0);
            WBitsPerSample = System.BitConverter.ToUInt16(stream.Take(2), 0);	

            // A 16-byte chunk has no cbSize field, so the optional fields keep their defaults.
            if (CkSize == 16)
            {
                return;
            }
            
            CbSize = System.BitConverter.ToUInt16(stream.Take(2), 0);
            // A cbSize of 22 marks the extensible layout: valid bits per sample, channel mask and
            // a 16-byte sub-format.
            if (CbSize == 22)
            {
                WValidBitsPerSample = System.BitConverter.ToUInt16(stream.Take(2), 0);
                DwChannelMask = System.BitConverter.ToUInt32(stream.Take(4), 0);
                SubFormat = stream.Take(16);
            }
        }

        /// <summary>
        /// Only the sizes change. The extension fields keep their values, but they are no longer
        /// serialized, so a 40-byte chunk then writes back 16 bytes.
        /// </summary>
        public override void StripDown()
        {
            CkSize = 16;
            CbSize = 0;
        }

        /// <summary>
        /// The output length follows CkSize: 16 bytes of base fields, plus cbSize at 18, plus the
        /// extension fields for any other size. The extension part is 24 bytes with a sub-format
        /// and 8 bytes when none was parsed.
        /// </summary>
        protected override byte[] SerializeChunkContent()
        {
            var data = new List<byte>((int)CkSize);
            data.AddRange(System.BitConverter.GetBytes((ushort)WFormatTag));
            data.AddRange(System.BitConverter.GetBytes(NChannels));
            data.AddRange(System.BitConverter.GetBytes(NSamplesPerSec));
            data.AddRange(System.BitConverter.GetBytes(NAvgBytesPerSec));
            data.AddRange(System.BitConverter.GetBytes(NBlockAlign));
            data.AddRange(System.BitConverter.GetBytes(WBitsPerSample));

            if (CkSize == 16)
            {
                return data.ToArray();
            }

            data.AddRange(System.BitConverter.GetBytes(CbSize));

            if (CkSize == 18)
            {
                return data.ToArray();
            }

            data.AddRange(System.BitConverter.GetBytes(WValidBitsPerSample));
            data.AddRange(System.BitConverter.GetBytes(DwChannelMask));
            if (SubFormat != null)
            {
                data.AddRange(SubFormat);
            }
            return data.ToArray();
        }

        public virtual WaveFormatCode WFormatTag { get; private set; }

        public virtual ushort NChannels { get; private set; }

        public uint NSamplesPerSec { get; private set; }

        public virtual uint NAvgBytesPerSec { get; private set; }

        public ushort NBlockAlign { get; private set; }

        public virtual ushort WBitsPerSample { get; private set; }

        public ushort CbSize { get; private set; }

        public ushort WValidBitsPerSample { get; private set; }

        public uint DwChannelMask { get; private set; }

        public byte[] SubFormat { get; private set; }
    }
}
