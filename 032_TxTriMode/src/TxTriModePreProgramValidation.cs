/*
 * Pre-program validation passes only if ValidateFeaturesAreLicensed succeeds. GetRequiredFeatures
 * walks the two feature codes in Features and adds an ExactFeature, with a resource message, only
 * for those the current provider uses.
 */
namespace TxTriMode
{
  using System.Collections.Generic;

  using Types;

  using Garteno.XpaPublicInterface;
  using Resources = TerminalSupportSoftwareResources.Properties.Resources;

  public class TxTriModePreProgramValidation : T8200.T8200PreProgramValidation
  {
    private const int AnalogMptTrunking = 1;
    private const int RepeaterRemoteControl = 58;
    
    public override bool RunPreProgramValidation(Itier tier)
    {
      if (!ValidateFeaturesAreLicensed(tier))
      {
        return false;
      }

      return true;
    }

    
    public override IEnumerable<int> FeatureCodes
    {
      get
      {
        return Features;
      }
    }

    public override IEnumerable<IFeature> GetRequiredFeatures(Itier tier)
    {
      List<IFeature> requiredFeatures = new List<IFeature>();

      foreach (int featureCode in FeatureCodes)
      {
        switch (featureCode)
        {
          case AnalogMptTrunking:
            // MPT trunking is required only when at least one MPT network record exists, so zero
            // networks need no licence.
            if (tier.CurrentProvider.Items[(int) XpaCore.dsdbm_items_main.DSDBM_MPT_NETWORKS].RecordCount > 0)
            {
              requiredFeatures.Add(new ExactFeature(featureCode, Resources.RemoveMPTTrunkedNetworks));
            }
            break;
          case RepeaterRemoteControl:
            // Remote repeater control is required if any profile enables it.
            if (TierSupport.gobjLocalTier.RepeaterNetwork.IsRemoteControlEnabledOnAnyProfile(tier.CurrentProvider))
            {
              requiredFeatures.Add(new ExactFeature(featureCode, Resources.DisableRemoteRepeaterControl));
            }
            break;
        }        
      }
      
      return requiredFeatures;
    }
    
    /// <summary>
    /// The order here sets the order in which required features are added.
    /// </summary>
    private static readonly int[] Features = new int[]
    {
      AnalogMptTrunking,

      RepeaterRemoteControl
    };
  }
}
