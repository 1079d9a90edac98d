/*
 * Supplies the portable, mobile and hand-held control head controls resources to the PDF quick
 * reference card base class.
 */
namespace Tiers.Tx9100
{
    using TerminalSupportSoftwareResources.Properties;
    using Tiers.T8200;

   public class Tx9100QuickReferenceCard : PDFQuickReferenceCard
    {
        public Tx9100QuickReferenceCard()
            : base(
                Resources.TP9100_PortableControls, Resources.TM9100_Mobile_Controls_Information,
                Resources.TM9100HandHeldControlHeadInfo)
        {
        }
    }
}
