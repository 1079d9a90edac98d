/*
 * Checks a single edited field value for a Tx9100 tier before it is saved, and in many cases also
 * normalizes it or updates related fields, then returns whether the save may go ahead. The field
 * identifier is upper-cased and sent through one switch. Each recognized identifier is handled in
 * one of three ways: the value is passed to a feature module reached through
 * TierSupport.gobjLocalTier, a rule is applied inline, or the value goes to the delegate tier's
 * own validator. Unrecognized identifiers also go to that delegate. Several cases rewrite the
 * value through the ref parameter (zero-padding hex text, substituting defaults), and some write
 * related fields straight into the current provider's partition, so side effects can happen
 * alongside the accept or reject answer. Several inline rejections show an exclamation message box
 * through the tier's messenger.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using ComVectorLib1;
using Microsoft.VisualBasic;
using Garteno.CalibrationParametersReader;
using Garteno.DataSchema;
using Garteno.Utilities;
using TerminalSupportSoftwareResources.Properties;
using Types;
using XpaCore;
using XpaCore.CommonTier;

//------------------------------------------------------------------------------

namespace Tiers.Tx9100
{
    //==========================================================================

    /// <summary>
    /// Summary description for Tx9100FieldValidation.
    /// </summary>
    internal static class Tx9100FieldValidation
    {
        /// <summary>
        /// Validation of all Partition's fields for all Tier Tx9100 instances.
        /// </summary>
        public static bool ValidatingByUIID(string uiid, ref object value, int recordNr, Itier tier, Itier delegateTier)
        {
            // Cases that end with break report their answer through this variable; cases that
            // return leave it out entirely. A new case should use one style, and if it uses break,
            // it must assign this variable on every rejecting path, because a bare break accepts.
            bool allowSave = false;
            // Holds text for inline message boxes. The unit-id case also uses it as an error flag,
            // with an empty string meaning no error was found.
            string alertMessage = null;

            allowSave = true; //default, we save the field value, unless one of
            //the following conditions is met

            Iprovider provider = tier.CurrentProvider;

            // The identifier is upper-cased with the invariant culture and every label is
            // upper-case, so CurrentZoneNr and currentzonenr reach the same case. C# matches
            // labels by value, not by position, so the labels written after default still take
            // precedence over it.
            switch (uiid.ToUpperInvariant())
            {
                #region case "CHANNELID_T9K":
                case "CHANNELID_T9K":
                    // The delegate tier's validator alone decides whether a new channel id is
                    // accepted; nothing later in this section assigns allowSave.
                    allowSave = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr); //#65470
                    int zoneIDPreChange = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_CHANNEL].Fields["ZoneID"].get_ValueLong(((IPartitionReader)provider).get_Field("CurrentZoneNr").get_ValueLong(1));
                    int intAssociatedCount = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_CIB].CountMatchesLong("DSDBM_CIB_ZONE_ID", zoneIDPreChange);
                    int totalGroupCount = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_BANK].RecordCount;
                    break;
                #endregion //case "CHANNELID_T9K":

                #region case "DSDBM_CHANNEL_CHANNEL_NUMBER":
                case "DSDBM_CHANNEL_CHANNEL_NUMBER": //re1758
                    // The Channels module validates a channel renumbering for record recordNr, and
                    // its answer reaches the caller through allowSave at the end of the method.
                    allowSave = TierSupport.gobjLocalTier.Channels.OnChangeChannelNumber(tier, Convert.ToInt32(value), recordNr);
                    int zoneID = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_CHANNEL].Fields["ZoneID"].get_ValueLong(((IPartitionReader)provider).get_Field("CurrentZoneNr").get_ValueLong(1));
                    int groupChannelNumbersLinkedCount = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_CIB].CountMatchesLong("DSDBM_CIB_ZONE_ID", zoneID);
                    totalGroupCount = ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_BANK].RecordCount;
                    break;
                #endregion //case "DSDBM_CHANNEL_CHANNEL_NUMBER":

                #region case "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP":
                case "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP":
                    // The local startup check runs first. The delegate is asked only if that check
                    // passes, so both must accept for the value to be saved, and a local rejection
                    // never reaches the delegate.
                    allowSave = TierSupport.gobjLocalTier.Startup.ValidateStartup(tier, (pscvcs_startupOnChannelOrGroup_t)value);
                    if (!allowSave) break;
                    allowSave = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr); //#65470
                    break;
                #endregion //case "DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"

                #region case "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION":
                case "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION":
                    // This case returns directly, so the delegate tier never sees this field. The
                    // same holds for every case below that returns a module result without calling
                    // delegateTier.
                    return TierSupport.gobjLocalTier.ChannelProfile.ValidateUseTalkGroupEncryptionSettings(
                        tier.CurrentProvider, Convert.ToInt32(value), recordNr);
                #endregion //case "DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION":

                #region case "DSDBM_APCO_KMF_PROFILE_ID":
                case "DSDBM_APCO_KMF_PROFILE_ID":
                    // A KMF profile id edit targets record recordNr. Changing the current KMF
                    // profile number on the next case is a navigation change, so no record number
                    // is passed there.
                    return TierSupport.gobjLocalTier.KMFProfiles.OnChangeKMFProfileID(tier, Convert.ToInt32(value), recordNr);
                #endregion //case "DSDBM_APCO_KMF_PROFILE_ID":

                #region case "CURRENTKMFPROFILENR":
                case "CURRENTKMFPROFILENR":
                    return TierSupport.gobjLocalTier.KMFProfiles.OnChangeCurrentKMFProfile(tier, Convert.ToInt32(value));
                #endregion //case "CURRENTKMFPROFILENR"

                #region case "DSDBM_GROUP_CHANNEL_ZONE_ID":
                case "DSDBM_GROUP_CHANNEL_ZONE_ID":
                    // The new zone id and the member's record number are handed to the scan-group
                    // module, whose answer is returned unchanged.
                    return TierSupport.gobjLocalTier.ScanGroups.UpdateGroupMemberOnZoneChange(tier,
                        Convert.ToInt32(value), recordNr);
                #endregion //case "DSDBM_GROUP_CHANNEL_ZONE_ID":

                #region case "SCANDEFAULTTXCHANNEL_T9K":
                case "SCANDEFAULTTXCHANNEL_T9K":
                    // The delegate is consulted first. If it rejects, break returns false through
                    // allowSave; otherwise the scan-group module's check of the default transmit
                    // channel gives the final answer.
                    allowSave = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr); //#65470
                    if (!allowSave) break;
                    return TierSupport.gobjLocalTier.ScanGroups.ValidateScanDefault(tier,
                        Convert.ToInt32(value), recordNr);
                #endregion //case "SCANDEFAULTTXCHANNEL_T9K":

                #region case "DSDBM_GROUP_CHANNEL_NR":
                case "DSDBM_GROUP_CHANNEL_NR":
                    // The member's zone id is read from the stored record before any of the three
                    // scan-group calls, so each call gets the zone as it was when the edit
                    // started. The variable was declared in the CHANNELID_T9K section; switch
                    // sections share one scope, so it is assigned here rather than declared again.
                    zoneIDPreChange = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_GROUP_MEMBER].Fields["DSDBM_GROUP_CHANNEL_ZONE_ID"].get_ValueLong(recordNr);
                    // The vote-group and talkgroup checks run in order, and the first failure
                    // rejects the edit. The member references are updated only when both checks
                    // pass, and the result of that update becomes the answer.
                    if (!TierSupport.gobjLocalTier.ScanGroups.ValidateVoteGroupsInCurrentScanGroup(tier,
                        zoneIDPreChange, Convert.ToInt32(value), recordNr)) return false;
                    if (!TierSupport.gobjLocalTier.ScanGroups.ValidateTalkgroupScanMembers(tier,
                        zoneIDPreChange, Convert.ToInt32(value), recordNr)) return false;
                    return TierSupport.gobjLocalTier.ScanGroups.UpdateGroupMemberRefs(tier,
                        zoneIDPreChange, Convert.ToInt32(value), recordNr);
                #endregion //case "DSDBM_GROUP_CHANNEL_NR":

                #region case "ZONEID":
                case "ZONEID"://#66271
                    // The zone id field is never accepted through this path. The edit is rejected
                    // with no message and without consulting the delegate.
                    return false;
                #endregion //ZONEID"

                #region case "CURRENTNETWORKNR":
                case "CURRENTNETWORKNR": //re1758
                    // Network selection needs the delegate's approval first; if the delegate
                    // rejects, break returns false and none of the writes below take place.
                    allowSave = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                    if (!allowSave) break;

                    // The new selection is written at record 1 of CURRENTNETWORKNR before the
                    // inhibit-list transfer runs and before the DTMF and Type99 copies below are
                    // made.
                    int networkNr = Convert.ToInt32(value);
                    ((IPartitionReader)tier.CurrentProvider).get_Field("CURRENTNETWORKNR").set_ValueLong(1, networkNr);
                    TierSupport.gobjLocalTier.ChannelProfile.TransferRawInhibitListDataToVirtual(tier);
                    ((IPartitionReader)tier.CurrentProvider).get_Field("CURRENTDTMFNR").set_ValueLong(1, ((IPartitionReader)tier.CurrentProvider).get_Field("CurrentNetworkNr").get_ValueLong(1));
                    ((IPartitionReader)tier.CurrentProvider).get_Field("CurrentType99Nr").set_ValueLong(1, ((IPartitionReader)tier.CurrentProvider).get_Field("CurrentNetworkNr").get_ValueLong(1));

                    // networkNr indexes the NetworkId field to get the network's id. That id is
                    // passed to FindLong on the APCO profile-id field, and the result selects the
                    // profile whose modulation type decides the follow-up work.
                    int networkID = ((IPartitionReader)tier.CurrentProvider).get_Field("NetworkId").get_ValueLong(networkNr);
                    int profileID = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_NETWORK_APCO].Fields["DSDBM_NETWORK_APCO_PROFILE_ID"].FindLong(networkID);

                    // Only two modulation types trigger extra work. A trunked profile refreshes
                    // the trunked-network channel profile. An APCO conventional repeater profile
                    // rebuilds the virtual repeater channel list for networkID. Any other type
                    // does neither, and the edit is accepted.
                    cpapcv_networkModulationType_t modType = TierSupport.gobjLocalTier.ChannelProfile.GetModulationType(tier.CurrentProvider, profileID);
                    if (modType == cpapcv_networkModulationType_t.cpapcv_networkModulationType_trunked)
                    {
                        TierSupport.gobjLocalTier.TrunkedNetwork.OnChangeChannelProfile(tier, networkNr);
                    }

                    if (modType == cpapcv_networkModulationType_t.cpapcv_networkModulationType_apcoConvRepeater)
                    {
                        TierSupport.gobjLocalTier.RepeaterNetwork.GetVirtualRepeaterChannelListView(
                            tier, networkID);
                    }
                    break;
                #endregion //case "CURRENTNETWORKNR"

                #region case "CURRENTCHANNELNR":
                case "CURRENTCHANNELNR": //re1934
                    // If the delegate rejects, break returns false. If it accepts, OnChangeChannel
                    // runs with the new number and the edit is accepted; no result is taken from
                    // that call.
                    allowSave = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                    if (!allowSave) break;
                    TierSupport.gobjLocalTier.Channels.OnChangeChannel(tier, Convert.ToInt32(value));
                    return true;
                #endregion //case "CURRENTCHANNELNR":

                #region case "CURRENTZONENR":
                case "CURRENTZONENR": //re1765
                    // Unlike the channel case, a delegate rejection here returns false directly.
                    // On acceptance, the channel-change handler runs again with the channel number
                    // stored at record 1 of CURRENTCHANNELNR.
                    allowSave = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                    if (!allowSave) return false;
                    TierSupport.gobjLocalTier.Channels.OnChangeChannel(tier, ((IPartitionReader)tier.CurrentProvider).get_Field("CURRENTCHANNELNR").get_ValueLong(1));
                    return true;
                #endregion //case "CURRENTZONENR":

                #region case "CHANNELNETWORKID_T9K":
                case "CHANNELNETWORKID_T9K":
                    #region> re1760

                    // The channel-profile module can veto the profile change. Only when it accepts
                    // does the Channels module apply its own side, and the edit is then accepted
                    // whatever that second call does.
                    if (!TierSupport.gobjLocalTier.ChannelProfile.OnChangeChannelProfile(tier, uiid, Convert.ToInt32(value), recordNr))
                        return false;
                    TierSupport.gobjLocalTier.Channels.OnChangeChannelProfile(tier, uiid, Convert.ToInt32(value), recordNr);

                    return true;
                #endregion //re1760
                #endregion //case "CHANNELNETWORKID_T9K":

                #region case "DSDBM_NETWORK_TALKGROUP_SET_ID":
                case "DSDBM_NETWORK_TALKGROUP_SET_ID":
                    // The talkgroup-set change for a network record is decided entirely by the
                    // talkgroup module.
                    return TierSupport.gobjLocalTier.TalkGroups.OnChangeNetworkTalkgroupSet(tier, Convert.ToInt32(value), recordNr);
                #endregion //case "DSDBM_NETWORK_TALKGROUP_SET_ID":

                #region case "DSDBM_VIRTUAL_TALKGROUP_ID*":
                // The decimal and hex forms of the talkgroup id share one handler. It receives
                // uiid to tell them apart and value by ref, so it can rewrite the entered text.
                case "DSDBM_VIRTUAL_TALKGROUP_ID":
                case "DSDBM_VIRTUAL_TALKGROUP_ID_HEX":
                    return TierSupport.gobjLocalTier.TalkGroups.OnChangeTalkgroupID(tier,
                        uiid, ref value, recordNr, dsdbm_items_main.DSDBM_TALKGROUP);
                #endregion //case "DSDBM_VIRTUAL_TALKGROUP_ID":

                #region case "DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL":
                case "DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL":
                    // All phone-call-list edits go to the phone-call-list module. Labels are
                    // passed as strings, the call string by ref so it can be rewritten, the call
                    // id as an integer, and list navigation as the raw object.
                    return TierSupport.gobjLocalTier.PhoneCallLists.OnChangePhoneCallListLabel(
                        tier, uiid, Convert.ToString(value), recordNr);
                #endregion //case "DSDBM_APCO_PHONE_CALL_LIST_VFIELD_LABEL":

                #region case "DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING":
                case "DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING":
                    return TierSupport.gobjLocalTier.PhoneCallLists.OnChangePhoneCallString(tier, uiid, ref value, recordNr);
                #endregion //case "DSDBM_APCO_VIRTUAL_PHONE_CALL_STRING"

                #region case "DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID":
                case "DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID":
                    return true; //should not allow this change but we need to keep channel profiles backwards compatible
                #endregion //case "DSDBM_NETWORK_APCO_PHONE_CALLID_SET_ID":

                #region case "DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID":
                case "DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID":
                    return TierSupport.gobjLocalTier.PhoneCallLists.OnNavigatePhoneCallLists(tier, uiid, value, recordNr);
                #endregion //case "DSDBM_APCO_CURRENT_PHONE_CALLLIST_SET_ID"

                #region case "DSDBM_APCO_VIRTUAL_PHONE_CALL_ID":
                case "DSDBM_APCO_VIRTUAL_PHONE_CALL_ID":
                    return TierSupport.gobjLocalTier.PhoneCallLists.OnChangePhoneCallID(tier, uiid, Convert.ToInt32(value), recordNr);
                #endregion //case "DSDBM_APCO_VIRTUAL_PHONE_CALL_ID":

                #region case "DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL":
                case "DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL":
                    return TierSupport.gobjLocalTier.PhoneCallLists.OnChangePhoneCallIDLabel(
                        tier, uiid, Convert.ToString(value), recordNr);
                #endregion //case "DSDBM_APCO_VIRTUAL_PHONE_CALLID_LABEL"

                #region case "DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL":
                case "DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL":
                    // Message-list label, navigation, id and id-label edits go to the message-list
                    // module. Navigation passes only the new record number, with no recordNr.
                    return TierSupport.gobjLocalTier.MessageLists.OnChangeMessageListLabel(tier,
                        Convert.ToString(value), recordNr);
                #endregion //case "DSDBM_APCO_MESSAGE_LIST_VFIELD_LABEL":

                #region case "DSDBM_NETWORK_APCO_MESSAGEID_SET_ID":
                case "DSDBM_NETWORK_APCO_MESSAGEID_SET_ID":
                    return true; //should not allow this change but we need to keep channel profiles backwards compatible
                #endregion //case "DSDBM_NETWORK_APCO_MESSAGEID_SET_ID":

                #region case "DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD":
                case "DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD":
                    return TierSupport.gobjLocalTier.MessageLists.OnNavigateMessageLists(tier, Convert.ToInt32(value));
                #endregion //case "DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD":

                #region case "DSDBM_APCO_VIRTUAL_MESSAGE_ID":
                case "DSDBM_APCO_VIRTUAL_MESSAGE_ID":
                    return TierSupport.gobjLocalTier.MessageLists.OnChangeMessageID(tier, Convert.ToInt32(value), recordNr);
                #endregion //case "DSDBM_APCO_VIRTUAL_MESSAGE_ID":

                #region case "DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL":
                case "DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL":
                    return TierSupport.gobjLocalTier.MessageLists.OnChangeMessageIDLabel(tier, Convert.ToString(value), recordNr);
                #endregion //case "DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL":

                #region case "DSDBM_APCO_SITE_LIST_VFIELD_LABEL":
                case "DSDBM_APCO_SITE_LIST_VFIELD_LABEL":
                    // Site-list edits go to the site-list module. The decimal and hex site ids
                    // share OnChangeSiteID, which gets uiid and a ref value; the RFSS id is also
                    // passed by ref.
                    return TierSupport.gobjLocalTier.SiteLists.OnChangeSiteListLabel(tier, Convert.ToString(value), recordNr);
                #endregion //case "DSDBM_APCO_SITE_LIST_VFIELD_LABEL":

                #region case "DSDBM_APCO_TRUNKED_SITE_LIST_ID":
                case "DSDBM_APCO_TRUNKED_SITE_LIST_ID":
                    return TierSupport.gobjLocalTier.SiteLists.OnChangeChannelProfileSiteList(tier, Convert.ToInt32(value), recordNr);
                #endregion //case "DSDBM_APCO_TRUNKED_SITE_LIST_ID"

                #region case "DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI":
                case "DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI":
                    // Channel spacing goes to the trunked-network step-size validator along with
                    // the two fixed numeric arguments 25 and 0.125 given here. Changing either
                    // argument changes which spacing values are accepted.
                    return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateFieldForStepSize(
                        tier, Convert.ToDouble(value), uiid, 25d,
                        0.125);
                #endregion //case "DSDBM_APCO_TRUNKED_CHANNEL_SPACING_UI"

                #region case "DSDBM_APCO_CURRENT_SITELIST_SET_RECORD":
                case "DSDBM_APCO_CURRENT_SITELIST_SET_RECORD":
                    return TierSupport.gobjLocalTier.SiteLists.OnNavigateSiteLists(tier, Convert.ToInt32(value));
                #endregion //case "DSDBM_APCO_CURRENT_SITELIST_SET_RECORD":

                #region case "DSDBM_APCO_VIRTUAL_SITE_ID_HEX":
                case "DSDBM_APCO_VIRTUAL_SITE_ID_HEX":
                case "DSDBM_APCO_VIRTUAL_SITE_ID":
                    return TierSupport.gobjLocalTier.SiteLists.OnChangeSiteID(tier, uiid, ref value, recordNr);
                #endregion //case "DSDBM_APCO_VIRTUAL_SITE_ID_HEX":

                #region case "DSDBM_APCO_VIRTUAL_SITEID_LABEL":
                case "DSDBM_APCO_VIRTUAL_SITEID_LABEL":
                    return TierSupport.gobjLocalTier.SiteLists.OnChangeSiteIDLabel(tier, Convert.ToString(value), recordNr);
                #endregion //case "DSDBM_APCO_VIRTUAL_SITEID_LABEL":

                #region case "DSDBM_APCO_VIRTUAL_RFSS_ID_HEX":
                case "DSDBM_APCO_VIRTUAL_RFSS_ID_HEX":
                    return TierSupport.gobjLocalTier.SiteLists.OnChangeRFSSID(tier, ref value, recordNr);
                #endregion //case "DSDBM_APCO_VIRTUAL_RFSS_ID_HEX":

                #region case "DSDBM_APCO_VIRTUAL_SITE_PREFERENCES":
                case "DSDBM_APCO_VIRTUAL_SITE_PREFERENCES":
                    return TierSupport.gobjLocalTier.SiteLists.OnChangeSitePreference(tier, value, recordNr);
                #endregion //case "DSDBM_APCO_VIRTUAL_SITE_PREFERENCES":

                #region case "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET":
                case "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET":
                    // A zero offset is rejected with a message. Any other value breaks with
                    // allowSave still true, so nonzero offsets are accepted without the delegate.
                    // If value holds a double, Convert.ToInt32 rounds it, so 0.4 becomes 0 and is
                    // rejected.
                    if (Convert.ToInt32(value) == 0)
                    {
                        alertMessage = Resources.OffsetCannotHaveValueOf0;
                        tier.Messenger.MsgBox(alertMessage, MsgBoxStyle.Exclamation, new string[0]);
                        return false;
                    }
                    break;
                #endregion //case "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET":

                #region case "DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID":
                case "DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID":
                    return TierSupport.gobjLocalTier.ChannelProfile.OnChangeRadioInhibitID(tier, uiid, value, recordNr);
                #endregion //case "DSDBM_APCO_VIRTUAL_INHIBIT_SRC_ID"

                #region case "DSDBM_CHANNEL_APCO_TX_NAC_HEX":
                case "DSDBM_CHANNEL_APCO_TX_NAC_HEX":
                    // The transmit and receive NAC hex edits go to separate Channels handlers.
                    // Both get value by ref and can rewrite it before it is stored.
                    return TierSupport.gobjLocalTier.Channels.OnChangeTxNAC(tier, uiid, recordNr, ref value);
                #endregion //case "DSDBM_CHANNEL_APCO_TX_NAC_HEX":

                #region case "DSDBM_CHANNEL_APCO_RX_NAC_HEX":
                case "DSDBM_CHANNEL_APCO_RX_NAC_HEX":
                    return TierSupport.gobjLocalTier.Channels.OnChangeRxNAC(tier, uiid, recordNr, ref value);
                #endregion //case "DSDBM_CHANNEL_APCO_RX_NAC_HEX"

                #region case "SIGNALLINGONPTTPRESS_T9K":
                case "SIGNALLINGONPTTPRESS_T9K":
                    // Advanced signalling, or any record whose profile uses MPT signalling, is
                    // left to the delegate. Every other combination is checked by the
                    // channel-profile module. The enum cast is an unboxing cast, so value must
                    // hold that enum or its underlying integer type.
                    if ((pcapps_signalOnPttPress_t)value == pcapps_signalOnPttPress_t.pcapps_signalOnPttPress_advanced ||
                        TierSupport.gobjLocalTier.ChannelProfile.GetSignallingType(tier.CurrentProvider, recordNr) == cpcvnw_networkType_t.cpcvnw_networkType_mpt)
                        return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr); //#65470
                    return TierSupport.gobjLocalTier.ChannelProfile.ValidateSignallingOnPTTPress(
                        tier, uiid, (pcapps_signalOnPttPress_t)value, recordNr);
                #endregion //case "SIGNALLINGONPTTPRESS_T9K":

                #region case "SIGNALLINGONPTTRELEASE_T9K":
                case "SIGNALLINGONPTTRELEASE_T9K":
                    // MPT records are handed to the delegate. For any other record, the
                    // tail-signalling check's answer is stored in allowSave and returned at the
                    // end.
                    if (TierSupport.gobjLocalTier.ChannelProfile.GetSignallingType(tier.CurrentProvider, recordNr) == cpcvnw_networkType_t.cpcvnw_networkType_mpt)
                        return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr); //#65470
                    allowSave = TierSupport.gobjLocalTier.ChannelProfile.ValidateSignallingOnPTTTail(
                        tier, (pcapps_signallingOnPTTRelease_t)value, recordNr);
                    break;
                #endregion //case "SIGNALLINGONPTTRELEASE_T9K":

                #region case "SIGNALLINGTYPE":
                case "SIGNALLINGTYPE":
                    // The local signalling-type check runs for every tier. If it passes, only APCO
                    // Phase 2 tiers, as reported by CommonGlobals for the tier name, also need the
                    // delegate's approval; other tiers are accepted at once.
                    if (!TierSupport.gobjLocalTier.ChannelProfile.ValidateSignallingType(
                        tier, (cpcvnw_networkType_t)value, recordNr)) return false;
                    if (!CommonGlobals.IsApcoPhase2Tier(tier.CurrentTierInfo.TierName)) return true;
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                #endregion //case "SIGNALLINGTYPE":

                #region case "DTMFANISEQUENCE8200":
                case "DTMFANISEQUENCE8200":
                case "DTMFEMERGENCYSEQUENCE":
                    // Both DTMF sequences are validated locally first. On APCO Phase 2 tiers, the
                    // changed sequence is then applied through UpdateChangedSequence, whose answer
                    // is returned; other tiers accept immediately.
                    if (!TierSupport.gobjLocalTier.DTMF.ValidateDTMFSequence(tier, uiid, recordNr, Convert.ToString(value))) return false;
                    if (!CommonGlobals.IsApcoPhase2Tier(tier.CurrentTierInfo.TierName)) return true;
                    return TierSupport.gobjLocalTier.DTMF.UpdateChangedSequence(tier, uiid, recordNr, value);
                #endregion //case "DTMFANISEQUENCE8200":

                #region case "DSDBM_MDC1200_..."
                case "DSDBM_MDC1200_ANI_SEQUENCE_HEX":
                case "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX":
                    // ValidateMDCSequence gets value by ref and may rewrite it. Only after it
                    // accepts is the text zero-padded and left in value, so A1 becomes 00A1. The
                    // delegate is not consulted for these two sequences.
                    allowSave = TierSupport.gobjLocalTier.MDC.ValidateMDCSequence(tier, uiid, recordNr, ref value);
                    if (!allowSave) break;
                    value = ZeroPadToMDCLength(Convert.ToString(value));
                    break;
                case "DSDBM_MDC1200_RADIO_ID_HEX":
                    // An empty or null radio id is replaced by the MDC item's default for this
                    // field, and that default is not padded. Any other text is padded to four
                    // characters, so 12 becomes 0012, before the delegate validates the result.
                    string radioId = Convert.ToString(value);
                    if (string.IsNullOrEmpty(radioId))
                        value = ((IPartitionReader)tier.CurrentProvider).Items[
                            (int)dsdbm_items_main.DSDBM_MDC].Fields[uiid].DefaultValue;
                    else
                        value = ZeroPadToMDCLength(radioId);
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                #endregion //case "DSDBM_MDC1200_..."

                #region case "DSDBM_NETWORK_MODULATION_TYPE":
                case "DSDBM_NETWORK_MODULATION_TYPE":
                    // If the modulation type is rejected, both refreshes are skipped and allowSave
                    // stays false. If it is accepted, this record's profile key type is refreshed
                    // with the trunked type as the argument, and then every profile's key type is
                    // refreshed.
                    allowSave = TierSupport.gobjLocalTier.ChannelProfile.ValidateModulationType(tier, uiid,
                        (cpapcv_networkModulationType_t)value, recordNr);
                    if (!allowSave)
                        break;
                    TierSupport.gobjLocalTier.ChannelProfile.RefreshProfileKeyType(tier, recordNr,
                        cpapcv_networkModulationType_t.cpapcv_networkModulationType_trunked);
                    TierSupport.gobjLocalTier.ChannelProfile.RefreshAllProfileKeyTypes(tier);
                    break;
                #endregion //case "DSDBM_NETWORK_MODULATION_TYPE":

                #region case "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT":
                case "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT":
                    // The channel profile name validator gets value by ref, so the caller may
                    // receive a rewritten name.
                    return TierSupport.gobjLocalTier.ChannelProfile.ValidateChannelProfileName(
                        tier, uiid, ref value, recordNr);
                #endregion //case "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT":

                #region case "DSDBM_APCO_EMERG_IMPOLITE":
                case "DSDBM_APCO_EMERG_IMPOLITE":
                    // Emergency settings from here down to the repeat interval are decided by the
                    // emergency module. The emergency zone and channel number share
                    // ValidateEmergencyChannel, which receives uiid alongside the number.
                    return TierSupport.gobjLocalTier.Emergency.ValidateEmergencyPriorityCalling(
                        tier, (dsdbm_enable_t)value, recordNr);
                #endregion //case "DSDBM_APCO_EMERG_IMPOLITE":

                #region case "EMERGENCYENABLED":
                case "EMERGENCYENABLED":
                    return TierSupport.gobjLocalTier.Emergency.ValidateEmergencyEnabled(tier, uiid, (dsdbm_enable_t)value, recordNr);
                #endregion //case "EMERGENCYENABLED":

                case "DSDBM_NETWORK_EMERGENCY_MANUAL_RESPONSE_ENABLED":
                    return TierSupport.gobjLocalTier.Emergency.OnChangeStateManualResponse(
                        tier, (dsdbm_enable_t)value, recordNr);

                #region case "EMCHANNELTYPE":
                case "EMCHANNELTYPE":
                    return TierSupport.gobjLocalTier.Emergency.ValidateEmergencyChannelType(
                        tier, uiid, value, recordNr);
                #endregion //case "EMCHANNELTYPE":

                #region case "DSDBM_53_CHANNEL_NUMBER":
                case "DSDBM_53_ZONE_ID":
                case "DSDBM_53_CHANNEL_NUMBER":
                    return TierSupport.gobjLocalTier.Emergency.ValidateEmergencyChannel(tier, uiid, Convert.ToInt32(value), recordNr);
                #endregion //case "DSDBM_53_ZONE_ID":

                #region case "EMCALLOUTTYPE":
                case "EMCALLOUTTYPE":
                    // The callout type is validated first. The repeat interval is reset to its
                    // field default only when the type is accepted, the new type is
                    // switchBetweenOnAnd1200Hz, and the stored interval is below 5000. For
                    // example, 3000 is reset and 6000 is kept. Either way, break returns the
                    // validation result.
                    allowSave = TierSupport.gobjLocalTier.Emergency.ValidateEmergencyCalloutType(
                        tier, uiid, value, recordNr);
                    if (!allowSave || (pscvem_calloutCyclingOption_t)value != pscvem_calloutCyclingOption_t.pscvem_calloutCyclingOption_switchBetweenOnAnd1200Hz ||
                        ((IPartitionReader)tier.CurrentProvider).get_Field("EmCalloutRepeatInterval").get_ValueLong(recordNr) >= 5000)
                        break;

                    ((IPartitionReader)tier.CurrentProvider).get_Field("EmCalloutRepeatInterval")
                        .set_ValueLong(recordNr, ((IPartitionReader)tier.CurrentProvider).get_Field("EmCalloutRepeatInterval").DefaultValueLong);
                    break;
                #endregion //case "EMCALLOUTTYPE":

                #region case "EMCALLOUTREPEATINTERVAL":
                case "EMCALLOUTREPEATINTERVAL":
                    // The repeat-interval validator is given delegateTier, so any delegate
                    // consultation for this field is left to the emergency module.
                    return TierSupport.gobjLocalTier.Emergency.ValidateEmergencyRepeatInterval(
                        tier, delegateTier, uiid, recordNr, Convert.ToInt32(value));
                #endregion //case "EMCALLOUTREPEATINTERVAL":

                #region case "EMCYCLINGTYPE":
                case "EMCYCLINGTYPE":
                    return TierSupport.gobjLocalTier.Emergency.ValidateEmergencyCyclingType(tier, uiid, value, recordNr);
                #endregion //case "EMCYCLINGTYPE":

                #region case "EMCYCLINGANI":
                case "EMCYCLINGANI":
                    return TierSupport.gobjLocalTier.Emergency.ValidateEmCyclingANI(tier, uiid, value, recordNr);
                #endregion //case "EMCYCLINGANI":

                #region case "DSDBM_PRIMARY_ACTION" || "DSDBM_LONGPRESS_ACTION":
                case "DSDBM_PRIMARY_ACTION":
                case "DSDBM_LONGPRESS_ACTION":
                    // The primary and long-press key actions share one handler, which also
                    // receives the delegate tier and the cast function-key value.
                    return TierSupport.gobjLocalTier.KeySettings.ValidateFunctionKeys(
                        tier, delegateTier, uiid, (pcapps_functionKey_t)value, recordNr);
                #endregion //case "DSDBM_PRIMARY_ACTION" || "DSDBM_LONGPRESS_ACTION":

                #region case "DSDBM_ENABLE_110W_BOOSTER":
                case "DSDBM_ENABLE_110W_BOOSTER":
                    // Enabling the booster is refused unless ProgIO allows it. After that,
                    // Channels, Emergency, ProgIO and KeySettings are told in that order.
                    // Disabling needs no check: ProgIO is told with -1 as the second argument and
                    // the edit is accepted.
                    if ((dsdbm_enable_t)value == dsdbm_enable_t.dsdbm_enabled)
                    {
                        allowSave = TierSupport.gobjLocalTier.ProgIO.CanEnable110WBooster(tier);
                        if (!allowSave) break;
                        TierSupport.gobjLocalTier.Channels.On110WBoosterEnabled(tier);
                        TierSupport.gobjLocalTier.Emergency.On110WBoosterEnabled(tier);
                        TierSupport.gobjLocalTier.ProgIO.On110WBoosterEnabled(tier);
                        TierSupport.gobjLocalTier.KeySettings.On110WBoosterEnabled(tier);
                    }
                    else
                        TierSupport.gobjLocalTier.ProgIO.On110WBoosterDisabled(tier, -1);
                    break;
                #endregion //case "DSDBM_ENABLE_110W_BOOSTER"

                #region case "TXPOWER_T9K" || "DSDBM_APCO_TRUNKED_POWER_LEVEL":
                case "TXPOWER_T9K":
                case "DSDBM_APCO_TRUNKED_POWER_LEVEL":
                    // Conventional and trunked power levels go to the same Channels handler. It
                    // receives delegateTier and a ref value, and its answer is returned directly.
                    return TierSupport.gobjLocalTier.Channels.OnChangePowerLevel(
                        tier, delegateTier, uiid, ref value, recordNr);
                #endregion //case "TXPOWER_T9K" || "DSDBM_APCO_TRUNKED_POWER_LEVEL":

                #region case "DIGITALIODIRECTION":
                case "DIGITALIODIRECTION":
                    // Programmable I/O direction and mirrored-to values are passed as strings,
                    // CTS/RTS and audio taps as integers, and tap types as the raw object, each to
                    // the ProgIO module.
                    return TierSupport.gobjLocalTier.ProgIO.ValidateDigitalIODirection(tier, uiid, Convert.ToString(value), recordNr);
                #endregion //case "DIGITALIODIRECTION":

                #region case "DIGITALIOMIRROREDTO":
                case "DIGITALIOMIRROREDTO": //re1765
                    return TierSupport.gobjLocalTier.ProgIO.ValidateDigitalIOMirroredTo(tier, Convert.ToString(value), recordNr);
                #endregion //case "DIGITALIOMIRROREDTO":

                #region case "IOPCTS"

                case "IOPCTS":
                case "IOPRTS":
                    return TierSupport.gobjLocalTier.ProgIO.ValidateCTSRTS(tier, uiid, System.Convert.ToInt32(value), recordNr);

                #endregion //case "IOPCTS"

                #region case "AUDIOIOTAPIN"

                case "AUDIOIOTAPIN":
                case "AUDIOIOTAPOUT":
                    return TierSupport.gobjLocalTier.ProgIO.ValidateAudioTap(tier, uiid, System.Convert.ToInt32(value), recordNr);

                #endregion //case "AUDIOIOTAPIN"

                #region case "TAPINTYPE"

                case "TAPINTYPE":
                case "TAPOUTTYPE":
                    return TierSupport.gobjLocalTier.ProgIO.ValidateAudioTapType(tier, uiid, value, recordNr);

                #endregion //case "TAPINTYPE"

                #region case "DIGITALIOACTION":
                case "DIGITALIOACTION":
                    return TierSupport.gobjLocalTier.ProgIO.ValidateAction(tier, uiid, recordNr, System.Convert.ToString(value));
                #endregion //case "DIGITALIOACTION":

                #region case "DIGITALIOACTIVESTATE":
                case "DIGITALIOACTIVESTATE":
                    return TierSupport.gobjLocalTier.ProgIO.ValidateDigitalIOActiveState(tier, delegateTier, uiid, value, recordNr);
                #endregion //case "DIGITALIOACTIVESTATE":

                #region case "DIGITALIODEBOUNCETIME":
                // The debounce time and signal type checks receive only the record number, not the
                // new value.
                case "DIGITALIODEBOUNCETIME":
                    return TierSupport.gobjLocalTier.ProgIO.ValidateDigitalIODebounceTime(tier, recordNr);
                #endregion //case "DIGITALIODEBOUNCETIME":

                #region case "DIGITALIOSIGNALTYPE":
                case "DIGITALIOSIGNALTYPE":
                    return TierSupport.gobjLocalTier.ProgIO.ValidateDigitalIOSignalType(tier, recordNr);
                #endregion //case "DIGITALIOSIGNALTYPE":

                #region case "PTTINHIBITEDBYEXTERNALCONTROL1_T9K" || "...2_T9K" || "...3_T9K"

                case "PTTINHIBITEDBYEXTERNALCONTROL1_T9K":
                case "PTTINHIBITEDBYEXTERNALCONTROL2_T9K":
                case "PTTINHIBITEDBYEXTERNALCONTROL3_T9K":
                    // The three external PTT inhibit controls share one ProgIO check, which gets
                    // uiid to tell them apart. The matching indicate-to-user fields pass only the
                    // new value to Channels, with no record number.
                    return TierSupport.gobjLocalTier.ProgIO.ValidatePttInhibitExternal(
                        tier, uiid, recordNr, Convert.ToInt32(value));
                #endregion //case "PTTINHIBITEDBYEXTERNALCONTROL1_T9K" || "...2_T9K" || "...3_T9K"

                #region case "PTTINHIBITISINDICATEDTOUSER1_T9K" || "...2_T9K" || "...3_T9K"
                case "PTTINHIBITISINDICATEDTOUSER1_T9K":
                case "PTTINHIBITISINDICATEDTOUSER2_T9K":
                case "PTTINHIBITISINDICATEDTOUSER3_T9K":
                    return TierSupport.gobjLocalTier.Channels.ValidateIndicatePttInhibitToUser(tier, value);
                #endregion //case "PTTINHIBITISINDICATEDTOUSER1_T9K" || "...2_T9K" || "...3_T9K":

                #region case "DSDBM_CHANNEL_FREED_INDIC":
                case "DSDBM_CHANNEL_FREED_INDIC":
                    // The channel-freed indicator is validated with a fixed false third argument.
                    return TierSupport.gobjLocalTier.Channels.ValidateChannelFreedIndicator(
                        tier, value, false);
                #endregion //case "DSDBM_CHANNEL_FREED_INDIC":

                #region case "DSDBM_NETWORK_APCO_LONEWORKER_STATUS":
                case "DSDBM_NETWORK_APCO_LONEWORKER_STATUS":
                    // Lone-worker status is always accepted and never reaches the delegate.
                    return true;
                #endregion //case "DSDBM_NETWORK_APCO_LONEWORKER_STATUS":

                #region case "SCANTYPE_T9K":
                case "SCANTYPE_T9K":
                    // Three gates apply in order: the scan-group type-change check, the delegate,
                    // and, when multiwatch scan is the old or new type, a confirmation step. The
                    // first gate that refuses rejects the edit.
                    if (!TierSupport.gobjLocalTier.ScanGroups.CanChangeScanType(tier, (pscvcs_scanType_t)value, recordNr)) return false;
                    allowSave = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                    if (!allowSave) return false;
                    // The old scan type is read from the stored record before anything in this
                    // method writes it, so it holds the type in force when the edit began. Moving
                    // into or out of multiwatch both trigger the confirmation.
                    pscvcs_scanType_t oldScanType = (pscvcs_scanType_t)((IPartitionReader)tier.CurrentProvider).Items[
                        (int)dsdbm_items_main.DSDBM_SCAN_GROUP].Fields["Scantype"].get_ValueLong(recordNr);
                    pscvcs_scanType_t newScanType = (pscvcs_scanType_t)value;
                    if (newScanType == pscvcs_scanType_t.pscvcs_scantype_multiwatchScan || oldScanType == pscvcs_scanType_t.pscvcs_scantype_multiwatchScan)
                        if (!TierSupport.gobjLocalTier.ScanGroups.OnChangeScanTypeConfirmChange(tier, newScanType, recordNr)) return false;
                    break;
                #endregion //case "SCANTYPE_T9K":

                #region case "DSDBM_APCO_ADVANCED_ADMIN_SERVICE":
                case "DSDBM_APCO_ADVANCED_ADMIN_SERVICE":
                    // Advanced admin services are checked by the channel-profile module, with the
                    // value cast to the enable enum.
                    return TierSupport.gobjLocalTier.ChannelProfile.ValidateAdminServices(tier, uiid, (dsdbm_enable_t)value, recordNr);
                #endregion //case "DSDBM_APCO_ADVANCED_ADMIN_SERVICE":

                #region case "GROUPID_T9K":
                case "GROUPID_T9K":
                    // If the scan-group check fails, the delegate is skipped and the edit is
                    // rejected. The key settings are updated only when both the scan-group check
                    // and the delegate accept.
                    allowSave = TierSupport.gobjLocalTier.ScanGroups.OnChangeScanGroupID(tier, uiid, value, recordNr);
                    if (allowSave)
                        allowSave = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr); //#65470
                    if (!allowSave) break;
                    // This runs only after both the scan-group check and the delegate have
                    // accepted the id.
                    TierSupport.gobjLocalTier.KeySettings.OnChangeScanGroupID(tier, uiid, value, recordNr);
                    break;
                #endregion //case "GROUPID_T9K":

                #region case "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL" || "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL" ||
                // "DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL" ||
                // "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL"
                case "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL":
                case "DSDBM_NETWORK_APCO_VIRTUAL_INDIVIDUAL_CALL_ENCRYPT_LABEL":
                case "DSDBM_NETWORK_APCO_VIRTUAL_GPS_ENCRYPT_LABEL":
                case "DSDBM_NETWORK_APCO_VIRTUAL_USER_DATA_ENCRYPT_LABEL": //re1931
                    // Six encryption-label identifiers, four network ones here and two patch ones
                    // below, all use OnChangeRefEncryptionKey with the provider and the label
                    // text.
                    return TierSupport.gobjLocalTier.Encryption.OnChangeRefEncryptionKey(
                        tier.CurrentProvider, uiid, value.ToString(), recordNr);
                #endregion //case "DSDBM_NETWORK_APCO_VIRTUAL_ENCRYPT_LABEL"

                #region case "DSDBM_TALKGROUP_VFIELD_ENCR_KEY":
                case "DSDBM_TALKGROUP_VFIELD_ENCR_KEY":
                    // The talkgroup encryption key label goes to the talkgroup module with the
                    // record number.
                    return TierSupport.gobjLocalTier.TalkGroups.OnChangeEncryptionKey(tier, Convert.ToString(value), recordNr);
                #endregion //case "DSDBM_TALKGROUP_VFIELD_ENCR_KEY":

                #region case "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL" ||
                // "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL"
                case "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_DYNAMIC_ENCRYPT_LABEL":
                case "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL":
                    return TierSupport.gobjLocalTier.Encryption.OnChangeRefEncryptionKey(
                        tier.CurrentProvider, uiid, value.ToString(), recordNr);
                #endregion //case "DSDBM_APCO_TRUNKED_VIRTUAL_PATCH_SUPERGROUP_ENCRYPT_LABEL":

                #region case "DSDBM_APCO_ENCRYPT_KEY_REFERENCE":
                case "DSDBM_APCO_ENCRYPT_KEY_REFERENCE":
                    // The encryption key reference and the key label are validated by the
                    // encryption module against tier and recordNr.
                    return TierSupport.gobjLocalTier.Encryption.OnChangeEncryptionKeyReference(
                        tier, Convert.ToInt32(value), recordNr);
                #endregion //case "DSDBM_APCO_ENCRYPT_KEY_REFERENCE":

                #region case "DSDBM_APCO_ENCRYPT_VFIELD_LABEL"
                case "DSDBM_APCO_ENCRYPT_VFIELD_LABEL":
                    return TierSupport.gobjLocalTier.Encryption.OnChangeEncryptionKeyLabel(tier, Convert.ToString(value), recordNr);
                #endregion //case "DSDBM_APCO_ENCRYPT_VFIELD_LABEL"

                #region case "BAND_T9K":
                case "BAND_T9K": //#51323
                    // The band change must pass OnChangeBand, then the frequency-band check. When
                    // both accept, the band is also written to record 1 of the 34.band field. That
                    // write uses an unboxing cast, so value must hold a boxed int there.
                    allowSave = TierSupport.gobjLocalTier.Channels.OnChangeBand(tier, delegateTier, Convert.ToInt32(value), recordNr); //#65470
                    if (allowSave)
                        allowSave = TierSupport.gobjLocalTier.Channels.ValidateFrequencyBand(tier, uiid, Convert.ToInt32(value), recordNr);
                    if (!allowSave) break;
                    ((IPartitionReader)tier.CurrentProvider).get_Field("34.band").set_ValueLong(1, (int)value); //#db229604
                    break;
                #endregion //case "BAND_T9K":

                #region case "DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI":
                case "DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI":
                    // The trunked base frequency uses the shared frequency validator with false as
                    // the last argument; the talkgroup rx and tx frequencies further down call it
                    // with true.
                    return TierSupport.gobjLocalTier.Channels.ValidateFrequency(tier, uiid, ref value, recordNr, false);
                #endregion //case "DSDBM_APCO_TRUNKED_CHANNEL_BASE_FREQ_UI":

                #region case "DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL":
                case "DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL":
                    //Control channel profile label
                    return TierSupport.gobjLocalTier.AlphaLabelUtil.IsLabelUnique(
                        tier, dsdbm_items_main.DSDBM_SCAN_CTRLTX, uiid, Convert.ToString(value), recordNr);
                #endregion //case "DSDBM_CONTROL_CHANNEL_LIST_VFIELD_LABEL":

                #region case "DSDBM_APCO_CC_TX_FREQ_UI" || "DSDBM_APCO_CC_RX_FREQ_UI":
                case "DSDBM_APCO_CC_TX_FREQ_UI":
                case "DSDBM_APCO_CC_RX_FREQ_UI":
                    // The control-channel and conventional tx/rx frequencies all use
                    // Channels.OnChangeFrequency with a ref value. The control-channel pair return
                    // its answer directly, while the conventional pair carry it through allowSave,
                    // with the same outcome.
                    return TierSupport.gobjLocalTier.Channels.OnChangeFrequency(tier, delegateTier, uiid, ref value, recordNr);
                #endregion //case "DSDBM_APCO_CC_TX_FREQ_UI"

                #region case "DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI"

                case "DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI":
                    // The terminal repeater frequency is validated by the repeater-network module,
                    // which also gets delegateTier.
                    return TierSupport.gobjLocalTier.RepeaterNetwork.ValidateFrequency(tier, delegateTier, value, recordNr);
                #endregion //case "DSDBM_TERMINAL_REPEATER_CHANNEL_FREQ_UI"

                #region case "TXFREQ_T9K":
                case "TXFREQ_T9K":
                    allowSave = TierSupport.gobjLocalTier.Channels.OnChangeFrequency(tier, delegateTier, uiid, ref value, recordNr);
                    break;
                #endregion //case "TXFREQ_T9K":

                #region case "RXFREQ_T9K":
                case "RXFREQ_T9K":
                    allowSave = TierSupport.gobjLocalTier.Channels.OnChangeFrequency(tier, delegateTier, uiid, ref value, recordNr);
                    break;
                #endregion //case "RXFREQ_T9K":

                #region case "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI":
                case "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI":
                    // The trunked channel offset entered in the UI is handed to the
                    // trunked-network module without a record number.
                    return TierSupport.gobjLocalTier.TrunkedNetwork.OnChangeChannelOffset(tier, value);
                #endregion //case "DSDBM_APCO_TRUNKED_CHANNEL_TX_OFFSET_UI":

                #region case "DSDBM_CONV_QUICK_ACCESS_MENU":
                case "DSDBM_CONV_QUICK_ACCESS_MENU":
                    // The quick-access scroll menu and the left selection key are checked by
                    // KeySettings; only the scroll check receives uiid and recordNr.
                    return TierSupport.gobjLocalTier.KeySettings.ValidateScrollKeys(tier, uiid, (uichwm_convQuickAccessMenu_t)value, recordNr);
                #endregion //case "DSDBM_CONV_QUICK_ACCESS_MENU":

                #region case "DSDBM_CONV_LSK_ACCESS_MENU":
                case "DSDBM_CONV_LSK_ACCESS_MENU":
                    return TierSupport.gobjLocalTier.KeySettings.ValidateLeftSelectionKey(tier, (uichwm_convLskAccessMenu_t)value);
                #endregion //case "DSDBM_CONV_LSK_ACCESS_MENU":

                #region case "DSDBM_APCO_DUAL_TX_MODE":
                case "DSDBM_APCO_DUAL_TX_MODE":
                    // The field name is passed as a literal that equals this case's label, so it
                    // matches uiid after upper-casing.
                    return TierSupport.gobjLocalTier.ChannelProfile.ValidateDualTxMode(
                        tier, "DSDBM_APCO_DUAL_TX_MODE", (dsdbm_apcoTalkback_t)value, recordNr);
                #endregion //case "DSDBM_APCO_DUAL_TX_MODE":

                #region case "DSDBM_APCO_MENU_ENABLED":
                case "DSDBM_APCO_MENU_ENABLED":
                    // A menu enable change must pass the location-services check and then the
                    // per-tier menu check. Passing both breaks with allowSave true, without the
                    // delegate.
                    if (!TierSupport.gobjLocalTier.Menu.ValidateLocationServicesMenuItems(
                        tier, recordNr, Convert.ToInt32(value))) return false;
                    if (!TierSupport.gobjLocalTier.Menu.ValidateMenuItemOnTier(
                        tier, recordNr, false, Convert.ToInt32(value))) return false;
                    break;
                #endregion

                #region case "GROUPTYPE_T9K":
                case "GROUPTYPE_T9K":
                    // The stored scan type is read before any write in this section, so the
                    // promiscuous check below compares against the record's current scan type.
                    pscvcs_groupType_t groupType = (pscvcs_groupType_t)value;

                    pscvcs_scanType_t scanType = (pscvcs_scanType_t)((IPartitionReader)tier.CurrentProvider).Items[
                        (int)dsdbm_items_main.DSDBM_SCAN_GROUP].Fields["Scantype"].get_ValueLong(recordNr);

                    // The group type check runs first, then the delegate; either one can reject.
                    // After both accept, a promiscuous group on an in-zone scan record removes the
                    // in-zone scan groups, and the new group type is written to the record before
                    // returning true.
                    if (!TierSupport.gobjLocalTier.ScanGroups.ValidateGroupType(tier, delegateTier, groupType, recordNr))
                        return false;
                    allowSave = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr); //#65470
                    if (!allowSave) return false;
                    if (groupType == pscvcs_groupType_t.pscvcs_grouptype_promiscous &&
                        scanType == pscvcs_scanType_t.pscvcs_scantype_inZoneScan) //re:18
                        TierSupport.gobjLocalTier.ScanGroups.RemoveInZoneScangroups(tier);

                    ((IPartitionReader)tier.CurrentProvider).get_Field("GroupType_t9k").set_ValueLong(recordNr, (int)groupType);
                    return true;
                #endregion

                #region case "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM":
                case "DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM":
                    // Enabling the preamble vote system is accepted as is. Disabling it resets the
                    // vote length field of the same scan-group record to its default.
                    if ((dsdbm_enable_t)value != dsdbm_enable_t.dsdbm_disabled) break;
                    IdbField preableVoteLength = ((IPartitionReader)tier.CurrentProvider).Items[
                        (int)dsdbm_items_main.DSDBM_SCAN_GROUP].Fields["DSDBM_GROUP_DIGITAL_PREAMBLE_VOTE_SYSTEM_LENGTH"];
                    preableVoteLength.set_ValueLong(recordNr, preableVoteLength.DefaultValueLong);
                    break;
                #endregion

                #region case "CHANNELANR":
                case "CHANNELANR": //re1765
                    // This field's answer comes only from the delegate tier, carried through
                    // allowSave.
                    allowSave = delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                    break;
                #endregion //case "CHANNELANR":

                #region case "EMTXONHIGHPOWER":
                case "EMTXONHIGHPOWER": //re 1926
                    // Transmit-on-high-power for emergency is decided by the emergency module
                    // using the integer value.
                    return TierSupport.gobjLocalTier.Emergency.ValidateTxOnHighPower(tier, Convert.ToInt32(value), recordNr);
                    #endregion //case "EMTXONHIGHPOWER":

                #region case "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX" || "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX":
                case "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX": //re:1765
                    IdbItem trunkedItem = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_APCO_TRUNKED];

                    // An empty system id becomes 000, and shorter text is left-padded to three
                    // characters, so 7 becomes 007. Longer text is kept, because PadLeft never
                    // truncates. The cast to string needs value to be a string or null.
                    if (string.IsNullOrEmpty((string)value))
                        value = "000";
                    value = value.ToString().PadLeft(3, '0');

                    List<string> wacnIdList = new List<string>();
                    // WACN candidates are collected for the new system id. An empty list rejects
                    // the edit; otherwise the first entry is the WACN used for validation,
                    // key-type update and storage.
                    TierSupport.gobjLocalTier.TrunkedNetwork.GetWacnIdComboItems(tier, wacnIdList, Convert.ToString(value));

                    if (!wacnIdList.Any() || !TierSupport.gobjLocalTier.TrunkedNetwork.ValidateTrunkingKeyChange(tier, Convert.ToString(value), wacnIdList[0], recordNr) ||
                        !TierSupport.gobjLocalTier.ChannelProfile.UpdateProfileKeyType(tier, recordNr, Convert.ToString(value), wacnIdList[0], false, true))
                        return false;

                    // The stored system id and WACN are read before the WACN write below, so the
                    // change handler receives both the new pair and the pair as it was before the
                    // edit.
                    string homeSystemId = trunkedItem.Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"].get_ValueString(recordNr);
                    string homeWacnId = trunkedItem.Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"].get_ValueString(recordNr);

                    trunkedItem.Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"].set_ValueString(recordNr, wacnIdList[0]);

                    TierSupport.gobjLocalTier.TrunkedNetwork.OnChangeSystemIdOrWacn(
                        tier, Convert.ToString(value), wacnIdList[0], homeSystemId, homeWacnId, recordNr);
                    return true;
                case "DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX":
                    IdbField profileHome = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_APCO_TRUNKED]
                                                     .Fields["DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"];
                    IdbField wacnId = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_APCO_TRUNKED]
                                                  .Fields["DSDBM_APCO_TRUNKED_HOME_WACN_ID_HEX"];

                    // A WACN change keeps the stored system id. The before values are captured
                    // first. The stored system id is then passed as both the new and the old
                    // system id, and only the WACN differs.
                    string homeSysidBeforeChange = profileHome.get_ValueString(recordNr);
                    string homeWacnIdValueBefore = wacnId.get_ValueString(recordNr);
                    if (TierSupport.gobjLocalTier.TrunkedNetwork.ValidateTrunkingKeyChange(
                        tier, homeSysidBeforeChange, Convert.ToString(value), recordNr))
                    {
                        // A failed key-type update shows the WACN validation message; a failed
                        // trunking-key check just returns false with no message here.
                        if (!TierSupport.gobjLocalTier.ChannelProfile.UpdateProfileKeyType(
                            tier, recordNr, homeSysidBeforeChange, Convert.ToString(value), true, true))
                        {
                            tier.Messenger.MsgBox(Resources.Validation_Wacn, MsgBoxStyle.Exclamation, new string[0]);
                            return false;
                        }
                        TierSupport.gobjLocalTier.TrunkedNetwork.OnChangeSystemIdOrWacn(
                            tier, homeSysidBeforeChange, Convert.ToString(value), homeSysidBeforeChange, homeWacnIdValueBefore, recordNr);
                        return true;
                    }
                    return false;
                #endregion //case "DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"

                #region case "DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX":
                case "DSDBM_APCO_TRUNKED_ANNOUNCEMENT_GROUP_ID_HEX":
                    // The exact text FFFF is refused with a message.
                    if (value.ToString() == "FFFF")
                    {
                        tier.Messenger.MsgBox(Resources.Validation_AnnouncementGroupNotFFFF, MsgBoxStyle.Exclamation, new string[0]);
                        return false;
                    }
                    // The text 0 is cleared and then padded, giving 0000. Other text is
                    // left-padded to four characters, so 1A becomes 001A; the result stays in
                    // value and break accepts.
                    if (value.ToString() == ((int)0).ToString())
                    {
                        value = string.Empty;
                    }
                    value = Convert.ToString(value).PadLeft(4, '0');
                    break;
                #endregion

                #region case "DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX":
                case "DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX": //re:1850
                    // The CAI CCDI SAP hex value is validated by the data module from its string
                    // form.
                    return TierSupport.gobjLocalTier.Data.ValidateSAP(tier, Convert.ToString(value));

                #endregion //case "DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX":

                #region case "DATAPOWERUPSTATE":
                case "DATAPOWERUPSTATE":
                    // Only the transparent-mode power-up state is restricted: it needs
                    // DataOptionsEnabled to be nonzero on this record. Every other state breaks
                    // with allowSave true.
                    if (Convert.ToInt32(value) != (int)dsdbm_dataPowerupState_t.dsdbm_dataPowerupState_transparentMode) break;
                    if (((IPartitionReader)tier.CurrentProvider).get_Field("DataOptionsEnabled").get_ValueLong(recordNr) == 0)
                    {
                        tier.Messenger.MsgBox(Resources.Validation_TransparentModePowerupState, MsgBoxStyle.Exclamation, new string[0]);
                        return false;
                    }
                    return true;
                #endregion //case "DATAPOWERUPSTATE":

                #region case "DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING":
                case "DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING":
                    // The destination address 0 is turned into an empty string and written to
                    // record 1 of the data item before the address validity check runs on the
                    // empty text.
                    if (Convert.ToString(value) == "0")
                    {
                        value = string.Empty;
                        ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_DATA].Fields[uiid].set_ValueString(1, Convert.ToString(value));
                    }
                    return TierSupport.gobjLocalTier.Data.IsValidDestinationAddress(Convert.ToString(value), tier);
                #endregion //case "DSDBM_DATA_APCO_CAI_CCDI_DESTINATION_ADDR_STRING":

                #region case "DATAOPTIONSENABLED":
                case "DATAOPTIONSENABLED":
                    // Disabling data options forces the power-up state at record 1 to off, which
                    // keeps the transparent-mode rule above satisfied. Any value is accepted.
                    IdbItem data = ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_DATA];
                    if ((dsdbm_enable_t)value == dsdbm_enable_t.dsdbm_disabled)
                        data.Fields["DataPowerupState"].set_ValueLong(1, (int)dsdbm_dataPowerupState_t.dsdbm_dataPowerupState_off);
                    allowSave = true;
                    break;
                #endregion // case "DATAOPTIONSENABLED":

                #region case "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE" & "DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL" &&
                // "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE" && "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL
                case "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE": //re1774
                case "DSDBM_VIRTUAL_TG_FAILSOFT_CHANNEL":
                case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_ZONE":
                case "DSDBM_APCO_VIRTUAL_TG_DYN_REGROUP_CHANNEL":
                    // Failsoft and dynamic-regroup zone and channel fields are accepted as
                    // entered, without the delegate or any module check.
                    break;
                #endregion //case "DSDBM_VIRTUAL_TG_FAILSOFT_ZONE"

                #region case "DSDBM_NETWORK_APCO_UNIT_ID":
                case "DSDBM_NETWORK_APCO_UNIT_ID":
                case "DSDBM_NETWORK_APCO_UNIT_ID_HEX":
                    // Whether the unit id is editable is asked of Tx9100FieldEnabled under the
                    // decimal identifier for both forms. If it is not editable, both UI fields are
                    // reset to the stored values and the edit is rejected.
                    bool isUnitIdEnabled = Tx9100FieldEnabled
                        .GetEnabledStateByUIID(tier, delegateTier, "DSDBM_NETWORK_APCO_UNIT_ID", recordNr);

                    if (!isUnitIdEnabled)
                    {
                        tier.Messenger.MsgBox(Resources.AValidTrunkingKeyMustBeConnectedToChangeUnitId, MsgBoxStyle.Exclamation, new string[0]);
                        tier.Messenger.UpdateUIField("DSDBM_NETWORK_APCO_UNIT_ID", recordNr,
                            ((IPartitionReader)provider).get_Field("DSDBM_NETWORK_APCO_UNIT_ID").get_ValueLong(recordNr));
                        tier.Messenger.UpdateUIField("DSDBM_NETWORK_APCO_UNIT_ID_HEX", recordNr,
                            ((IPartitionReader)provider).get_Field("DSDBM_NETWORK_APCO_UNIT_ID_HEX").get_ValueString(recordNr));
                        return false;
                    }

                    int newValueInMemory = 0;
                    // Hex input is converted to a number and its text padded to six characters, so
                    // 1F becomes 00001F with a numeric value of 31. Decimal input is converted
                    // directly.
                    if (uiid.EndsWith("HEX"))
                    {
                        newValueInMemory = CommonGlobals.ConvertHexToNumericInteger(Convert.ToString(value));
                        value = value.ToString().PadLeft(6, '0');
                    }
                    else
                    {
                        newValueInMemory = Convert.ToInt32(value);
                    }
                    dsdbm_trunkingKey_t trunkingKeyType = (dsdbm_trunkingKey_t)((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_APCO_TRUNKED]
                                                                    .Fields["DSDBM_APCO_TRUNKED_PROFILE_KEY_TYPE"].get_ValueLong(recordNr);
                    alertMessage = string.Empty;

                    // Zero is refused, then anything above the field's Max. The
                    // trunking-restriction check runs only for the APCO trunking key type. The
                    // first failure sets the message that is shown below.
                    if (newValueInMemory == 0)
                    {
                        alertMessage = Resources.ValueOf0NotAllowedForP25RadioId;
                    }
                    else if (newValueInMemory > ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_NETWORK_APCO].Fields["DSDBM_NETWORK_APCO_UNIT_ID"].Max)
                    {
                        alertMessage = Resources.ValueForP25RadioIdExceedsTheLimit;
                    }
                    else if (trunkingKeyType == dsdbm_trunkingKey_t.dsdbm_trunkingKey_apco &&
                        !TierSupport.gobjLocalTier.ChannelProfile.IsValueAllowedByTrunkingRestrictions(
                        tier, "DSDBM_NETWORK_APCO_UNIT_ID", newValueInMemory, recordNr))
                    {
                        alertMessage = Resources.PleaseMakeSureAValidTrunkingKeyIsConnectedAndTheValueForTheP25RadioIDIsWithinTheRanges;
                    }

                    if (!string.IsNullOrEmpty(alertMessage))
                    {
                        tier.Messenger.MsgBox(alertMessage, MsgBoxStyle.Exclamation, new string[0]);
                        return false;
                    }

                    ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_NETWORK_APCO].Fields["DSDBM_NETWORK_APCO_UNIT_ID"].set_ValueLong(recordNr, newValueInMemory);
                    ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_NETWORK_APCO].Fields["DSDBM_NETWORK_APCO_UNIT_ID_HEX"].set_ValueString(recordNr,
                        Conversion.Hex(newValueInMemory).PadLeft(6, '0'));
                    ((IPartitionReader)provider).Items[(int)dsdbm_items_main.DSDBM_NETWORK_APCO].Fields["DSDBM_NETWORK_APCO_GPS_DATA_IDENTITY"].set_ValueString(recordNr,
                        Conversion.Hex(newValueInMemory).PadLeft(6, '0'));

                    break;
                #endregion //case "DSDBM_NETWORK_APCO_UNIT_ID":

                #region case "DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX":
                case "DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX":
                    // The demo key id is left-padded to four characters, so 5 becomes 0005, then
                    // accepted without further checks.
                    value = Convert.ToString(value).PadLeft(4, '0');
                    break;
                #endregion //case "DSDBM_APCO_ENCRYPT_DEMO_KEY_KID_HEX":

                #region case "DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER":
                case "DSDBM_CHANNEL_IS_INZONE_SCAN_MEMBER":
                    // Changing in-zone scan membership is validated by the scan-group module from
                    // the cast control-status value.
                    return TierSupport.gobjLocalTier.ScanGroups.ValidateInZoneScanMemberChange(
                        tier, (pcapps_controlStatus_t)value, recordNr);
                #endregion

                #region case "PRIORITY1CHANNEL_T9K" || "PRIORITY2CHANNEL_T9K":
                case "PRIORITY1CHANNEL_T9K":
                    // When the scan default transmit channel is priority channel 1, the preset
                    // transmit zone is copied from the priority-1 zone and the preset channel is
                    // set to the new value. This happens before the delegate is consulted. The
                    // priority-2 case mirrors it with its own zone field.
                    if (((IPartitionReader)tier.CurrentProvider).get_Field("Scandefaulttxchannel_t9k").get_ValueLong(
                        recordNr) == (int)pscvcs_scandefaultTxChannel_t.scandefaultTxChannel_priority1Channel)
                    {
                        ((IPartitionReader)tier.CurrentProvider).get_Field("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").set_ValueLong(
                            recordNr, ((IPartitionReader)tier.CurrentProvider).get_Field("DSDBM_PRIORITY_1CHANNEL_ZONE_ID").get_ValueLong(recordNr));
                        ((IPartitionReader)tier.CurrentProvider).get_Field("ScanpresetTxChannel_t9k").set_ValueLong(recordNr, (int)value);
                    }
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr); //#65470
                case "PRIORITY2CHANNEL_T9K":
                    if (((IPartitionReader)tier.CurrentProvider).get_Field("Scandefaulttxchannel_t9k").get_ValueLong(
                        recordNr) == (int)pscvcs_scandefaultTxChannel_t.scandefaultTxChannel_priority2Channel)
                    {
                        ((IPartitionReader)tier.CurrentProvider).get_Field("DSDBM_SCAN_PRESET_TX_CHANNEL_ZONE_ID").set_ValueLong(
                            recordNr, ((IPartitionReader)tier.CurrentProvider).get_Field("DSDBM_PRIORITY_2CHANNEL_ZONE_ID").get_ValueLong(recordNr));
                        ((IPartitionReader)tier.CurrentProvider).get_Field("ScanpresetTxChannel_t9k").set_ValueLong(recordNr, (int)value);
                    }
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr); //#65470
                #endregion

                #region case "MAXGROUPMEMBERS":
                case "MAXGROUPMEMBERS":
                    // The limit may not fall below the current number of group member records. For
                    // example, with 10 members, 8 is rejected with a message and 10 is accepted.
                    allowSave = (Convert.ToInt32(value) >= ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_GROUP_MEMBER].RecordCount);
                    if (allowSave) break;
                    alertMessage = Resources.MaxGroupMembersCannotBeLessThanTheNumberOfExistingGroupMembers;
                    tier.Messenger.MsgBox(alertMessage, MsgBoxStyle.Exclamation, new string[0]);
                    break;

                #endregion //case "MAXGROUPMEMBERS":

                #region case "DSDBM_ANTI_CLONING_ENABLED":
                case "DSDBM_ANTI_CLONING_ENABLED":
                    // Anti-cloning changes are decided by the trunked-network module for this
                    // record.
                    return TierSupport.gobjLocalTier.TrunkedNetwork.OnChangeAntiCloningField(tier, (dsdbm_enable_t)value, recordNr);
                #endregion //case "DSDBM_ANTI_CLONING_ENABLED":

                #region case "DSDBM_DATA_CCDI_ENABLED":
                case "DSDBM_DATA_CCDI_ENABLED":
                    // Enabling CCDI asks the serial-port settings whether the port can be enabled,
                    // with false as the last argument. Baud-rate and flow-control changes for the
                    // listed ports are checked by the same module, with the values cast to their
                    // enums.
                    return TierSupport.gobjLocalTier.SerialPortSettings.CanEnablePort(tier, uiid, Convert.ToInt32(value), false);
                #endregion //case "DSDBM_DATA_CCDI_ENABLED":

                #region case "DSDBM_MAP27_SERIAL_PORT_BAUD_RATE" || "DSDBM_RAP_SERIAL_PORT_BAUD_RATE":
                case "DSDBM_MAP27_SERIAL_PORT_BAUD_RATE":
                case "DSDBM_RAP_SERIAL_PORT_BAUD_RATE":
                    return TierSupport.gobjLocalTier.SerialPortSettings.IsValidBaudRateChange(
                        tier, uiid, (hwscom_baudRate_t)value);
                #endregion //case "DSDBM_MAP27_SERIAL_PORT_BAUD_RATE":

                #region case "DATACMFLOWCONTROL" || "DATATMFLOWCONTROL" || "DATAHSDFLOWCONTROL":
                case "DATACMFLOWCONTROL":
                case "DATATMFLOWCONTROL":
                case "DATAHSDFLOWCONTROL":
                    return TierSupport.gobjLocalTier.SerialPortSettings.IsValidFlowControlChange(
                        tier, uiid, (hwscom_flowControl_t)value);
                #endregion // case "DATACMFLOWCONTROL":

                #region case "DSDBM_VIRTUAL_TG_RX_FREQ_UI" || "DSDBM_VIRTUAL_TG_TX_FREQ_UI"

                case "DSDBM_VIRTUAL_TG_RX_FREQ_UI":
                case "DSDBM_VIRTUAL_TG_TX_FREQ_UI":
                    // The virtual talkgroup rx and tx frequencies use the shared frequency
                    // validator with true as the last argument and a ref value.
                    return TierSupport.gobjLocalTier.Channels.ValidateFrequency(tier, uiid, ref value, recordNr, true);

                #endregion //case "DSDBM_VIRTUAL_TG_RX_FREQ_UI"

                #region case "DSDBM_NETWORK_APCO_CAI_DATA_MODE_FNE":
                case "DSDBM_NETWORK_APCO_CAI_DATA_MODE_FNE":
                    // Disabling the FNE data mode clears the CAI data registration field of the
                    // same network record to 0; enabling changes nothing else.
                    if ((dsdbm_enable_t)value != dsdbm_enable_t.dsdbm_disabled) break;
                    ((IPartitionReader)tier.CurrentProvider).Items[(int)dsdbm_items_main.DSDBM_NETWORK_APCO].Fields["DSDBM_NETWORK_APCO_DATA_CAI_REGISTRATION"].set_ValueLong(recordNr, 0);
                    break;
                #endregion
                #region case "DSDBM_ACROSS_ZONE_CHANNEL_DIALLING":
                case "DSDBM_ACROSS_ZONE_CHANNEL_DIALLING":
                    // Enabling across-zone channel dialling requires channel and group numbers to
                    // be unique across zones, as decided by Channels; disabling is accepted.
                    if ((dsdbm_enable_t)value != dsdbm_enable_t.dsdbm_enabled) break;
                    return TierSupport.gobjLocalTier.Channels.EnsureChannelAndGroupNumbersUniqueAcrossZones(tier);
                #endregion //case "DSDBM_ACROSS_ZONE_CHANNEL_DIALLING":

                #region case "DSDBM_CUSTOM_ZONES_MENU_LABEL":
                case "DSDBM_CUSTOM_ZONES_MENU_LABEL":
                    // Custom menu labels are applied to the menu immediately and always accepted;
                    // the zones label targets the radio-status entry and the change-zone label the
                    // popped-up liaison entry.
                    TierSupport.gobjLocalTier.Menu.SetCustomApcoMenuLabel(tier, uichwm_menuLabelId_t.uichwm_menuLabelId_radioStatus,
                        Convert.ToString(value));
                    return true;
                #endregion

                #region case "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL":
                case "DSDBM_CUSTOM_CHANGE_ZONE_MENU_LABEL":
                    TierSupport.gobjLocalTier.Menu.SetCustomPopupMenuLabel(
                        tier, uichwm_menuLabelId_t.uichwm_popupMenuLabelId_liaisonPoppedUp, Convert.ToString(value));
                    return true;
                #endregion

                #region case "GPSENABLED":
                case "GPSENABLED":
                    // Disabling GPS turns off location services and resets any function key set to
                    // the selected-network location service to none. The delegate is still
                    // consulted afterwards and gives the final answer.
                    if ((dsdbm_enable_t)value == dsdbm_enable_t.dsdbm_disabled)
                    {
                        TierSupport.gobjLocalTier.Menu.DisableLocationServices(tier.CurrentProvider);
                        TierSupport.gobjLocalTier.KeySettings.ResetConventionalOrP25FunctionKeysToNone(
                            tier.CurrentProvider,
                            new pcapps_functionKey_t[] { pcapps_functionKey_t.pcapps_functionKey_locationServicesSelectedNetwork });
                    }
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr); //#65470
                #endregion

                #region case "DSDBM_NETWORK_GPS_REPORTING_FORMAT":
                case "DSDBM_NETWORK_GPS_REPORTING_FORMAT":
                    // The GPS reporting format and the repeat-on NAC are checked by the
                    // channel-profile module; the NAC value is passed by ref.
                    return TierSupport.gobjLocalTier.ChannelProfile.ValidateGpsReportingFormat(
                        tier, (locrep_gpsReportingFormat_t)value, recordNr);
                #endregion

                #region case "DSDBM_NETWORK_REPEAT_ON_NAC_HEX":
                case "DSDBM_NETWORK_REPEAT_ON_NAC_HEX":
                    return TierSupport.gobjLocalTier.ChannelProfile.ValidateRepeatonNAC(tier, ref value, recordNr);
                #endregion

                #region case "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS":
                case "DSDBM_SPECS_PERMIT_REPEATER_OPERATIONS":
                    // Disabling is refused while any terminal repeater profile exists.
                    // DisableTerminalRepeater runs only when disabling is accepted.
                    if ((dsdbm_enable_t)value == dsdbm_enable_t.dsdbm_disabled)
                    {
                        bool hasRepeaterProfile = TierSupport.gobjLocalTier.RepeaterNetwork.AtleastOneRepeaterNetworkExists(tier.CurrentProvider);
                        allowSave = !hasRepeaterProfile;
                        if (hasRepeaterProfile)
                        {
                            tier.Messenger.MsgBox(Resources.CannotUncheckPermitRepeaterOperationsIfAtLeastOneTerminalRepeaterProfileExists,
                                MsgBoxStyle.Exclamation, new string[0]);
                        }
                        else
                        {
                            TierSupport.gobjLocalTier.RepeaterNetwork.DisableTerminalRepeater(tier);
                        }
                        break;
                    }
                    // Enabling requires both the CCDI UART port check and the GPS serial port
                    // check to pass. On success, a warning is shown and the edit is accepted;
                    // otherwise break returns false.
                    allowSave = TierSupport.gobjLocalTier.RepeaterNetwork.ValidateCcdiUartPort(tier) &&
                        TierSupport.gobjLocalTier.RepeaterNetwork.ValidateGpsSerialPort(tier);
                    if (!allowSave) break;
                    string repeaterUartErrorMessage = Resources.RepeaterLANandWANWarning;

                    tier.Messenger.MsgBox(repeaterUartErrorMessage, MsgBoxStyle.Exclamation, new string[0]);
                    return true;
                #endregion

                #region case "DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL":
                case "DSDBM_FORCE_INTERNAL_OPTIONS_AUDIO_TO_VARIABLE_LEVEL":
                    if ((dsdbm_enable_t)value == dsdbm_enable_t.dsdbm_disabled)
                    {
                        return true;
                    }
                    // Enabling the forced variable audio level needs the user to answer Yes to the
                    // warning; any other answer rejects the edit.
                    MsgBoxResult msgBoxResult = tier.Messenger.MsgBox(Resources.InternalOptionsAudioLevelWarning,
                        MsgBoxStyle.Information | MsgBoxStyle.YesNo, new string[0]);
                    if (msgBoxResult == MsgBoxResult.Yes)
                    {
                        return true;
                    }
                    return false;
                #endregion

                #region case "DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN":
                case "DSDBM_GLOBAL_ALLOW_VOTE_IN_SCAN":
                    // Vote-in-scan, GPS display, UTM conversion and NMEA extension edits go to
                    // their modules. The NMEA check is given the menu, key-settings and
                    // channel-profile objects cast to their concrete types, so those casts must
                    // hold.
                    return TierSupport.gobjLocalTier.ScanGroups.ValidateChangeVoteInScan(tier, (dsdbm_enable_t)value);
                #endregion

                #region case "DSDBM_GPS_DISPLAY_OPTION":
                case "DSDBM_GPS_DISPLAY_OPTION":
                    return TierSupport.gobjLocalTier.GPS.ValidateGpsDisplayOption(tier, (uichwm_gpsScroll_t)value);
                #endregion

                #region case "DSDBM_UTM_ENABLED":
                case "DSDBM_UTM_ENABLED":
                    return TierSupport.gobjLocalTier.GPS.ValidateUTMConversion(tier, (dsdbm_enable_t)value);
                #endregion

                #region case "DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS":
                case "DSDBM_GPS_NMEA_PAYLOAD_OPTIONAL_EXTENSIONS":
                    return TierSupport.gobjLocalTier.GPS.ValidateChangeOfOptionalExtensions(
                        tier, (Menu)TierSupport.gobjLocalTier.Menu,
                        (FunctionKeys)TierSupport.gobjLocalTier.KeySettings,
                        Convert.ToBoolean(value), (ChannelProfile)TierSupport.gobjLocalTier.ChannelProfile);

                #endregion

                default:
                    #region Perform default validation
                    // Any identifier not listed gets the delegate tier's standard validation, and
                    // its answer is returned unchanged.
                    return delegateTier.Validator.ValidatingByUIID(uiid, ref value, recordNr);
                    #endregion //default //#65470

                #region Not to be handled fields for performance improvement
                // These identifiers bypass the delegate and are accepted without any check by
                // breaking with allowSave true.
                case "DSDBM_VIRTUAL_KMF_PROFILE_ID":
                case "DSDBM_VIRTUAL_TG_ENCRYPTION_MODE":
                case "DSDBM_VIRTUAL_T99DEC_CUSTOM_SET":
                case "SEQUENCE1ALERTTYPE":
                    break;
                #endregion

            }//end switch
            // Only cases that break reach this line; it returns allowSave as last assigned, or
            // true if the case never changed it.
            return allowSave;
        }

        /// <summary>
        /// Left-pads with zeros to four characters, so 7 becomes 0007. Text of four or more
        /// characters is returned unchanged.
        /// </summary>
        private static string ZeroPadToMDCLength(string value)
        {
            return value.PadLeft(4, '0');
        }
    }//end Tx9100FieldValidation
}//end namespace
