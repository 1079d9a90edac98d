/*
 * Defines the transmission tagging profile type on top of ProfileBase. It supplies the item and
 * field identifiers for this profile and registers the APCO network record as the record that
 * points at a profile. Read and write processing run the base steps first and then those of the
 * location-report and startup-message destination helpers. The remaining methods decide which tag
 * fields are enabled and reset groups of sub-tags. Sub-tags are reset when their parent tag is
 * turned off, or when every data acquisition tag has to be cleared on a destination.
 */
using System.Linq;
using Microsoft.VisualBasic;
using Garteno.DataSchema;
using Garteno.DataSchema.Torso;
using TerminalSupportSoftwareResources.Properties;
using XpaCore.CommonTier.ForeignKeyRelationships;
using Types;

namespace XpaCore.CommonTier
{
  /// <summary>
  /// Operations on the transmission tagging profile
  /// </summary>
  public class TransmissionTagging : ProfileBase
  {
    /// <summary>
    /// The grid ID for the profile tab
    /// </summary>
    public const string ProfileGridId = "TransmissionTagging";

    /// <summary>
    /// These are the per-message data acquisition tags. IsTagEnabled turns them off for any
    /// provider that is not mobile, and ResetDataAcquisitionFields resets them on every profile
    /// record.
    /// </summary>
    private static string[] _mobileTagFields =
    {
      "DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG",
      "DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG",
      "DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG",
      "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG",
      "DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG",
      "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG",
    };
		
    /// <summary>
    /// Gets the display info for location reports destination
    /// </summary>
    public virtual LocationReportDestination LocationReportDestination { get; private set; }

    /// <summary>
    /// Gets the display info for startup message
    /// </summary>
    public virtual StartupMessageDestination StartupMessageDestination { get; private set; }

    /// <summary>
    /// These overrides give the base profile logic the navigator, item, id, label and label-pointer
    /// identifiers for this profile type.
    /// </summary>
    protected override string NavigatorUiid
    {
      get { return "DSDBM_CURRENT_TX_TAG_PROFILE_RECORD"; }
    }

    protected override dsdbm_items_main ProfileItem
    {
      get { return dsdbm_items_main.DSDBM_TX_TAG_PROFILE_RECORD; }
    }

    protected override string ProfileIdUiid
    {
      get { return "DSDBM_TX_TAG_PROFILE_ID"; }
    }

    protected override string ProfileLabelUiid
    {
      get { return "DSDBM_TX_TAG_PROFILE_LABEL_VIRTUAL"; }
    }

    protected override string ProfileLabelPointerUiid
    {
      get { return "DSDBM_TX_TAG_PROFILE_LABEL_POINTER"; }
    }

    protected override dsdbm_alphaLabelType_t ProfileLabelType
    {
      get { return dsdbm_alphaLabelType_t.DSDBM_ALT_TX_TAG_PROFILES; }
    }

    protected override string CannotDeleteProfileMessage
    {
      get { return Resources.CannotDeleteTransmissionTaggingProfileAsInUse; }
    }

    /// <summary>
    /// Constructs a new instance of the <see cref="TransmissionTagging"/> class
    /// </summary>
    /// <param name="labelUtil">The label util</param>
    /// <param name="locationReportDestination"></param>
    /// <param name="startupMessageDestination"></param>
    public TransmissionTagging(LabelUtil labelUtil, LocationReportDestination locationReportDestination, StartupMessageDestination startupMessageDestination) : base(labelUtil)
    {
      LocationReportDestination = locationReportDestination;
      StartupMessageDestination = startupMessageDestination;
      // Each APCO network record refers to a profile by id and by record pointer. Registering the
      // pair here is how in-use checks and references find this profile.
      ForeignKeys.Add(new ProfileForeignKey(dsdbm_items_main.DSDBM_NETWORK_APCO_RECORD, "DSDBM_NETWORK_TX_TAG_PROFILE_ID", "DSDBM_NETWORK_TX_TAG_PROFILE_RECORD"));
    }

    public virtual bool IsAnyProfileAssigned(Iprovider provider, int recordNumber)
    {
      // Assignment is checked through the network's transmission tag profile id field for the
      // given record.
      return IsAnyProfileAssigned(provider, "DSDBM_NETWORK_TX_TAG_PROFILE_ID", recordNumber);
    }

    /// <inheritdoc/>
    public override void PostReadProcessing(Iprovider provider, ITransMessage messenger)
    {
      // The base processing runs first, followed by the location report destination and then the
      // startup message destination.
      base.PostReadProcessing(provider, messenger);
      LocationReportDestination.PostReadProcessing(provider);
      StartupMessageDestination.PostReadProcessing(provider);
    }

    /// <inheritdoc/>
    public override void PreWriteProcessing(Iprovider provider)
    {
      // Write processing uses the same order as read processing.
      base.PreWriteProcessing(provider);
      LocationReportDestination.PreWriteProcessing(provider);
      StartupMessageDestination.PreWriteProcessing(provider);
    }

    public virtual void OnProfileValidated(Iprovider provider, ITransMessage messenger, int recordNumber)
    {
      // Enforce the new logic that the data acquisition profile can't be None if DAQ tx includes data acquisition. Only from TSS v1.5 onwards.
      var torso = provider.Torso().DSDBM_APCO_NETWORK;
      // When the torso has no data acquisition profile column, this method does nothing.
      if (torso.DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID != null)
      {
        // An id of 0 means no tagging profile is assigned. In that case the data acquisition
        // profile is reset to its default and the user is told.
        if (torso[recordNumber].DSDBM_NETWORK_TX_TAG_PROFILE_ID == 0)
        {
          torso.DSDBM_NETWORK_DATA_ACQUISITION_PROFILE_ID.ResetToDefault(recordNumber);
          messenger.MsgBox(Resources.DataAcquisitionProfileAlsoSetToNone, MsgBoxStyle.Information);
        }
      }
    }

    public virtual bool IsTagEnabled(Iprovider provider, string uiid, string parentTagUiid, int recordNumber)
    {
      var isMobile = CommonGlobals.IsMobile(provider);
      // For example, on a non-mobile provider "DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG" is always
      // disabled. Every other tag, and every tag on a mobile provider, is enabled only when its
      // parent tag field equals exactly 1.
      return (isMobile || !_mobileTagFields.Contains(uiid)) && provider.Items[(int) ProfileItem].Fields[parentTagUiid].get_ValueLong(recordNumber) == 1;
    }

    public virtual void OnVoiceTagDisabled(Iprovider provider, int recordNumber)
    {
      // Each of these handlers resets the AVL, data acquisition, diagnostics and operating mode
      // sub-tags of one message type.
      ResetSubTags(provider, recordNumber, "DSDBM_TX_TAG_VOICE_AVL_TAG", "DSDBM_TX_TAG_VOICE_DATA_ACQUISITION_TAG", "DSDBM_TX_TAG_VOICE_DIAGNOSTICS_TAG", "DSDBM_TX_TAG_VOICE_OPERATING_MODE_TAG");
    }

    public virtual void OnAvlMessageTagDisabled(Iprovider provider, int recordNumber)
    {
      ResetSubTags(provider, recordNumber, "DSDBM_TX_TAG_AVL_MESSAGE_AVL_TAG", "DSDBM_TX_TAG_AVL_MESSAGE_DATA_ACQUISITION_TAG", "DSDBM_TX_TAG_AVL_MESSAGE_DIAGNOSTICS_TAG", "DSDBM_TX_TAG_AVL_MESSAGE_OPERATING_MODE_TAG");
    }

    public virtual void OnStartupMessageTagDisabled(Iprovider provider, int recordNumber)
    {
      ResetSubTags(provider, recordNumber, "DSDBM_TX_TAG_STARTUP_MESSAGE_AVL_TAG", "DSDBM_TX_TAG_STARTUP_MESSAGE_DATA_ACQUISITION_TAG", "DSDBM_TX_TAG_STARTUP_MESSAGE_DIAGNOSTICS_TAG", "DSDBM_TX_TAG_STARTUP_MESSAGE_OPERATING_MODE_TAG");
    }

    public virtual void OnDataAcquisitionMessageTagDisabled(Iprovider provider, int recordNumber)
    {
      ResetSubTags(provider, recordNumber, "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_AVL_TAG", "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DATA_ACQUISITION_TAG", "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_DIAGNOSTICS_TAG", "DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATING_MODE_TAG");
    }

    public virtual void OnExternalMessageTagDisabled(Iprovider provider, int recordNumber)
    {
      ResetSubTags(provider, recordNumber, "DSDBM_TX_TAG_EXTERNAL_MESSAGE_AVL_TAG", "DSDBM_TX_TAG_EXTERNAL_MESSAGE_DATA_ACQUISITION_TAG", "DSDBM_TX_TAG_EXTERNAL_MESSAGE_DIAGNOSTICS_TAG", "DSDBM_TX_TAG_EXTERNAL_MESSAGE_OPERATING_MODE_TAG");
    }

    public virtual void OnFixedTextMessageTagDisabled(Iprovider provider, int recordNumber)
    {
      ResetSubTags(provider, recordNumber, "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_AVL_TAG", "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DATA_ACQUISITION_TAG", "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_DIAGNOSTICS_TAG", "DSDBM_TX_TAG_FIXED_TEXT_MESSAGE_OPERATING_MODE_TAG");
    }

    private void ResetSubTags(Iprovider provider, int recordNumber, params string[] uiids)
    {
      var transmitTaggingProfileItem = provider.Items[(int) ProfileItem];
      foreach (var uiid in uiids)
      {
        // Only the given record is reset. Other profile records keep their values.
        transmitTaggingProfileItem[uiid].ResetToDefault(recordNumber);
      }
    }

    // Reset all the data acquisition/operational tag fields, which are related to mobile only fields.
    public virtual void ResetDataAcquisitionFields(Iprovider destProvider)
    {
      var transmitTaggingProfileItem = destProvider.Items[(int)dsdbm_items_main.DSDBM_TX_TAG_PROFILE_RECORD];
      // Every profile record in the destination provider is cleared.
      foreach (var recordNum in transmitTaggingProfileItem.RecordNumbers)
      {
        // The operational data tag is reset first. Then the data acquisition message sub-tags are
        // reset through their handler, and then the mobile-only tag fields.
        transmitTaggingProfileItem["DSDBM_TX_TAG_DATA_ACQUISITION_MESSAGE_OPERATIONAL_DATA_TAG"].ResetToDefault(recordNum);
        OnDataAcquisitionMessageTagDisabled(destProvider, recordNum);
        foreach (var uiid in _mobileTagFields)
        {
          transmitTaggingProfileItem[uiid].ResetToDefault(recordNum);
        }
      }
    }
  }
}
