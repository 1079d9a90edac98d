/*
 * Builds, parses and serialises the fixed 254-byte header that goes in front of a voice
 * annunciation's wave data. One constructor works out the word-based lengths, MD5 and checksum
 * from a wave file and an identifier. The other reads the same fields back from raw bytes.
 * Serialize writes the fields in the same order the byte constructor reads them: 16-bit values
 * big-endian, then 16 MD5 bytes, then a zero-padded 224-byte UTF-16 identifier.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using Garteno.Utilities;

namespace Garteno.VoiceAnnunciation
{
    public class GartenoHeader : IGartenoHeader
    {
        #region Serialisation and Deserialisation

        /// <summary>
        /// Byte size of the identifier field; at two UTF-16 bytes per char this allows 112
        /// characters.
        /// </summary>
        private const int MaxFileIdentifierLength = 224;

        /// <summary>
        /// Seven 16-bit fields (14 bytes) plus MD5 (16) plus identifier (224) give 254 bytes,
        /// stored in the header as 127 words.
        /// </summary>
        public const int HeaderLength = 254;

        private const int BytesPerWord = 2;

        #region Construction

        public GartenoHeader(IWaveFile wavFile, string fileIdentifier)
        {
            // Rejects identifiers over 112 chars so that the zero-padding count in Serialize never
            // goes negative.
            if(fileIdentifier.Length > GartenoHeader.MaxFileIdentifierLength / GartenoHeader.BytesPerWord)
            {
                throw new ArgumentException(String.Format("fileIdentifier can not be longer then {0} characters", GartenoHeader.MaxFileIdentifierLength / GartenoHeader.BytesPerWord), "fileIdentifier");
            }

            VersionNumber = 1;
            // Example: CkSize 48036 gives (48036 + 8) / 2 = 24022 words; the ushort cast keeps
            // only the low 16 bits if the result exceeds 65535.
            ushort fileLength = (ushort)((wavFile.CkSize + 8) / BytesPerWord);    //Element is in Words.  Need to add 8 bytes for header.
            TotalLength = (ushort)(fileLength + 127);                                //Element is in Words.  Need to add header length of 127 Words (254 bytes).
            SamplesStartIndex = 149;                                                    //Element is in Words.
            // If fileLength is under 149 words, this subtraction wraps around in the ushort cast.
            PlayLength = (ushort)(fileLength - SamplesStartIndex);                //Element is in Words.
            StorageFormat = VoiceAnnunciationStorageFormat.Pcm8kHz16bitMono;
            Md5 = CalcMd5(wavFile);
            FileIdentifier = fileIdentifier;

            // Runs last so that Serialize sees the final Md5 and identifier. CheckSum is still
            // zero when it is serialised into the summed bytes, which are the byte-swapped wave
            // chunk followed by the header.
            CheckSum = CheckSumCalculator.CalculateCheckSum(wavFile.SerializeChunk().SwitchEndian16Bit().Concat(Serialize()).ToArray());
        }

        public GartenoHeader(byte[] headerData)
        {
            var index = 0;

            var littleEndianConverter = GulliversBitConverter.GetBigEndian();

            VersionNumber = littleEndianConverter.ToUInt16(headerData, index);
            index += 2;

            TotalLength = littleEndianConverter.ToUInt16(headerData, index);
            index += 2;

            // The stored header-length field must be 127 words; any other value stops parsing with
            // FormatException.
            if (littleEndianConverter.ToUInt16(headerData, index) != HeaderLength / BytesPerWord)
            {
                throw new FormatException("Header length does not match expected length.");
            }
            index += 2;

            SamplesStartIndex = littleEndianConverter.ToUInt16(headerData, index);
            index += 2;

            PlayLength = littleEndianConverter.ToUInt16(headerData, index);
            index += 2;

            StorageFormat = (VoiceAnnunciationStorageFormat)littleEndianConverter.ToUInt16(headerData, index);
            index += 2;

            CheckSum = littleEndianConverter.ToUInt16(headerData, index);
            index += 2;

            Md5 = new HexFormat().Format(headerData.Skip(index).Take(16).ToArray());
            index += 16;

            //decode file ident - find first null terminator
            var fileIdentifier = Encoding.Unicode.GetString(headerData, index, MaxFileIdentifierLength);

            // The identifier field is zero-padded, so decoding all 224 bytes leaves trailing
            // nulls, which are cut at the first one; a full field with no null is kept whole.
            var terminatorIndex = fileIdentifier.IndexOf('\0');
            FileIdentifier = terminatorIndex >= 0 ? fileIdentifier.Substring(0, terminatorIndex) : fileIdentifier;
            index += MaxFileIdentifierLength;
        }

        #endregion Construction

        #region Helpers

        /// <summary>
        /// Hashes the serialised chunk in its own byte order, whereas the checksum uses the
        /// byte-swapped chunk.
        /// </summary>
        private string CalcMd5(IWaveFile file)
        {
            //serialuize wave chunk
            var data = file.SerializeChunk();
            //take md5 hash
            var hashBytes = MD5.Create().ComputeHash(data);
            //convert to uppercase hex string
            return new HexFormat().Format(hashBytes);
        }

        #endregion Helpers

        #endregion Serialisation and Deserialisation

        public ushort VersionNumber
        {
            get;
            private set;
        }

        public ushort TotalLength
        {
            get;
            private set;
        }

        public ushort SamplesStartIndex
        {
            get;
            private set;
        }

        public ushort PlayLength
        {
            get;
            private set;
        }

        public ushort CheckSum
        {
            get;
            private set;
        }

        public string FileIdentifier
        {
            get;
            private set;
        }

        public string Md5
        {
            get;
            private set;
        }

        public VoiceAnnunciationStorageFormat StorageFormat
        {
            get;
            private set;
        }

        public byte[] Serialize()
        {
            var littleEndianConverter = GulliversBitConverter.GetBigEndian();

            var output = new List<byte>();

            output.AddRange(littleEndianConverter.GetBytes(VersionNumber));
            output.AddRange(littleEndianConverter.GetBytes(TotalLength));
            // The header length is always written as the constant 127 words.
            output.AddRange(littleEndianConverter.GetBytes((ushort)(HeaderLength / BytesPerWord)));
            output.AddRange(littleEndianConverter.GetBytes(SamplesStartIndex));
            output.AddRange(littleEndianConverter.GetBytes(PlayLength));
            output.AddRange(littleEndianConverter.GetBytes((ushort)StorageFormat));
            output.AddRange(littleEndianConverter.GetBytes(CheckSum));

            output.AddRange(new HexFormat().Parse(Md5));

            var fileIdentBytes = Encoding.Unicode.GetBytes(FileIdentifier);
            // Pads the identifier with zeros to exactly 224 bytes, so the header is 254 bytes when
            // the MD5 text parses to 16 bytes.
            output.AddRange(fileIdentBytes.Concat(Enumerable.Repeat((byte)0, MaxFileIdentifierLength - fileIdentBytes.Length)));

            return output.ToArray();
        }
    }
}
