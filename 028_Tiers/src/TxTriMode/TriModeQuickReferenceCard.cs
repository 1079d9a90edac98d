/*
 * Builds the tri-mode quick reference card by passing three resource entries, for portable
 * controls, mobile controls and the hand-held control head, to the PDF card base.
 */
using TerminalSupportSoftwareResources.Properties;

namespace Tiers.TxTriMode
{
    public class TriModeQuickReferenceCard : T8200.PDFQuickReferenceCard
    {
        public TriModeQuickReferenceCard() : 
            base(Resources.TP9480_PortableControls,
                Resources.TM9480_Mobile_Controls_Information,
                Resources.TM9480HandHeldControlHeadInfo)
        {
        }
    }
}
