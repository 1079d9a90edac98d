/*
 * Keeps the GPS settings in a radio database in step with the fields shown on screen, and checks
 * them before saving. It works on provider tables reached by number: table 69 holds the GPS
 * settings, 45 the report triggers, 9 the data SDM options, 102 the datum values, and 1102 and
 * 1103 the ellipsoid and Mercator lookup tables. Some methods turn stored values into UI fields:
 * the response channel position, the ellipsoid and Mercator keys, and the hex form of the
 * destination address. Their counterparts write the edited UI values back. The validators show a
 * message box and return false when they reject a value. The broadcast checkbox is derived from
 * the hex address field, so that field must be refreshed before the checkbox is updated.
 */
using System;
using System.Linq;
using ComVectorLib1;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using Garteno.XpaPublicInterface;
using Types;
using TerminalSupportSoftwareResources;

namespace Tiers.T8200 {
  public class clsGps : XpaCore.CommonTier.LocationServices {
    /// <summary>
    /// Lets internal callers build the class without supplying the label helper; a new LabelUtil is
    /// passed to the public constructor.
    /// </summary>
    internal clsGps() : this(new XpaCore.CommonTier.LabelUtil()) {}

    public clsGps(XpaCore.CommonTier.LabelUtil labelUtil) : base(labelUtil) { }

    /// <summary>
    /// Fills the UI response channel from the stored CIB position in table 7. It also fills the
    /// zone and channel-number fields, which SetResponseChannels reads back later. When the channel
    /// type is 0, only the derived field is set to 0, and the zone and channel fields keep their
    /// old values.
    /// </summary>
    public void GetResponseChannels(Iprovider provider, string derivedFieldId, int recordNumber) {
      if (provider.get_Field("69.GPSPollResponseChannelType").get_ValueLong(1) == 0) {
        provider.get_Field(derivedFieldId).set_ValueLong(1, 0);
        return;
      }

      // The stored channel value is one less than the table 7 record number that is read, so a
      // stored 2 reads record 3.
      var cibPostion = provider.get_Field("69.GPSPollResponseChannel").get_ValueLong(recordNumber) + 1;

      var responseChannelVal = provider.get_Field("7.CibChannelID").get_ValueLong(cibPostion);
      provider.get_Field(derivedFieldId).set_ValueLong(1, responseChannelVal);
      // The zone and channel number come from the same CIB record as the channel ID, so all three
      // describe one channel.
      var zoneId = provider.Items[7].Fields["CibChannelBlockRec"].get_ValueLong(cibPostion);
      var channelNumber = provider.Items[7].Fields["DSDBM_CIB_CHANNEL_NUMBER"].get_ValueLong(cibPostion);
      provider.get_Field("DSDBM_GPSPOLL_RESPONSE_ZONE_ID").set_ValueLong(1, zoneId);
      provider.get_Field("DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR").set_ValueLong(1, channelNumber);
    }

    public void SetResponseChannels(Itier tier, Iprovider provider, string derivedFieldId, int recordNumber) {
      // With channel type 0 the channel number and the stored GPSPollResponseChannel are cleared.
      if (provider.get_Field("69.GPSPollResponseChannelType").get_ValueLong(1) == 0) {
        provider.get_Field("69.DSDBM_GPSPOLL_RESPONSE_CHANNEL_NR").set_ValueLong(1, 0);
        provider.get_Field("69.GPSPollResponseChannel").set_ValueLong(1, 0);
        return;
      }

      // The zone comes from the field that GetResponseChannels filled, and the channel number
      // comes from the edited derived field.
      var zoneId = provider.get_Field("DSDBM_GPSPOLL_RESPONSE_ZONE_ID").get_ValueLong(1);
      var channelNumber = provider.get_Field(derivedFieldId).get_ValueLong(1);

      // The record position returned for the zone and channel pair is stored unchanged as the
      // response channel.
      var cibPosition = TierSupport.gobjLocalTier.CibTable.FindCibRec(tier, zoneId, channelNumber, default(CVOptBase));

      provider.get_Field("69.GPSPollResponseChannel").set_ValueLong(1, cibPosition);
    }

    /// <summary>
    /// Finds the ellipsoid key that matches the datum's semi-major axis and inverse flattening. It
    /// writes that key into record 1 of the datum table in destPart, and the result is always true.
    /// The values are compared as strings, so "6378137" and "6378137.0" do not match.
    /// </summary>
    private bool TransEllipsoidToUI(Itier tier, IdbPartition destPart) {
      var headPart = tier.CurrentProvider.HeadPartition;
      var destTable = headPart.Items[1102];
      // Pads the lookup table up to its minimum record count, so the search below covers at least
      // that many rows.
      while (destTable.RecordCount < destTable.MinRecords) {
        destTable.AddRecord();
      }

      var sorPart = destPart.Items[102];
      var sorSemiMajor = sorPart.Fields["DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE"];
      var sorInverseFla = sorPart.Fields["DSDBM_UTM_INVERSE_FLATTENING_VALUE"];
      var sorEllipsType = sorPart.Fields["DSDBM_ELIPSOID_DEFINITION"];
      // Resets the key to 0 first, so it stays 0 when no row matches; OnChangeEllipsoidDefinition
      // treats 0 as "no choice".
      sorEllipsType.set_ValueLong(1, 0);
      for (var recordNumberI = 1; recordNumberI <= destTable.RecordCount; recordNumberI++) {
        if (sorSemiMajor.get_ValueString(1) == destTable.Fields["DSDBM_ELLIPSOID_SEMI_MAJOR_AXIS_VALUE"].get_ValueString(recordNumberI) && sorInverseFla.get_ValueString(1) == destTable.Fields["DSDBM_ELLIPSOID_INVERSE_FLATTENING_VALUE"].get_ValueString(recordNumberI)) {
          sorEllipsType.set_ValueLong(1, destTable.Fields["DSDBM_ELLIPSOID_KEY"].get_ValueLong(recordNumberI));
          break;
        }
      }

      return true;
    }

    /// <summary>
    /// Finds the Mercator key whose five projection values all match the datum, writes it into
    /// destPart record 1 the same way as the ellipsoid search, and returns true.
    /// </summary>
    private bool TransMercatorToUI(Itier tier, IdbPartition destPart) {
      var headPart = tier.CurrentProvider.HeadPartition;
      var destTable = headPart.Items[1103];
      while (destTable.RecordCount < destTable.MinRecords) {
        destTable.AddRecord();
      }

      var sorPart = destPart.Items[102];
      var sorCentralScaleFactor = sorPart.Fields["DSDBM_UTM_CENTRAL_SCALE_FACTOR"];
      var sorFalseNorthing = sorPart.Fields["DSDBM_UTM_FALSE_NORTHING"];
      var sorFalseEasting = sorPart.Fields["DSDBM_UTM_FALSE_EASTING"];
      var sorCentralMeridian = sorPart.Fields["DSDBM_UTM_CENTRAL_MERIDIAN"];
      var sorTransverseMercator = sorPart.Fields["DSDBM_TRANSVERSE_MERCATOR"];
      var sorZoneWidth = sorPart.Fields["DSDBM_UTM_ZONE_WIDTH"];

      // This exact set of values (meridian -173, width 2, scale 0.9996, easting 1600000, northing
      // 10000000) is rewritten in the datum to meridian 173 and width 14. The search below then
      // compares the rewritten values.
      if (sorCentralMeridian.get_ValueLong(1) == -173 && sorZoneWidth.get_ValueLong(1) == 2 &&
          sorCentralScaleFactor.get_ValueString(1) == "0.9996" &&
          sorFalseEasting.get_ValueLong(1) == 1600000 && sorFalseNorthing.get_ValueLong(1) == 10000000) {
        sorCentralMeridian.set_ValueLong(1, 173);
        sorZoneWidth.set_ValueLong(1, 14);
      }

      sorTransverseMercator.set_ValueLong(1, 0);
      // The scale factor is compared as text and the other four values as integers; the first row
      // where all five match supplies the key.
      for (var recordNumberI = 1; recordNumberI <= destTable.RecordCount; recordNumberI++) {
        if (sorCentralScaleFactor.get_ValueString(1) == destTable.Fields["DSDBM_MERCATOR_CENTRAL_SCALE_FACTOR"].get_ValueString(recordNumberI) &&
            sorFalseNorthing.get_ValueLong(1) == destTable.Fields["DSDBM_MERCATOR_FALSE_NORTHING"].get_ValueLong(recordNumberI) &&
            sorFalseEasting.get_ValueLong(1) == destTable.Fields["DSDBM_MERCATOR_FALSE_EASTING"].get_ValueLong(recordNumberI) &&
            sorCentralMeridian.get_ValueLong(1) == destTable.Fields["DSDBM_MERCATOR_CENTRAL_MERIDIAN"].get_ValueLong(recordNumberI) &&
            sorZoneWidth.get_ValueLong(1) == destTable.Fields["DSDBM_MERCATOR_ZONE_WIDTH"].get_ValueLong(recordNumberI)) {
          sorTransverseMercator.set_ValueLong(1, destTable.Fields["DSDBM_MERCATOR_KEY"].get_ValueLong(recordNumberI));
          break;
        }
      }

      return true;
    }

    /// <summary>
    /// Copies the semi-major axis and inverse flattening of the chosen ellipsoid key from table
    /// 1102 into datum record 1. This is the reverse of TransEllipsoidToUI. A value of 0, or a key
    /// with no matching row, leaves the datum unchanged, and true is returned either way.
    /// </summary>
    public bool OnChangeEllipsoidDefinition(Itier tier, pcapps_gpsEllipsoidType_t value) {
      if (value != 0) {
        var headPart = tier.CurrentProvider.HeadPartition;
        var sourceEllipsiodTable = headPart.Items[1102];
        for (var recordNumberI = 1; recordNumberI <= sourceEllipsiodTable.RecordCount; recordNumberI++) {
          if (sourceEllipsiodTable.Fields["DSDBM_ELLIPSOID_KEY"].get_ValueLong(recordNumberI) == (int)value) {
            var destDatumTable = headPart.Items[102];
            destDatumTable.Fields["DSDBM_UTM_SEMI_MAJOR_AXIS_VALUE"].set_ValueString(1,
              sourceEllipsiodTable.Fields["DSDBM_ELLIPSOID_SEMI_MAJOR_AXIS_VALUE"].get_ValueString(recordNumberI));
            destDatumTable.Fields["DSDBM_UTM_INVERSE_FLATTENING_VALUE"].set_ValueString(1,
              sourceEllipsiodTable.Fields["DSDBM_ELLIPSOID_INVERSE_FLATTENING_VALUE"].get_ValueString(recordNumberI));
            break;
          }
        }
      }
      return true;
    }

    /// <summary>
    /// Copies the five projection values of the chosen Mercator key into datum record 1. There is
    /// no break after a match, so if several rows share the key, the last one's values remain.
    /// </summary>
    public bool OnChangeTransverseMercator(Itier tier, pcapps_gpsMercatorType_t value) {
      if (value != 0) {
        var headPart = tier.CurrentProvider.HeadPartition;
        var sourceMercatorTable = headPart.Items[1103];
        for (var recordNumberI = 1; recordNumberI <= sourceMercatorTable.RecordCount; recordNumberI++) {
          if (sourceMercatorTable.Fields["DSDBM_MERCATOR_KEY"].get_ValueLong(recordNumberI) == (int)value) {
            var destDatumTable = headPart.Items[102];
            destDatumTable.Fields["DSDBM_UTM_CENTRAL_SCALE_FACTOR"].set_ValueString(1,
              sourceMercatorTable.Fields["DSDBM_MERCATOR_CENTRAL_SCALE_FACTOR"].get_ValueString(recordNumberI));
            destDatumTable.Fields["DSDBM_UTM_FALSE_EASTING"].set_ValueLong(1,
              sourceMercatorTable.Fields["DSDBM_MERCATOR_FALSE_EASTING"].get_ValueLong(recordNumberI));
            destDatumTable.Fields["DSDBM_UTM_FALSE_NORTHING"].set_ValueLong(1,
              sourceMercatorTable.Fields["DSDBM_MERCATOR_FALSE_NORTHING"].get_ValueLong(recordNumberI));
            destDatumTable.Fields["DSDBM_UTM_CENTRAL_MERIDIAN"].set_ValueLong(1,
              sourceMercatorTable.Fields["DSDBM_MERCATOR_CENTRAL_MERIDIAN"].get_ValueLong(recordNumberI));
            destDatumTable.Fields["DSDBM_UTM_ZONE_WIDTH"].set_ValueLong(1,
              sourceMercatorTable.Fields["DSDBM_MERCATOR_ZONE_WIDTH"].get_ValueLong(recordNumberI));
          }
        }
      }
      return true;
    }

    /// <summary>
    /// When reporting is being enabled, data SDM options must be on: the user is asked to switch
    /// them on, and the change is validated before it is stored. SDM compatibility 0 is then
    /// rejected. When reporting is disabled, the send-on-PTT and emergency settings are cleared.
    /// </summary>
    public bool OnChangeGPSPositionReportingEnabled(Itier tier, dsdbm_enable_t value, int recordNumber) {
      var provider = tier.CurrentProvider;
      if (value == dsdbm_enable_t.DSDBM_ENABLED) {
        if (provider.Items[9].Fields["DataSDMOptionsEnabled"].get_ValueLong(recordNumber) == 0) {
          if (tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.EnablingReportingWillEnableSdms,
                                    Microsoft.VisualBasic.MsgBoxStyle.YesNo | Microsoft.VisualBasic.MsgBoxStyle.Information) !=
              Microsoft.VisualBasic.MsgBoxResult.Yes) {
            return false;
          }
          // Boxed into a local object because ValidatingByUIID takes the value by ref.
          object objValue = dsdbm_enable_t.DSDBM_ENABLED;
          if (!tier.Validator.ValidatingByUIID("DataSDMOptionsEnabled", ref objValue, recordNumber)) {
            return false;
          }
          provider.Items[9].Fields["DataSDMOptionsEnabled"].set_ValueLong(recordNumber, 1);
        }

        // This check runs after the SDM option may already have been switched on. Returning false
        // here leaves that SDM change in place.
        if (provider.Items[69].Fields["GPSSDMCompatibility"].get_ValueLong(recordNumber) == 0) {
          tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.GpsPositionReportingCanNotBeEnabledWhenGpsSdmFormatIsSetToCcdi2Text,
                                Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
          return false;
        }
      }

      // Written to record 1 even though the checks above read the record at recordNumber.
      provider.Items[69].Fields["GPSEnabled"].set_ValueLong(1, (int)value);

      if (value != dsdbm_enable_t.DSDBM_ENABLED) {
        // With a trigger table, each trigger record gets PTT behaviour Ignore and emergency send
        // disabled. Without one, only the single GPSSendOnEmergencyCallout field is cleared.
        if (provider.Items.Exists(45)) {
          var gpsAvlTrigger = provider.Items[45];
          foreach (int recordIndex in gpsAvlTrigger.RecordNumbers) {
            gpsAvlTrigger.Fields["DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR"].set_ValueLong(recordIndex, (int)dsdbm_gpsLocationServicesMode_t
                .dsdbm_gpsLSMode_Ignore);
            gpsAvlTrigger.Fields["DSDBM_GPS_SEND_REQUIRED_ON_EMERGENCY_CALLOUT"].set_ValueLong(recordIndex, (int)dsdbm_enable_t.DSDBM_DISABLED);
          }
        } else {
          provider.get_Field("GPSSendOnEmergencyCallout").set_ValueLong(1, 0);
        }
      }

      return true;
    }

    /// <summary>
    /// Fails when caller ID encoding is on but DataIdentity is empty or only spaces after trimming.
    /// </summary>
    public bool ValidateConvDataForm(Itier tier) {
      var provider = tier.CurrentProvider;
      var dataSdmOption = provider.Items[9];
      if (string.IsNullOrEmpty(Microsoft.VisualBasic.Strings.Trim(dataSdmOption.Fields["DataIdentity"].get_ValueString(1))) &&
          dataSdmOption.Fields["SDMEncodeCallerIDEnabled"].get_ValueLong(1) == 1) {
        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.AUnitDataIdentityMustBeDefinedForSdmCallerIdToBeEnabledSpecifyAUnitDataIdentityOrUncheckSdmCallerId, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
        return false;
      }

      return true;
    }

    /// <summary>
    /// Runs both key lookups against the destination provider's head partition; both always return
    /// true, so their results are not checked.
    /// </summary>
    public void Db32ToDb33(Itier tier, Iprovider destProvider) {
      TransEllipsoidToUI(tier, destProvider.HeadPartition);
      TransMercatorToUI(tier, destProvider.HeadPartition);
    }

    public void OnPostReadProcessing(Itier tier) {
      var gpsAvlDespatcherAddress = tier.CurrentProvider.get_Field("GPSAVLDespatcherAddress");
      // Spaces become zeros and the value is padded to eight characters, so "12 4" becomes
      // "00001204". Values longer than eight characters are left at their length.
      gpsAvlDespatcherAddress.set_ValueString(1, gpsAvlDespatcherAddress.get_ValueString(1).Replace(' ', '0').PadLeft(8, '0'));

      // TM8200 skips all three steps below. TM9300 skips only forcing the data SDM option on.
      if (tier.TierName != "TM8200") {
        if (tier.TierName != "TM9300") {
          tier.CurrentProvider.Items[9].Fields["DataSDMOptionsEnabled"].set_ValueLong(1, 1);
        }
        // The hex field is refreshed before the checkbox is updated, because the checkbox is
        // derived from it.
        TransformLocationServicesDestToUi(tier.CurrentProvider);
        UpdateBroadcastCheckboxState(tier.CurrentProvider);
      }
    }

    public virtual void TransformLocationServicesDestToUi(Iprovider provider) {
      var gpsTable = provider.Items[69];
      var gpsLocationServicesDestAddress = gpsTable.Fields["DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS"].get_ValueLong(1);
      // "X6" gives at least six uppercase hex digits, so 255 becomes "0000FF"; values above
      // 0xFFFFFF produce more digits.
      var gpsLocationServicesDestAddressHex = gpsLocationServicesDestAddress.ToString("X6");
      gpsTable.Fields["DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX"].set_ValueString(1, gpsLocationServicesDestAddressHex);
    }

    public virtual void TransformLocationServicesDestFromUi(Iprovider provider) {
      var gpsTable = provider.Items[69];
      var gpsLocationServicesDestAddressHex = gpsTable.Fields["DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX"].get_ValueString(1);
      // Converts the hex text in the UI field back into the stored integer address.
      var gpsLocationServicesDestAddress = XpaCore.CommonGlobals.ConvertHexToNumericInteger(gpsLocationServicesDestAddressHex);
      gpsTable.Fields["DSDBM_GPS_LOCATION_SERVICES_DEST_ADDRESS"].set_ValueLong(1, gpsLocationServicesDestAddress);
    }

    public virtual void LocationServicesBroadcastValidated(Iprovider provider) {
      if (IsLocationServicesBroadcastEnabled(provider)) {
        // Ticking broadcast forces the address to FFFFFF and stores it. Unticking leaves the
        // address unchanged.
        provider.Items[69].Fields["DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX"].set_ValueString(1, "FFFFFF");
        TransformLocationServicesDestFromUi(provider);
      }
    }

    public virtual bool IsLocationServicesBroadcastEnabled(Iprovider provider) {
      return provider.Items[69].Fields["DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED"].get_ValueLong(1) == 1;
    }

    /// <summary>
    /// Runs after the numeric address is edited, keeping the hex field and then the checkbox in
    /// step with it.
    /// </summary>
    public virtual void LocationServicesDestAddressValidated(Iprovider provider) {
      // This has to happen first
      TransformLocationServicesDestToUi(provider);
      UpdateBroadcastCheckboxState(provider);
    }

    public virtual void LocationServicesDestAddressHexValidated(Iprovider provider) {
      UpdateBroadcastCheckboxState(provider);

      var gpsTable = provider.Items[69];
      var gpsLocationServicesDestAddressHex = gpsTable.Fields["DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX"].get_ValueString(1);
      // Pads the hex text to six digits, so "FF" is stored back as "0000FF", before it is
      // converted to the numeric address.
      gpsTable.Fields["DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX"].set_ValueString(1, gpsLocationServicesDestAddressHex.PadLeft(6, '0'));
      TransformLocationServicesDestFromUi(provider);
    }

    private void UpdateBroadcastCheckboxState(Iprovider provider) {
      var gpsTable = provider.Items[69];
      var gpsLocationServicesDestAddressHex = gpsTable.Fields["DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_DEST_ADDRESS_HEX"].get_ValueString(1);
      // Only the exact text "FFFFFF" ticks the checkbox. The comparison is case-sensitive, so
      // "ffffff" leaves it unticked.
      if (gpsLocationServicesDestAddressHex == "FFFFFF") {
        gpsTable.Fields["DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED"].set_ValueLong(1, 1);
        return;
      }

      gpsTable.Fields["DSDBM_VIRTUAL_GPS_LOCATION_SERVICES_BROADCAST_ENABLED"].set_ValueLong(1, 0);
    }

    public bool AreAllSendOnPttBehaviorSetToIgnore(Itier tier) {
      var triggers = tier.CurrentProvider.Items[45];
      // Every trigger record must have PTT behaviour 0; an empty trigger table gives true.
      return triggers.RecordNumbers.All(r => triggers.Fields["DSDBM_GPS_LOCATION_SERVICES_SEND_ON_PTT_BEHAVIOR"].get_ValueLong(r) == 0);
    }

    public bool FinalValidateSendOnPttMode(Itier tier) {
      var allSendOnPttBehaviourAreIgnore = AreAllSendOnPttBehaviorSetToIgnore(tier);
      // The send-on-PTT menu action and the triggers must agree. If the action is enabled, at
      // least one trigger must not be Ignore; if it is disabled, all triggers must be Ignore.
      if (TierSupport.gobjLocalTier.Menu.IsMenuActionEnabled(tier.CurrentProvider, dsdbm_items_head.dsdbm_gpsAvlTrigger, 1,
        uichwm_menuActionId_t.TO_PRIMARY_SEND_ON_PTT, uichwm_menuActionId_t.TO_SECONDARY_SEND_ON_PTT)) {
        if (allSendOnPttBehaviourAreIgnore) {
          tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheSendOnPttMenuItemMustBeDisabledIfSendOnPttModeSetToIgnoreMenuOption, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
          return false;
        }
      } else {
        if (!allSendOnPttBehaviourAreIgnore) {
          tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheSendOnPttMenuItemMustBeEnabledIfTheSendOnPttModeSetToStartupActivatedOrStartupDeact, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
          return false;
        }
      }
      return true;
    }

    /// <summary>
    /// Supplementary fields need the GPS serial port or simulation to be on and a network type
    /// other than Capacity_Max.
    /// </summary>
    public bool ShouldEnabledGPSSupplementaryDataFields(Itier tier, int recordNumber) {
      if (!GpsSerialPortOrGpsSimulationEnabled(tier.CurrentProvider)) {
        return false;
      }

      if (TierSupport.gobjLocalTier.MPT.GetNetworkType(tier.CurrentProvider, recordNumber) == dsdbm_dmrNetworkType_t.Capacity_Max) {
        return false;
      }

      return true;
    }

    public bool ShouldEnableMPTDataFields(Itier tier, int recordNumber) {
      if (!GpsSerialPortOrGpsSimulationEnabled(tier.CurrentProvider)) {
        return false;
      }

      var networkType = TierSupport.gobjLocalTier.MPT.GetNetworkType(tier.CurrentProvider, recordNumber);
      // MPT fields are enabled only for ConventionalSingleSite and Capacity_Max networks, and only
      // when the GPS serial port or simulation is on.
      if (networkType == dsdbm_dmrNetworkType_t.ConventionalSingleSite || networkType == dsdbm_dmrNetworkType_t.Capacity_Max) {
        return true;
      }

      return false;
    }

    /// <summary>
    /// When location services are disabled, emergency-callout sending is turned off with them.
    /// </summary>
    public void BackwardsCompatibilityValidateEmergencyCallout(Iprovider provider) {
      var gpsTable = provider.Items[69];
      if (gpsTable.Fields["DSDBM_GPS_LOCATION_SERVICES_ENABLED"].get_ValueLong(1) == (int)dsdbm_gpsLocationServicesEnabled_t.dsdbm_gpsLSEnabled_Disabled) {
        gpsTable.Fields["GPSSendOnEmergencyCallout"].set_ValueLong(1, (int)dsdbm_enable_t.DSDBM_DISABLED);
      }
    }
    
    /// <summary>
    /// Flips the flag: Enabled becomes Disabled, and any other value, not only Disabled, becomes
    /// Enabled.
    /// </summary>
    public void SwitchMeaningOfLocationServices(Iprovider objProvider) {
      var locationServicesEnabled = objProvider.Items[69].Fields["DSDBM_GPS_LOCATION_SERVICES_ENABLED"];
      if (locationServicesEnabled.get_ValueLong(1) == (int)dsdbm_gpsLocationServicesEnabled_t.dsdbm_gpsLSEnabled_Enabled) {
        locationServicesEnabled.set_ValueLong(1, (int)dsdbm_gpsLocationServicesEnabled_t.dsdbm_gpsLSEnabled_Disabled);
      } else {
        locationServicesEnabled.set_ValueLong(1, (int)dsdbm_gpsLocationServicesEnabled_t.dsdbm_gpsLSEnabled_Enabled);
      }
    }

    public bool ValidateGpsSerialPort399To398(Itier tier) {
      var gpsTable = tier.CurrentProvider.Items[69];
      // Both fields are always read, because & does not short-circuit. The check fails only when
      // GPS is enabled while the serial port is disabled.
      if (gpsTable.Fields["GPSEnabled"].get_ValueLong(1) == (int)dsdbm_enable_t.DSDBM_ENABLED
        & gpsTable.Fields["DSDBM_GPS_SERIAL_PORT_ENABLED"].get_ValueLong(1) == (int)dsdbm_enable_t.DSDBM_DISABLED) {
        tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisDatabaseVersionRequiresTheGpsModemToBeEnabledIfLocationReportingIsEnabled, Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
        return false;
      }
      return true;
    }

    /// <summary>
    /// For each record in table 125 that has a non-zero trigger profile ID, the profile's reporting
    /// interval in table 45 must be at least the retry period times the retry attempts. The first
    /// failure stops the check. Records with profile ID 0 are skipped.
    /// </summary>
    public bool ValidateReportingIntervalValue(Itier tier) {
      var provider = tier.CurrentProvider;
      var non = provider.Items[125];
      var gpsTable = provider.Items[45];

      var recordNumbers = non.RecordNumbers;
      foreach (int recordNumber in recordNumbers) {
        var profileRecordId = non.Fields["DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID"].get_ValueLong(recordNumber);
        if (profileRecordId != 0) {
          var gpsProfilePosition = GetProfileRecordById(provider, profileRecordId);

          var gpsReportingInterval = gpsTable.Fields["DSDBM_GPS_AUTO_PERIODIC_REPORT_INTERVAL"].get_ValueLong(gpsProfilePosition);
          var errorRetryInterval = non.Fields["DSDBM_MPT_GPS_ERROR_RETRY_PERIOD"].get_ValueLong(recordNumber);
          var retryAttempts = non.Fields["DSDBM_MPT_GPS_RETRY_ATTEMPTS"].get_ValueLong(recordNumber);
          // A period of 30 with 4 attempts gives 120, so an interval of 100 fails and an interval
          // of 120 passes.
          if (gpsReportingInterval < errorRetryInterval * retryAttempts) {
            tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.DataParamsReportingIntervalFailValidation,
              Microsoft.VisualBasic.MsgBoxStyle.Exclamation);
            return false;
          }
        }
      }
      return true;
    }

    public virtual bool EnableGpsSerialPortOptions(Itier tier) {
      var gpsRow = tier.CurrentProvider.Torso().DSDBM_GPS[1];
      // True only when the serial port is enabled and is not a TCP/IP port, and either the tier is
      // mobile or the port is not AUX.
      return gpsRow.DSDBM_GPS_SERIAL_PORT_ENABLED == dsdbm_enable_t.DSDBM_ENABLED
        && !TierSupport.gobjLocalTier.SerialPortSettings.IsTcpIpPort(gpsRow.DSDBM_GPS_SERIAL_PORT)
        && (XpaCore.CommonGlobals.IsMobileTier(tier.CurrentTierInfo.TierName) || gpsRow.DSDBM_GPS_SERIAL_PORT != dsdbm_portId_t.DSDBM_PORT_ID_AUX);
    }

    public void GpsIdentitiesValidated(Iprovider provider, string uiid, int recordNumber) {
      // GPS identities are conceptually 8 hex digit strings, so we pad the IDs with leading zeroes if needed
      var id = provider.get_Field(uiid).get_ValueString(recordNumber);
      // Gives "1A" as "0000001A"; IDs of eight or more characters are left unchanged.
      provider.get_Field(uiid).set_ValueString(recordNumber, id.PadLeft(8, '0'));
    }
  }
}
