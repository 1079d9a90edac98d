namespace Garteno.VoiceAnnunciation
{
    /// <summary>
    /// An annunciation that can be loaded to or stored in the radio.
    /// </summary>
    public interface IAnnunciation
    {
        /// <summary>
        /// Slot the annunciation occupies in the radio.
        /// </summary>
        int SlotId
        {
            get;
        }

        string ToString();

        /// <summary>
        /// Radio-ready form of the announcement's audio.
        /// </summary>
        IGartenoWaveFile WaveFile
        {
            get;
        }
    }
}
