/*
 * Read-only view of a voice annunciation header: its word-based length fields, checksum,
 * identifier, MD5 text and storage format, plus Serialize to produce the header bytes.
 */
using System;

namespace Garteno.VoiceAnnunciation
{
    public interface IGartenoHeader
    {
        UInt16 VersionNumber
        {
            get;
        }

        UInt16 TotalLength
        {
            get;
        }

        UInt16 SamplesStartIndex
        {
            get;
        }

        UInt16 PlayLength
        {
            get;
        }

        UInt16 CheckSum
        {
            get;
        }

        string FileIdentifier
        {
            get;
        }

        /// <summary>
        /// md5 sum of seriailised wav file
        /// </summary>
        string Md5
        {
            get;
        }

        VoiceAnnunciationStorageFormat StorageFormat
        {
            get;
        }

        /// <summary>
        /// Returns the header's byte image, which GartenoHeader lays out in 254 bytes.
        /// </summary>
        byte[] Serialize();
    }
}
