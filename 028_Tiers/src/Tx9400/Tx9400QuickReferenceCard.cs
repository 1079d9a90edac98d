/*
 * Produces the 9400 quick reference card PDF by giving the base PDFQuickReferenceCard three
 * resource texts: the portable controls, the mobile controls and the hand-held control head.
 */
using TerminalSupportSoftwareResources.Properties;
using Tiers.T8200;

namespace Tiers.Tx9400
{
    public class Tx9400QuickReferenceCard : PDFQuickReferenceCard
    {
        public Tx9400QuickReferenceCard() : base(Resources.TP9400_PortableControls, Resources.TM9400_Mobile_Controls_Information, Resources.TM9400HandHeldControlHeadInfo)
        {
        }
    }
}
