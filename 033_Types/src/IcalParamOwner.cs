namespace Types
{
    /// <summary>
    /// Holds the calibration parameters and band limits a calibration tier reads.
    /// </summary>
    public interface IcalParamOwner
    {
        IcalParameters CalParameters { get; set; }

        IBandLimits BandLimits { get; set; }
    }
}
