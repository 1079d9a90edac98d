/*
 * Pairs a header with its wave file and converts between that pair and the radio byte image:
 * header bytes followed by the wave chunk with each 16-bit pair byte-swapped. Parsing checks the
 * checksum over the whole image and passes the image to the header factory. It then swaps the
 * bytes after the first 254 back before building the wave file from them.
 */
using System;
using System.IO;
using System.Linq;
using Garteno.Utilities;

namespace Garteno.VoiceAnnunciation
{
    public class GartenoWaveFile : IGartenoWaveFile
    {
        #region Construction

        public GartenoWaveFile(IWaveFile wavFile, string wavFilePath)
        {
            WaveFile = wavFile;
            GartenoHeader = new GartenoHeader(wavFile, wavFilePath);
        }

        public GartenoWaveFile(byte[] data, Func<byte[], IGartenoHeader> headerFactoryMethod, Func<Stream, IWaveFile> waveFileFactoryMethod)
        {
            CheckSumCalculator.CheckCheckSum(data);
            GartenoHeader = headerFactoryMethod.Invoke(data);
            byte[] chunkData = data.Skip(VoiceAnnunciation.GartenoHeader.HeaderLength).SwitchEndian16Bit().ToArray();
            WaveFile = waveFileFactoryMethod.Invoke(new MemoryStream(chunkData));
        }

        #endregion

        public IGartenoHeader GartenoHeader
        {
            get;
            private set;
        }

        public IWaveFile WaveFile
        {
            get;
            private set;
        }

        public Stream GetStream()
        {
            var stream = new MemoryStream(Data);
            stream.Seek(0, SeekOrigin.Begin);
            return stream;
        }

        /// <summary>
        /// Rebuilt from the current header and wave file on every access, so each GetStream call
        /// also returns a fresh copy.
        /// </summary>
        public byte[] Data
        {
            get
            {
                var chunkData = WaveFile.SerializeChunk();
                return GartenoHeader.Serialize().Concat(chunkData.SwitchEndian16Bit()).ToArray();
            }
        }

        public string MD5
        {
            get
            {
                return GartenoHeader.Md5;
            }
        }
    }
}
