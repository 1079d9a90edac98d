namespace TxTriMode
{
  using System.Collections.Generic;
  using System.Linq;
  using System.Runtime.CompilerServices;
  using Types;
  using XpaCore.CommonTier;
  using Resources = TerminalSupportSoftwareResources.Properties.Resources;

  /// <summary>
  /// Quick reference card for tri-mode radios, built from the portable, mobile and hand-held
  /// control head resources.
  /// </summary>
  public class TriModeQuickReferenceCard : T8200.PDFQuickReferenceCard
  {
    public TriModeQuickReferenceCard() : base(Resources.TP9480_PortableControls, Resources.TM9480_Mobile_Controls_Information, 
      Resources.TM9480HandHeldControlHeadInfo) { }
    
    /// <summary>
    /// The custom label pairs of the function keys; one set covers the keys of every mode.
    /// </summary>
    protected override IEnumerable<CustomLabelCombination> GetCustomLabelCombinations(Iprovider provider)
    {
      return TierSupport.gobjLocalTier.KeySettings.DmrCustomLabelPairsVirtual(provider);
    }
  }
}
