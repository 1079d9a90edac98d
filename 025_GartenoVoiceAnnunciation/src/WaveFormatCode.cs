namespace Garteno.VoiceAnnunciation
{
    /// <summary>
    /// The format code for a wav file.
    /// </summary>
    public enum WaveFormatCode
    {
        /// <summary>
        /// values taken from mmreg.h in the Vista sdk.
        /// this is the only format supported by Garteno voice
        /// annunciations
        /// </summary>
        WAVE_FORMAT_PCM = 0x0001,

        /// <summary>
        /// These other formats are rejected by the processor, which accepts PCM only.
        /// </summary>
        WAVE_FORMAT_IEEE_FLOAT = 0x0003,

        WAVE_FORMAT_ALAW = 0x0006,

        WAVE_FORMAT_MULAW = 0x0007,

        WAVE_FORMAT_EXTENSIBLE = 0xFFFE,
    }
}
