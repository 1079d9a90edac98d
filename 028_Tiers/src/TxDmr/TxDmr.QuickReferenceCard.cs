/*
 * Builds a quick reference card by passing three control-information resources (portable, mobile
 * and hand-held control head) to the PDFQuickReferenceCard base constructor.
 */
using TerminalSupportSoftwareResources.Properties;
using Tiers.T8200;

namespace Tiers.TxDmr
{
    public class TxDmrQuickReferenceCard : PDFQuickReferenceCard
    {
        public TxDmrQuickReferenceCard()
            : base(Resources.TP9300_PortableControls, Resources.TM9300_Mobile_Controls_Information, Resources.TM9300HandHeldControlHeadInfo)
        {
        }
  }
}
