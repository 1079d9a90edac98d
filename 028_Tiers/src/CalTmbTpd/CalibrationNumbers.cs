namespace Tiers.CalTmbTpd
{
    /// <summary>
    /// The calibration item of the ADC reference (the data schema's DSDBM_CAL_ADC, 021).
    /// </summary>
    internal static class MDBMReaderId
    {
        public const int PcaField = 81;
    }

    /// <summary>
    /// The calibration item of the clamp power limits.
    /// </summary>
    internal enum eItemNumber
    {
        CalTMBTPD_HPM_Clamp_Power = 41
    }
}
