/*
 * Immutable pair of integer receive and transmit values, set once by the constructor.
 */
namespace Tiers.CalTmaTpa
{
    public class RxTxResult
    {
        public readonly int RxValue;
        public readonly int TxValue;

        public RxTxResult(int rx, int tx)
        {
            RxValue = rx;
            TxValue = tx;
        }
    }
}
