using System;
using System.IO;

namespace Garteno.VoiceAnnunciation
{
    /// <summary>
    /// Provide encapsulation and processing for wave files to ready them for consumption and/or addition
    /// to the radio.
    /// </summary>
    public interface IWaveProcessor
    {
        /// <summary>
        /// Loads a wave file, checks its format and wraps it with a header.
        /// <remarks>Note: This function has no global state access.</remarks>
        /// </summary>
        /// <param name="path">Path of the wave file.</param>
        /// <param name="constructWaveFile">factory method for constructing an instance of an IWaveFile from the the file
        /// specified by the path</param>
        /// <param name="createStream">factory method for constructing a stream from a given path.</param>
        IGartenoWaveFile GetGartenoWaveFile(string path, Func<Stream, IWaveFile> constructWaveFile, Func<string, Stream> createStream);
    }
}
