/*
 * Passes three control-information resources to the base PDF quick reference card through the
 * constructor, and takes the card's custom key label pairs from the local tier's key settings.
 */
using System.Collections.Generic;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore.CommonTier;
using XpaCore;

namespace Tx9400
{
    public class Tx9400QuickReferenceCard: T8200.PDFQuickReferenceCard
    {
        public Tx9400QuickReferenceCard() : base(Resources.TP9400_PortableControls, Resources.TM9400_Mobile_Controls_Information, Resources.TM9400HandHeldControlHeadInfo)
        {
        }

        protected override IEnumerable<CustomLabelCombination> GetCustomLabelCombinations(Iprovider provider)
        {
            return TierSupport.gobjLocalTier.KeySettings.DmrCustomLabelPairsVirtual(provider);
        }
    }
}
