namespace Garteno.VoiceAnnunciation
{
    /// <summary>
    /// This is the format that the voice annunciations are stored in the radios.
    /// The only one currently supported is 8kHz, 16bit PCM and value is set to 1
    /// to make is easier to integer proccess the headers on the radio.
    /// </summary>
    public enum VoiceAnnunciationStorageFormat
    {
        /// <summary>
        /// Written as a 16-bit word in the header; the reader casts any value without checking it.
        /// </summary>
        Pcm8kHz16bitMono = 1
    }
}
