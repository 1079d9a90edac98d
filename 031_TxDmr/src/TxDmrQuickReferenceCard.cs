/*
 * Builds the PDF quick reference card for this radio by giving the base card three resource texts
 * for the portable, mobile and hand-held control head. It also supplies the DMR custom key label
 * pairs.
 */
using System.Collections.Generic;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;

namespace TxDmr
{
  public class TxDmrQuickReferenceCard : T8200.PDFQuickReferenceCard
  {
    public TxDmrQuickReferenceCard()
      : base(
        Resources.TP9300_PortableControls, Resources.TM9300_Mobile_Controls_Information,
        Resources.TM9300HandHeldControlHeadInfo)
    { }

    protected override IEnumerable<XpaCore.CommonTier.CustomLabelCombination> GetCustomLabelCombinations(Iprovider provider)
    {
      return TierSupport.gobjLocalTier.KeySettings.DmrCustomLabelPairsVirtual(provider);
    }
  }
}
