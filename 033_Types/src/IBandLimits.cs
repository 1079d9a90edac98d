namespace Types
{
    /// <summary>
    /// The frequency bands a calibration tier supports, read from its calibration parameters. The
    /// combo box position is the index into the supported bands.
    /// </summary>
    public interface IBandLimits
    {
        ChanBandLimits GetBandLimitsByBandDesc(string strRadioBandDesc);

        ChanBandLimits GetBandLimitsByFreqRange(int lngMin, int lngMax);

        ChanBandLimits GetBandLimitsByComboBoxPosition(int lngPositionInComboBox);

        void InitBandLimits(IcalParameters parameters);

        int[] PSDNormaliser();

        int[] PSDScaler();
    }
}
