/*
 * Declares a subclass of Type99Base that adds nothing; its constructor only calls base.
 */
using T8200;
using XpaCore;
using Types;

namespace TxDmr
{
    class DMRType99 : Type99Base
    {
        public DMRType99()
            : base()
        {

        }
    }
}
