/*
 * Holds one radio band's frequency limits, display and divisor strings, base process frequencies,
 * and receive and transmit sub-band tables.
 */
using Garteno.DataSchema;
using System.Linq;

namespace Tiers.T8100
{
    public struct ChanBandLimits
    {
        public pcapps_radiobands_t BandType;
        public int FreqMax;
        public int FreqMin;
        public string Display;
        public string Divisor;
        public double BaseProcessFreqA;
        public double BaseProcessFreqB;
        public int lngRxNumberSubBands;
        public ChanSubBands[] RxSubBands;
        public int lngTxNumberSubBands;
        public ChanSubBands[] TxSubBands;


        /// <summary>
        /// Copying the struct copies only the array references, so Clone gives RxSubBands and
        /// TxSubBands their own arrays. Both must be non-null, or ToArray throws.
        /// </summary>
        public ChanBandLimits Clone()
        {
            var ret = this;
            ret.RxSubBands = RxSubBands.ToArray();
            ret.TxSubBands = TxSubBands.ToArray();
            return ret;
        }
    }
}
