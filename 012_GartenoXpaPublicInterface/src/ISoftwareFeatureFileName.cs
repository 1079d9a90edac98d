namespace Garteno.XpaPublicInterface
{
    /// <summary>
    /// Structure holding the information dervived from the name of the given SFE file.
    /// </summary>
    public interface ISoftwareFeatureFileName
    {
        /// <summary>
        /// Being bytes, the feature code and sequence number range from 0 to 255.
        /// </summary>
        byte FeatureCode { get; }

        byte SequenceNumber { get; }

        string TerminalSerialNumber { get; }
    }
}
