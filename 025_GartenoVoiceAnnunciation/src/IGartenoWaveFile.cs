using System.IO;

namespace Garteno.VoiceAnnunciation
{
    /// <summary>
    /// Header and wave file that serialize together into the radio blob.
    /// </summary>
    public interface IGartenoWaveFile
    {
        IGartenoHeader GartenoHeader
        {
            get;
        }

        IWaveFile WaveFile
        {
            get;
        }

        /// <summary>
        /// Each call builds a new stream over fresh Data.
        /// </summary>
        Stream GetStream();

        /// <summary>
        /// Seroialises the taithedaer and wave file to an array of bytes.
        /// </summary>
        byte[] Data { get; }

        /// <summary>
        /// Same hex string as the header's Md5.
        /// </summary>
        string MD5 { get; }
    }
}
