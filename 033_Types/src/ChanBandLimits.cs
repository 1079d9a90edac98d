namespace Types
{
    /// <summary>
    /// The limits of one band, as read from the BandLimits calibration table. Frequencies are in
    /// hertz; Divisor is a pipe-separated list of channel spacings.
    /// </summary>
    public struct ChanBandLimits
    {
        public int BandType;
        public int FreqMax;
        public int FreqMin;
        public string Display;
        public string Code;
        public string Divisor;
    }
}
