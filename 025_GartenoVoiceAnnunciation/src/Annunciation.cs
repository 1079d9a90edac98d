/*
 * Pairs a wave file with a slot number and serializes the pair as one line of uppercase hex text.
 * The byte-array constructor first builds the wave file and its header from raw data, then
 * delegates to the main constructor.
 */
using System.IO;
using System.Text;

namespace Garteno.VoiceAnnunciation
{
    public class Annunciation : IAnnunciation
    {
        public Annunciation(IGartenoWaveFile waveFile, int slotId)
        {
            SlotId = slotId;
            WaveFile = waveFile;
        }

        public Annunciation(byte[] data, int slotId) :
            this(new GartenoWaveFile(data, headerData => new GartenoHeader(headerData), waveStream => new WaveFile(waveStream)),
                 slotId)
        {
        }

        public IGartenoWaveFile WaveFile { get; private set; }

        public int SlotId { get; private set; }

        public override string ToString()
        {
            var returnValue = new StringBuilder();
            Stream waveStream = WaveFile.GetStream();
            returnValue.Append(SlotId.ToString("X8"));
            returnValue.Append(waveStream.Length.ToString("X8"));
            // The output is eight hex digits of slot id, eight of stream length, then two per byte
            // read from the stream's current position to its end. Slot 5 with bytes 01 A0 FF gives
            // "000000050000000301A0FF".
            var currentByte = waveStream.ReadByte();
            while (currentByte != -1)
            {
                returnValue.Append(currentByte.ToString("X2"));
                currentByte = waveStream.ReadByte();
            }
            return returnValue.ToString();
        }
    }
}
