/*
 * Validates a radio configuration before it is programmed and lists the licensed features it
 * needs. RunPreProgramValidation runs zone and workgroup checks on the current provider only when
 * the zone/workgroup setting is on. It then passes at once for a tri-mode programming tier, or
 * else defers to the inherited ValidateFeaturesAreLicensed. GetRequiredFeatures walks the codes
 * exposed by FeatureCodes and checks the provider's database items, key assignments and menu
 * actions to decide whether each feature is in use. Each used feature comes back as an
 * ExactFeature with a resource message saying what to remove or disable.
 */
using System.Collections.Generic;
using System.Linq;
using T8200;
using TerminalSupportSoftwareResources.Properties;
using Garteno.XpaPublicInterface;
using Types;
using XpaCore;

namespace TxDmr
{
  public class TxDmrPreProgramValidation : T8200PreProgramValidation
  {
    private const short AnalogMptTrunking = 1;
    private const short DmrTrunking = 50;
    private const short GpsSupport = 51;
    private const short Bluetooth = 52;
    private const short FrequencySpacing = 53;
    private const short WiFi = 54;
    private const short DiagnosticKey = 36;
    private const short EnhancedLocationReporting = 59;
    private const short DataServices = 60;
    private const short DesEncryption = 65;
    private const short DmrConventional = 67;

    /// <summary>
    /// The loop in GetRequiredFeatures walks FeatureCodes, which returns this array, so the order
    /// here sets the order of the returned features. DiagnosticKey is listed but has no case in
    /// that switch, so it is never reported as required.
    /// </summary>
    private static readonly int[] Features =
      {
        AnalogMptTrunking,
        DmrTrunking,
        GpsSupport,
        EnhancedLocationReporting,
        Bluetooth,
        FrequencySpacing,
        DiagnosticKey,
        WiFi,
        DataServices,
        DesEncryption,
        DmrConventional
      };

    /// <summary>
    /// Only a value of 1 in record 1 of the zone/workgroup field turns on the three checks below;
    /// any other value skips them. The first failing check returns false without running the rest.
    /// </summary>
    public override bool RunPreProgramValidation(Itier tier)
    {
      Iprovider provider = tier.CurrentProvider;
      IdbField userSetting = provider.Items[DsdbmItems.DsdbmRadioSettings].Fields[DsdbmFields.DsdbmMptUseZoneWorkgroup];

      if (userSetting.get_ValueLong(1) == 1)
      {
        if (TierSupport.gobjLocalTier.Matrix.DoesEmptyDimensionalMemberExist(tier))
          return false;

        if (TierSupport.gobjLocalTier.Matrix.DoesNetworkHaveAllWorkGroupsHidden(tier))
          return false;

        if (!TierSupport.gobjLocalTier.DmrWorkgroupSubscriptions.DoAllNetworksHaveAValidStartupZoneAndWorkgroup(tier))
          return false;
      }

      // The || short-circuits, so a tri-mode programming tier passes without the licence check
      // ever running.
      return CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) ||
             ValidateFeaturesAreLicensed(tier);
    }

    public override IEnumerable<int> FeatureCodes
    {
      get { return Features; }
    }

    public override IEnumerable<IFeature> GetRequiredFeatures(Itier tier)
    {
      // Declared outside the loop, but every case that can set featureUsed to true also assigns a
      // title. So an ExactFeature never gets a title left over from an earlier code.
      string title = null;
      List<IFeature> features = new List<IFeature>();

      foreach (int feature in FeatureCodes)
      {
        bool featureUsed = false;
        // A code with no matching case, such as DiagnosticKey, leaves featureUsed false and is
        // skipped.
        switch (feature)
        {
          case AnalogMptTrunking:
            if (TierSupport.gobjLocalTier.TrunkedNetworks.MPTNetworkExists(tier.CurrentProvider))
            {
              featureUsed = true;
              title = Resources.RemoveMPTAndDualModeTrunkedNetworks;
            }
            break;
          case DmrTrunking:
            if (TierSupport.gobjLocalTier.TrunkedNetworks.DmrNetworkExists(tier.CurrentProvider))
            {
              featureUsed = true;
              title = Resources.RemoveDMRAndDualModeTrunkedNetworks;
            }
            break;
          case GpsSupport:
            // GPS settings are read from the head partition, while key settings and MPT parameters
            // come from the current provider itself.
            var gpsProvider = tier.CurrentProvider.HeadPartition;
            var gpsSettings = gpsProvider.Items[DsdbmItems.DsdbmGpsSettings];
            var gpsKeys = tier.CurrentProvider.Items[DsdbmItems.DsdbmKeySettings];
            var mptParams = tier.CurrentProvider.Items[DsdbmItems.DsdbmMptParameters];

            // First route to GPS use, taken only when GPS profiles exist: Next or Last Call is
            // assigned to an MPT or DMR trunked key, or the GPS option is enabled in the pre-MPT
            // menu at tab 2.
            if (tier.CurrentProvider.Items[DsdbmItems.DsdbmProfileGps].RecordCount > 0)
            {
              if (TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToMptOrDmrTrunkedKey(tier.CurrentProvider, (pcapps_functionKey_t)KeysEnumDef.keyTypeNext) ||
                  TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToMptOrDmrTrunkedKey(tier.CurrentProvider, (pcapps_functionKey_t)KeysEnumDef.keyTypeLastCall) ||
                  TierSupport.gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider,
                                                                         (dsdbm_items_head)DsdbmItems.DsdbmPreMptMenuTabsHead,
                                                                         2,
                                                                         (uichwm_menuActionId_t)DsdbmItems.DsdbmPreMptMenuGpsEdit,
                                                                         (uichwm_menuActionId_t)MenuEnumDef.eActionGpsOptionProgramming))
              {
                featureUsed = true;
              }
            }

            // Second route, independent of GPS profiles. The GPS serial port is enabled, or any
            // MPT parameter record has a report trigger profile or an AVL poll flag set. UTM may
            // be enabled instead. Next or Status may be on any key, or the GPS option may be
            // enabled in the main settings menu at tab 1.
            if (gpsKeys.Fields[DsdbmFields.DsdbmGpsSerialPortEnabled].get_ValueLong(1) == 1 ||
                mptParams.RecordNumbers.Any(
                  r =>
                  mptParams.Fields[DsdbmFields.DsdbmMptReportTriggerProfileId].get_ValueLong(r) != 0 ||
                  mptParams.Fields[DsdbmFields.DsdbmMptAvlStatusPoll].get_ValueLong(r) == 1 ||
                  mptParams.Fields[DsdbmFields.DsdbmMptAvlNpdPoll].get_ValueLong(r) == 1 ||
                  mptParams.Fields[DsdbmFields.DsdbmMptAvlSdmPoll].get_ValueLong(r) == 1) ||
                gpsSettings.Fields[DsdbmFields.DsdbmUtmEnabled].get_ValueLong(1) == 1 ||
                TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider,
                                                                              (pcapps_functionKey_t)KeysEnumDef.keyTypeNext) ||
                TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToKey(tier.CurrentProvider,
                                                                              (pcapps_functionKey_t)KeysEnumDef.keyTypeStatus) ||
                TierSupport.gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider,
                                                                       (dsdbm_items_head)DsdbmItems.DsdbmMenuTabsHead,
                                                                       1,
                                                                       (uichwm_menuActionId_t)DsdbmItems.DsdbmMenuSettingsEdit,
                                                                       (uichwm_menuActionId_t)MenuEnumDef.eActionGpsOptionProgramming))
            {
              featureUsed = true;
            }

            // Set whether or not GPS is used; it only matters when featureUsed is true.
            title = Resources.DisableGPSConfigurationMenusAndFunctionKeys;
            break;
          case EnhancedLocationReporting:
            if (TierSupport.gobjLocalTier.Gps.IsEnhancedLocationReportingSfeRequired(tier.CurrentProvider))
            {
              featureUsed = true;
              title = Resources.GpsFieldsRequireEnhancedGpsSfe;
            }
            break;
          case WiFi:
            if (tier.CurrentProvider.Items[DsdbmItems.DsdbmWifiTop].RecordCount > 0)
            {
              featureUsed = true;
              title = Resources.DisableWifi;
            }
            break;
          case Bluetooth:
            // The two menu checks differ only in menu head, tab (2 versus 1) and edit item, both
            // testing the Bluetooth state action.
            bool meuge = TierSupport.gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider,
                                                                                (dsdbm_items_head)DsdbmItems.DsdbmPreMptMenuTabsHead,
                                                                                2,
                                                                                (uichwm_menuActionId_t)DsdbmItems.DsdbmPreMptMenuGpsEdit,
                                                                                (uichwm_menuActionId_t)MenuEnumDef.eActionBluetoothState);
            bool meme =
              TierSupport.gobjLocalTier.MenuEdit.IsMenuActionEnabled(tier.CurrentProvider,
                                                                     (dsdbm_items_head)DsdbmItems.DsdbmMenuTabsHead,
                                                                     1,
                                                                     (uichwm_menuActionId_t)DsdbmItems.DsdbmMenuSettingsEdit,
                                                                     (uichwm_menuActionId_t)MenuEnumDef.eActionBluetoothState);
            bool fkacl = TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToConventionalOrP25Key(tier.CurrentProvider,
                                                                                  (pcapps_functionKey_t)KeysEnumDef.keyTypeButtonA);
            bool fkactr = TierSupport.gobjLocalTier.KeySettings.IsFunctionAssignedToMptOrDmrTrunkedKey(tier.CurrentProvider,
                                                                            (pcapps_functionKey_t)KeysEnumDef.keyTypeButtonA);
            bool spstp = tier.CurrentProvider.Items[DsdbmItems.DsdbmProfileGps].RecordCount > 0;
            // Bluetooth counts as used if any of these holds. The main settings menu enables the
            // action, Button A is on a conventional or P25 key, or Bluetooth is enabled. The
            // pre-MPT menu action or Button A on a trunked key count only when GPS profiles exist.
            if (meme || fkacl ||
                (spstp && (meuge || fkactr)) || TierSupport.gobjLocalTier.Bluetooth.IsBluetoothEnabled(tier.CurrentProvider))
            {
              featureUsed = true;
              title = Resources.DisableBluetooth;
            }
            break;
          case FrequencySpacing:
            // Compares the provider's channels against the last configuration data decoded by the
            // tier's messenger, so the result depends on what was last read from the radio.
            featureUsed = AreMidAndWideBandFrequenciesInUse(tier.CurrentProvider,
                                                                         tier.Messenger.GetLastDecodedConfigData());
            title = Resources.EnsureChannelsMeetFccNarrowbandingRestrictionsConventionalAndTrunked;
            break;
          case DataServices:
            featureUsed = TierSupport.gobjLocalTier.TrunkedNetworks.DmrOnlyNetworkWithDataCallsEnabledExists(tier.CurrentProvider);
            title = Resources.DisableDmrOnlyNetworksWithDataCallsEnabled;
            break;
          case DesEncryption:
            featureUsed = TierSupport.gobjLocalTier.DmrEncryption.IsDesKeyRequired(tier.CurrentProvider);
            title = Resources.DmrDesKeyRequired;
            break;
          case DmrConventional:
            featureUsed = TierSupport.gobjLocalTier.DmrConventionalProfiles.IsAnyNetworkTypeDmrConventional(tier.CurrentProvider);
            title = Resources.RemoveAnyDmrConventionalNetworks;
            break;
        }

        if (featureUsed)
        {
          // The returned feature carries the feature code with the message for the last matching
          // case.
          features.Add(new ExactFeature(feature, title));
        }
      }

      // An empty list means no feature in FeatureCodes is used by this configuration.
      return features;
    }
  }
}
