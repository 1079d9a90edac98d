namespace Types
{
    /// <summary>
    /// A calibration tier: a tier that owns calibration parameters and band limits.
    /// </summary>
    public interface ICalTier : Itier, IcalParamOwner
    {
        /// <summary>
        /// The hardware ID string used to look up this tier's calibration parameters.
        /// </summary>
        string GetDefaultHardwareId();
    }
}
