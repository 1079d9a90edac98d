/*
 * Opens a wave file through the given factories and rejects anything that is not mono 16-bit PCM
 * at 16000 average bytes per second. It cuts the samples to at most three seconds, strips the file
 * down and wraps it with a header named after the file. The stream is disposed when the method
 * leaves the using block.
 */
using System;
using System.IO;
using TerminalSupportSoftwareResources.Properties;

namespace Garteno.VoiceAnnunciation
{
    public class WaveProcessor : IWaveProcessor
    {
        public IGartenoWaveFile GetGartenoWaveFile(string path, Func<Stream, IWaveFile> constructWaveFile, Func<string, Stream> createStream)
        {
            using (var fs = createStream(path))
            {
                var wavFileObj = constructWaveFile(fs);

                //check it conatins data in the correct format.
                if (wavFileObj.FormatChunk.NChannels != 1)
                {
                    throw new FormatException(Resources.VoiceAnnunciation_WaveFileMustBeMono);
                }
                // For 16-bit mono, 16000 bytes per second means 8 kHz sampling.
                if (wavFileObj.FormatChunk.NAvgBytesPerSec != 16000)
                {
                    throw new FormatException(Resources.VoiceAnnunciation_WaveFileMustBe8Khz);
                }
                if (wavFileObj.FormatChunk.WBitsPerSample != 16)
                {
                    throw new FormatException(Resources.VoiceAnnunciation_WaveFileMustBe16Bit);
                }
                if (wavFileObj.FormatChunk.WFormatTag != WaveFormatCode.WAVE_FORMAT_PCM)
                {
                    throw new FormatException(Resources.VoiceAnnunciation_WaveFileMustHavePcmData);
                }

                //check duration shorter than 3 seconds
                //if longer, truncate to 3 seconds
                if (wavFileObj.WaveDataChunk.SampledData.Length > (8000 * 3) * 2)
                {
                    wavFileObj.WaveDataChunk.TruncateTo(24000);
                    wavFileObj.UpdateCkSize();
                }

                wavFileObj.StripDown();

                // The identifier is the file name without its extension, so names over 112
                // characters make the header constructor throw ArgumentException.
                return new GartenoWaveFile(wavFileObj, Path.GetFileNameWithoutExtension(path));
            }
        }
    }
}
