/*
 * Declares the DMR subclass of Type99Base; it adds no members.
 */
using Garteno.DataSchema;
using Tiers.T8200;
using Tiers.LangTools;
using System.Windows.Forms;

namespace Tiers.TxDmr
{
    class DMRType99 : Type99Base
    {
        public DMRType99()
		{
 
		}
 
    }
} // namespace Tiers.TxDmr
