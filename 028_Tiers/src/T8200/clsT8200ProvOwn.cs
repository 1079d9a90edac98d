/*
 * Acts as the provider owner for one tier. It handles the hooks a framework calls around reading,
 * writing, editing and displaying a configuration, and passes anything it does not handle to a
 * second tier's provider owner. Initialize must run first: it stores the primary tier, whose
 * CurrentProvider, Messenger and tier name most methods read, and the delegate tier, which most
 * methods call without a null check. Read processing maps control-head data into main items, lets
 * the delegate run, then has shared feature modules rebuild derived state. Write processing runs
 * the delegate first, then sorts, relinks and maps data back out. Combo, relationship, transform
 * and move requests are routed by UIID, mapping ID or grid ID, and anything unmatched falls
 * through to the delegate.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Tiers;
using Tiers.T8100;
using Garteno.DataSchema;
using Types;
using Garteno.Utilities;
using Microsoft.VisualBasic;
namespace Tiers.T8200
{
    /// <summary>
    /// Implements IproviderOwner as a layer over a delegate owner: each hook handles its own cases,
    /// defers to the delegate, or does both in a fixed order. Feature modules are reached through
    /// TierSupport.gobjLocalTier, so this class keeps no state beyond the two tiers.
    /// </summary>
    public class clsT8200ProvOwn : IproviderOwner
    {
        /// <summary>
        /// Tier whose current provider, messenger and name drive the local processing; it is set
        /// only by Initialize.
        /// </summary>
        private Itier _primaryTier;
        /// <summary>
        /// Fallback provider owner for every UIID, mapping ID and grid not handled here. Only the
        /// move methods allow it to be null; the other hooks dereference it directly.
        /// </summary>
        private Itier _delegateTier;
        #region IproviderOwner Members

        public bool RunBackwardsCompatibility(Itier objTier, string SourceKey, Iprovider SourceProvider, string DestKey, Iprovider destProvider, bool blnLastBackwardsCompatibilityCall)
        {
            // Forwards unchanged to the shared backwards-compatibility routine; neither tier field
            // is read, so this call does not depend on Initialize.
            return BackwardsCompatibility.RunBackwardsCompatibility(objTier, SourceKey, SourceProvider, DestKey, destProvider, blnLastBackwardsCompatibilityCall);
        }

        /// <summary>
        /// Reads the band enum from record 1 of Band_t9k and looks up that band's limits. It
        /// returns the first two characters of their display text; Strings.Left returns the whole
        /// text when it is shorter than two characters.
        /// </summary>
        public string GetBandDesc(Iprovider objProvider)
        {
            int intBand = objProvider.get_Field("Band_t9k").get_ValueLong(1);
            return Strings.Left(mod9000BandLimits.GetBandLimitsByBandEnum(intBand).Display, 2);
        }

        public bool GetComboItemsByUIID(Iprovider provider, string uiid, int recordNumber, System.Collections.Generic.List<string> comboItems)
        {
            int mappingID = provider.get_Field(uiid).MappingID;
            // Only mapping IDs from 600 to 699 get their combo list built locally. For example,
            // 650 is filled by modComboItems, while 599 or 700 goes to the delegate, and the
            // caller gets whichever handler's result.
            if (mappingID < 600 || mappingID >= 700)
            {
                return _delegateTier.ProviderOwner.GetComboItemsByUIID(provider, uiid, recordNumber, comboItems);
            }
            return modComboItems.GetComboItemsByUIID(_primaryTier, provider, uiid, recordNumber, comboItems);
        }

        /// <summary>
        /// Adjusts a combo list that has already been built. The UIID is upper-cased with the
        /// invariant culture, so matching ignores case. Unmatched UIIDs go to the delegate, so each
        /// listed case replaces the delegate's handling rather than adding to it.
        /// </summary>
        public void ModifyComboItemsByUiid(Iprovider provider, string uiid, int recordNumber, ComboItems comboItems)
        {
            switch (uiid.ToUpperInvariant())
            {
                // These six profile-ID lists gain a zero entry. The same UIIDs get fixed
                // relationships in GetRelationshipsByUiid, so a new profile UIID usually needs
                // adding to both switches.
                case "DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID":
                case "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID":
                case "DSDBM_NETWORK_TRU_PROFILE_ID":
                case "DSDBM_DMR_TRUNKED_TRU_PROFILE_ID":
                case "DSDBM_WIFI_TRU_PROFILE_ID":
                case "DSDBM_PPP_TRU_PROFILE_ID":
                    comboItems.InsertZero();
                    break;

                // Both conventional menu lists sort with the argument 5 and both MPT lists below
                // with 2; the four cases are separate but behave identically in pairs.
                case "DSDBM_CONV_QUICK_ACCESS_MENU":
                    comboItems.SortWithNoneAtTop(5);
                    break;

                case "DSDBM_CONV_LSK_ACCESS_MENU":
                    comboItems.SortWithNoneAtTop(5);
                    break;

                case "DSDBM_MPT_QUICK_ACCESS_MENU":
                    comboItems.SortWithNoneAtTop(2);
                    break;

                case "DSDBM_MPT_LSK_ACCESS_MENU":
                    comboItems.SortWithNoneAtTop(2);
                    break;

                // Action and parameter lists are handed to the shared key-settings module with the
                // record number, so each key's row can be adjusted on its own.
                case "DSDBM_PRIMARY_ACTION":
                case "DSDBM_LONGPRESS_ACTION":
                    TierSupport.gobjLocalTier.KeySettings.ModifyActionCombos(provider, uiid, recordNumber, comboItems);
                    break;

                case "DSDBM_PRIMARY_ACTION_PARAMETER_1":
                case "DSDBM_PRIMARY_ACTION_PARAMETER_2":
                case "DSDBM_LONGPRESS_ACTION_PARAMETER_1":
                case "DSDBM_LONGPRESS_ACTION_PARAMETER_2":
                    TierSupport.gobjLocalTier.KeySettings.ModifyParametersCombos(provider, uiid, recordNumber, comboItems);
                    break;

                default:
                    _delegateTier.ProviderOwner.ModifyComboItemsByUiid(provider, uiid, recordNumber, comboItems);
                    break;
            }
        }

        /// <summary>
        /// Chooses the foreign-key relationship for a UIID. As with combos, the UIID is compared in
        /// upper case and anything unmatched is answered by the delegate. Most cases build a new
        /// relationship object on every call.
        /// </summary>
        public IForeignKeyRelationship GetRelationshipsByUiid(Iprovider provider, string foreignKeyUiid, int foreignKeyRecordNumber)
        {
            IForeignKeyRelationship result;
            switch (foreignKeyUiid.ToUpperInvariant())
            {

                // Channel and group zone IDs share one relationship definition.
                case "CHANNELZONEID":
                case "GROUPZONEID":
                    result = new ForeignKeyRelationship(1119, "ZoneId", "ZoneLabel", false);
                    break;

                case "MEMBERGROUPID":
                    result = new ForeignKeyRelationship(1016, "GroupIDTracker", "DSDBM_GROUP_GROUP_NUMBER_UI", "GroupLabel", true);
                    break;

                // The target and field names are the same either way; only the last constructor
                // flag differs. It is true for non-APCO programming tiers and false for APCO ones,
                // as judged from the current tier name.
                case "CHANNELNETWORKID_T9K":
                    if (!XpaCore.CommonGlobals.IsApcoProgTier(_primaryTier.CurrentTierInfo.TierName))
                    {
                        result = new ForeignKeyRelationship(21, "NetworkIDTracker", "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT", true);
                    }
                    else
                    {
                        result = new ForeignKeyRelationship(21, "NetworkIDTracker", "DSDBM_NETWORK_NAME_FOR_SERVICE_KIT", false);
                    }
                    break;

                // Signalling and channel talkgroup relationships depend on the record's own data,
                // so the module receives the provider and record number instead of returning a
                // fixed object.
                case "NETWORKSIGNALLINGID":
                    result = TierSupport.gobjLocalTier.ChannelProfiles.GetSignallingTypeRelationship(provider, foreignKeyRecordNumber);
                    break;

                // Talkgroup, call-ID and status set IDs take their parent relationship from
                // common-tier helper classes, each constructed anew for the call.
                case "DSDBM_NETWORK_TALKGROUP_SET_ID":
                    result = new XpaCore.CommonTier.ForeignKeyRelationships.TalkgroupForeignKeyRelationship().GetParentRelationship();
                    break;

                case "DSDBM_NETWORK_CALLID_SET_ID":
                    result = new XpaCore.CommonTier.ForeignKeyRelationships.CallListForeignKeyRelationship().GetParentRelationship();
                    break;

                case "DSDBM_NETWORK_STATUSID_SET_ID":
                    result = new XpaCore.CommonTier.ForeignKeyRelationships.StatusListForeignKeyRelationship().GetParentRelationship();
                    break;

                case "DSDBM_CHANNEL_TALKGROUP_ID":
                    result = TierSupport.gobjLocalTier.Talkgroups.GetChannelTalkgroupRelationship(provider, foreignKeyRecordNumber);
                    break;

                case "DSDBM_AUDIBLE_INDICATORS_OPTION":
                    result = new XpaCore.CommonTier.ForeignKeyRelationships.AudibleIndicatorsForeignKeyRelationship().GetChildRelationship(provider, foreignKeyRecordNumber);
                    break;

                case "DSDBM_NETWORK_REPORT_TRIGGER_PROFILE_ID":
                case "DSDBM_MPT_REPORT_TRIGGER_PROFILE_ID":
                    result = new ForeignKeyRelationship(45, "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_ID", "DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL", false);
                    break;
                case "DSDBM_NETWORK_TRU_PROFILE_ID":
                case "DSDBM_DMR_TRUNKED_TRU_PROFILE_ID":
                case "DSDBM_WIFI_TRU_PROFILE_ID":
                case "DSDBM_PPP_TRU_PROFILE_ID":
                    result = new ForeignKeyRelationship(246, "DSDBM_TRU_PROFILE_ID", "DSDBM_TRU_PROFILE_NAME", false);
                    break;

                // These are the same four parameter UIIDs that ModifyComboItemsByUiid sends to
                // KeySettings, so their lists and relationships come from one module.
                case "DSDBM_PRIMARY_ACTION_PARAMETER_1":
                case "DSDBM_PRIMARY_ACTION_PARAMETER_2":
                case "DSDBM_LONGPRESS_ACTION_PARAMETER_1":
                case "DSDBM_LONGPRESS_ACTION_PARAMETER_2":
                    result = TierSupport.gobjLocalTier.KeySettings.GetParametersRelationship(provider, foreignKeyUiid, foreignKeyRecordNumber);
                    break;

                default:
                    result = _delegateTier.ProviderOwner.GetRelationshipsByUiid(provider, foreignKeyUiid, foreignKeyRecordNumber);
                    break;
            }
            return result;
        }

        /// <summary>
        /// Takes the band from record 1 of Band_t9k in the primary tier's current provider rather
        /// than from any argument, then fills the ref outputs through GetFrequencyRanges.
        /// </summary>
        public void GetCurrentFrequencyRanges(ref int RxMin, ref int RxMax, ref int TxMin, ref int TxMax, ref string Divisor)
        {
            int intBand = _primaryTier.CurrentProvider.get_Field("Band_t9k").get_ValueLong(1);
            GetFrequencyRanges(ref intBand, ref RxMin, ref RxMax, ref TxMin, ref TxMax, ref Divisor);
        }

        /// <summary>
        /// Band is passed by ref but is only read, never changed. Receive and transmit ranges are
        /// both set from the one FreqMin/FreqMax pair, so the Rx and Tx outputs always match.
        /// </summary>
        public void GetFrequencyRanges(ref int Band, ref int RxMin, ref int RxMax, ref int TxMin, ref int TxMax, ref string Divisor)
        {
            ChanBandLimits chanBandLimits = mod9000BandLimits.GetBandLimitsByBandEnum(Band).Clone();
            RxMin = chanBandLimits.FreqMin;
            RxMax = chanBandLimits.FreqMax;
            TxMin = chanBandLimits.FreqMin;
            TxMax = chanBandLimits.FreqMax;
            Divisor = chanBandLimits.Divisor;
        }

        /// <summary>
        /// Must be called before every other hook except RunBackwardsCompatibility. A second call
        /// simply replaces both tiers.
        /// </summary>
        public void Initialize(Itier tier, Itier delegateTier)
        {
            _primaryTier = tier;
            _delegateTier = delegateTier;
        }

        public bool PostAddProcessing(Iprovider provider, string gridId)
        {
            // Uses a short-circuit or: when CheckAddedRecord returns true, the delegate's
            // PostAddProcessing is skipped; the delegate runs only when the local check returns
            // false.
            return modPostAddProcessing.CheckAddedRecord(_primaryTier, _delegateTier, provider, gridId) || _delegateTier.ProviderOwner.PostAddProcessing(provider, gridId);
        }

        public bool PostInsertProcessing(Iprovider provider, string gridId, int recordNumber)
        {
            // Same pattern for inserts, except the local check is given only the primary tier and
            // not the delegate.
            return modPostAddProcessing.CheckInsertedRecord(_primaryTier, provider, gridId, recordNumber) || _delegateTier.ProviderOwner.PostInsertProcessing(provider, gridId, recordNumber);
        }

        public bool PostDeleteProcessing(Iprovider provider, string gridId, string uiid, int deletedRecordNumber)
        {
            // Unlike add and insert, the delegate owner is not called here directly; it is passed
            // into RecordDeleted along with the primary tier.
            return modPostDeleteProcessing.RecordDeleted(_primaryTier, _delegateTier, provider, gridId, uiid, deletedRecordNumber);
        }

        /// <summary>
        /// Rebuilds derived and virtual data after a configuration is read. Control-head data is
        /// mapped into the main items before the delegate runs, so the delegate and every later
        /// module see the merged values. Some modules run only when their item exists; others are
        /// gated by APCO tier or by the tier not being named TM8200.
        /// </summary>
        public void PostReadProcessing(Iprovider provider, string tierName)
        {
            MapFromControlHead(provider);
            _delegateTier.ProviderOwner.PostReadProcessing(provider, tierName);
            // Runs after the delegate's post-read, so the delegate's changes are already in place
            // when alpha labels are split.
            TierSupport.gobjLocalTier.ZoneChannels.DeconstructAlphaLabels(_primaryTier, provider);
            TierSupport.gobjLocalTier.DTMF.GetDTMF(_primaryTier);
            TierSupport.gobjLocalTier.GlobalPresets.LoadVirtualFields(provider, _primaryTier);
            // Item numbers go to Exists as plain integers. Each optional module's post-read runs
            // only when its item is present, and PreWriteProcessing tests the same numbers before
            // the matching write steps.
            if (provider.Items.Exists(40))
            {
                TierSupport.gobjLocalTier.SubAudSignalling.OnPostRead(_primaryTier);
            }
            if (provider.Items.Exists(106))
            {
                TierSupport.gobjLocalTier.MPT.OnPostRead(_primaryTier);
                TierSupport.gobjLocalTier.MPTNetworks.OnPostRead(_primaryTier);
            }
            TierSupport.gobjLocalTier.Statuses.ConstructHomeStatuses(_primaryTier);
            TierSupport.gobjLocalTier.PatchCalls.GetPatchCalls(_primaryTier);
            TierSupport.gobjLocalTier.CibTable.BuildCIB(_primaryTier);
            if (provider.Items.Exists(143))
            {
                TierSupport.gobjLocalTier.AniDecode.OnPostReadProcessing(_primaryTier);
            }
            
            // The menu depends on the head partition: with no head partition, or no item 4 in it,
            // no menu post-read runs at all. The rebuild and language reset also need the menu
            // label ID field, while Menu.OnPostRead runs whenever item 4 exists.
            IdbPartition headPartition = provider.HeadPartition;
            if (headPartition != null && headPartition.Items.Exists(4))
            {
                if (headPartition.Items[4].Fields.Exists("DSDBM_MENU_LABEL_ID"))
                {
                    TierSupport.gobjLocalTier.Menu.RebuildMenu(provider);
                    TierSupport.gobjLocalTier.Menu.ResetMenuStringLanguageOnPostRead(_primaryTier);
                }
                TierSupport.gobjLocalTier.Menu.OnPostRead(_primaryTier);
            }
            
            if (_primaryTier.CurrentProvider.Items.Exists(12))
            {
                TierSupport.gobjLocalTier.KeySettings.OnPostReadProcessing(_primaryTier);
            }
            TierSupport.gobjLocalTier.ThreeWaySelector.OnPostReadProcessing(_primaryTier);
            TierSupport.gobjLocalTier.ProgIO.OnPostRead(_primaryTier);
            TierSupport.gobjLocalTier.AudibleIndicators.OnPostRead(_primaryTier);
            // MDC1200 sequences are read only for non-APCO tiers that have item 146;
            // PreWriteProcessing writes them back under the same test.
            if (!XpaCore.CommonGlobals.IsApcoProgTier(_primaryTier.CurrentTierInfo.TierName) && _primaryTier.CurrentProvider.Items.Exists(146))
            {
                TierSupport.gobjLocalTier.MDC1200.GetSequences(_primaryTier);
            }
            if (provider.Items.Exists(26))
            {
                TierSupport.gobjLocalTier.MDCAniList.OnPostReadProcessing(_primaryTier);
            }
            if (!XpaCore.CommonGlobals.IsApcoProgTier(_primaryTier.CurrentTierInfo.TierName) && _primaryTier.CurrentProvider.Items.Exists(81))
            {
                TierSupport.gobjLocalTier.TDMA.OnPostRead(_primaryTier);
            }
            // The tier name is compared exactly and case-sensitively. Only tiers not named TM8200
            // run this block of custom strings, address translation, lists, GPS and PPP/MDT
            // addresses, and each step is mirrored in PreWriteProcessing.
            if (_primaryTier.TierName != "TM8200")
            {
                TierSupport.gobjLocalTier.CustomStringUtil.OnPostRead(provider);
                TierSupport.gobjLocalTier.NetworkAddressTranslation.OnPostRead(_primaryTier.CurrentProvider);
                if (!XpaCore.CommonGlobals.IsApcoProgTier(_primaryTier.CurrentTierInfo.TierName))
                {
                    TierSupport.gobjLocalTier.Talkgroups.OnPostReadProcessing(_primaryTier);
                }
                TierSupport.gobjLocalTier.CallLists.OnPostReadProcessing(_primaryTier);
                TierSupport.gobjLocalTier.StatusLists.OnPostReadProcessing(_primaryTier);
                TierSupport.gobjLocalTier.GPS.PostReadProcessing(_primaryTier.CurrentProvider, _primaryTier.Messenger);
                TierSupport.gobjLocalTier.Ppp.MapPppIpAddressFromDatabase(_primaryTier);
                TierSupport.gobjLocalTier.Ppp.MapMdtIpAddressFromDatabase(_primaryTier);
            }
            TierSupport.gobjLocalTier.Otap.PostReadProcessing(_primaryTier.CurrentProvider);
            TierSupport.gobjLocalTier.VoiceAnnunciation.PostReadProcessing(_primaryTier.CurrentProvider);
            TierSupport.gobjLocalTier.ZoneChannels.GenerateFilteredChannels(_primaryTier);
            TierSupport.gobjLocalTier.ScanGroups.PostReadProcessing(_primaryTier);
            Iprovider currentProvider = _primaryTier.CurrentProvider;
            // Items 5 and 16 are indexed without an Exists check, so this step assumes every
            // provider has them. Each ID tracker is set up against the current partition after the
            // modules above have run, so it sees their final records.
            currentProvider.Items[5].Fields["DSDBM_CHANNEL_CHANNEL_NUMBER"].InitialiseIdTracker(currentProvider.colPartitions.CurrentPartition);
            currentProvider.Items[16].Fields["DSDBM_GROUP_GROUP_NUMBER_UI"].InitialiseIdTracker(currentProvider.colPartitions.CurrentPartition);
            TierSupport.gobjLocalTier.GPS.OnPostReadProcessing(_primaryTier);
            TierSupport.gobjLocalTier.Selectors.OnPostReadProcessing(_primaryTier);
        }

        /// <summary>
        /// Reverse of read processing: the delegate runs first. Local modules then turn virtual and
        /// UI-level values back into raw records, and MapToControlHead copies main items out to the
        /// head.
        /// </summary>
        public void PreWriteProcessing(Iprovider provider, string tierName)
        {
            _delegateTier.ProviderOwner.PreWriteProcessing(provider, tierName);
            TierSupport.gobjLocalTier.ScanGroups.PreWriteProcessing(_primaryTier);
            TierSupport.gobjLocalTier.PatchCalls.SetPatchCalls(_primaryTier);
            TierSupport.gobjLocalTier.GlobalPresets.WriteVirtualValuesToRaw(_primaryTier, provider);
            TierSupport.gobjLocalTier.Statuses.SetFilteredHomeStatusLabels(_primaryTier);
            TierSupport.gobjLocalTier.Statuses.GenerateHomeStatusTable(_primaryTier);
            // ANI decode data is committed before SortPresetsItems reorders records. Its labels
            // are created later, again only when item 143 exists.
            if (provider.Items.Exists(143))
            {
                TierSupport.gobjLocalTier.AniDecode.Commit(_primaryTier);
            }
            // Sorting runs before record numbers and preset pointers are refreshed, so those
            // updates see each record in its final position.
            SortPresetsItems();
            TierSupport.gobjLocalTier.GlobalPresets.UpdateRecordNumbers(_primaryTier);
            TierSupport.gobjLocalTier.SelcallChannelPresets.UpdateCallDiallingPointers(_primaryTier);
            TierSupport.gobjLocalTier.SelcallChannelPresets.UpdateChannelToneSettingsPointers(_primaryTier);
            TierSupport.gobjLocalTier.DTMF.UpdateChannelPresetSequencesPointers(_primaryTier);
            if (!XpaCore.CommonGlobals.IsApcoProgTier(_primaryTier.CurrentTierInfo.TierName) && _primaryTier.CurrentProvider.Items.Exists(146))
            {
                TierSupport.gobjLocalTier.MDC1200.SetSequences(_primaryTier);
            }
            TierSupport.gobjLocalTier.MDC1200.UpdateChannelPresetSequencesPointers(_primaryTier);
            // Global list pointers are reset before alpha labels are rebuilt from zone and channel
            // data.
            TierSupport.gobjLocalTier.AlphaLabelUtil.ResetGlobalListPointers(_primaryTier);
            TierSupport.gobjLocalTier.ZoneChannels.ConstructAlphaLabels(_primaryTier, provider);
            TierSupport.gobjLocalTier.SelcallNetworkPresets.PopulatePresetCallLabels(_primaryTier);
            TierSupport.gobjLocalTier.SelcallChannelPresets.PopulateFixedFormatLabels(_primaryTier);
            TierSupport.gobjLocalTier.Statuses.GenerateHomeSigSysStatusLabels(_primaryTier);
            TierSupport.gobjLocalTier.Statuses.GenerateStatusDefaultLabels(_primaryTier);
            TierSupport.gobjLocalTier.PatchCalls.WritePatchCallLabels(_primaryTier);
            TierSupport.gobjLocalTier.DTMF.SetDTMF(_primaryTier);
            TierSupport.gobjLocalTier.GlobalPresets.PopulateNameAlphaLabels(_primaryTier);
            if (provider.Items.Exists(40))
            {
                TierSupport.gobjLocalTier.SubAudSignalling.OnPreWrite(_primaryTier);
            }
            if (provider.Items.Exists(106))
            {
                TierSupport.gobjLocalTier.MPT.OnPreWrite(_primaryTier);
                TierSupport.gobjLocalTier.MPTNetworks.OnPreWrite(_primaryTier);
            }
            if (_primaryTier.CurrentProvider.Items.Exists(12))
            {
                TierSupport.gobjLocalTier.KeySettings.OnPreWriteProcessing(_primaryTier);
            }
            TierSupport.gobjLocalTier.ThreeWaySelector.OnPreWriteProcessing(_primaryTier);
            // Copies main-unit UI data into the head partition; it does nothing when the provider
            // has only one partition.
            MapToControlHead(provider);
            TierSupport.gobjLocalTier.ScanGroups.ConstructZoneReferences(_primaryTier);
            if (provider.Items.Exists(144))
            {
                TierSupport.gobjLocalTier.GlobalPresets.PopulateCallerIdLookup(_primaryTier);
            }
            if (provider.Items.Exists(143))
            {
                TierSupport.gobjLocalTier.AniDecode.CreateLabels(_primaryTier);
            }
            if (provider.Items.Exists(26))
            {
                TierSupport.gobjLocalTier.MDCAniList.OnPrewriteProcessing(_primaryTier);
            }

            // Menu pre-write prefers the head partition: when one exists, only its item 4 is
            // checked and the torso is ignored. The torso is tested only when there is no head
            // partition, so OnPreWrite runs at most once.
            IdbPartition torsoPartition = _primaryTier.CurrentProvider.TorsoPartition;
            IdbPartition headPartition = _primaryTier.CurrentProvider.HeadPartition;
            if (headPartition != null)
            {
                if (headPartition.Items.Exists(4))
                {
                    TierSupport.gobjLocalTier.Menu.OnPreWrite(_primaryTier);
                }
            }
            else if (torsoPartition != null && torsoPartition.Items.Exists(4))
            {
                TierSupport.gobjLocalTier.Menu.OnPreWrite(_primaryTier);
            }
            TierSupport.gobjLocalTier.AudibleIndicators.OnPreWrite(_primaryTier.CurrentProvider);
            if (_primaryTier.TierName != "TM8200")
            {
                TierSupport.gobjLocalTier.CustomStringUtil.OnPreWrite(provider);
                if (!XpaCore.CommonGlobals.IsApcoProgTier(_primaryTier.CurrentTierInfo.TierName))
                {
                    TierSupport.gobjLocalTier.Talkgroups.OnPrewriteProcessing(_primaryTier);
                }
                TierSupport.gobjLocalTier.CallLists.OnPrewriteProcessing(_primaryTier);
                TierSupport.gobjLocalTier.StatusLists.OnPrewriteProcessing(_primaryTier);
                TierSupport.gobjLocalTier.GPS.PreWriteProcessing(_primaryTier.CurrentProvider);
                TierSupport.gobjLocalTier.Ppp.MapPppIpAddressToDatabase(_primaryTier);
                TierSupport.gobjLocalTier.Ppp.MapMdtIpAddressToDatabase(_primaryTier);
                TierSupport.gobjLocalTier.NetworkAddressTranslation.OnPreWrite(_primaryTier);
            }
            TierSupport.gobjLocalTier.Selectors.OnPrewriteProcessing(_primaryTier);
            TierSupport.gobjLocalTier.Otap.PreWriteProcessing(_primaryTier.CurrentProvider);
        }

        public bool TransformFromUI(Iprovider provider, IdbField field, int recordNumber)
        {
            // Mapping IDs 500 to 599 are transformed by the delegate and every other ID locally.
            // For example, 550 goes to the delegate, while 499 and 600 go to modTransformFromUI.
            int mappingID = field.MappingID;
            if (mappingID > 499 && mappingID < 600)
            {
                return _delegateTier.ProviderOwner.TransformFromUI(provider, field, recordNumber);
            }
            return modTransformFromUI.TransformFromUI(_primaryTier, provider, field, recordNumber);
        }

        public bool TransformToUI(Iprovider provider, IdbField field, int recordNumber)
        {
            // Mirrors TransformFromUI with the condition negated, so IDs 500 to 599 stay with the
            // delegate in both directions.
            int mappingID = field.MappingID;
            if (mappingID < 500 || mappingID > 599)
            {
                return modTransformToUI.TransformToUI(_primaryTier, provider, field, recordNumber);
            }
            return _delegateTier.ProviderOwner.TransformToUI(provider, field, recordNumber);
        }

        /// <summary>
        /// Copies UI settings from the main partition to the control head, and only when the
        /// provider has more than one partition. Field copies use item-qualified names, source
        /// first and destination second, for record 1.
        /// </summary>
        private void MapToControlHead(Iprovider objProvider)
        {
            if (objProvider.colPartitions.Count > 1)
            {
                TierSupport.gobjLocalTier.UI.MapUIPrefsToControlHead(objProvider);
                TierSupport.gobjLocalTier.UI.MapUIIndicatorsToControlHead(objProvider);
                TierSupport.gobjLocalTier.UI.MapItemToControlHead(objProvider, dsdbm_items_main.DSDBM_ITEMS_MAIN_T_CHANNEL_MEMBERSHIP, dsdbm_items_head.DSDBM_ITEMS_HEAD_TRANSMIT_CHANNEL_MEMBERSHIP, false);
                TierSupport.gobjLocalTier.UI.MapItemToControlHead(objProvider, dsdbm_items_main.DSDBM_ITEMS_MAIN_T_GROUP_MEMBERSHIP, dsdbm_items_head.DSDBM_ITEMS_HEAD_GROUP_MEMBERSHIP, false);
                TierSupport.gobjLocalTier.UI.MapItemToControlHead(objProvider, dsdbm_items_main.DSDBM_ITEMS_MAIN_T_PATCH_HALF_DEF, dsdbm_items_head.DSDBM_ITEMS_HEAD_PATCH_DEFINITION, false);
                // The four MPT timing and display fields go from item 148 to item 100, only when
                // item 148 exists; MapFromControlHead copies them the other way.
                if (objProvider.Items.Exists(148))
                {
                    TierSupport.gobjLocalTier.UI.MapFieldToControlHead(_primaryTier, objProvider, "148.DSDBM_MPT_CALL_QUEUED_ALERT_TIME", "100.DSDBM_MPT_CALL_QUEUED_ALERT_TIME", 1);
                    TierSupport.gobjLocalTier.UI.MapFieldToControlHead(_primaryTier, objProvider, "148.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME", "100.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME", 1);
                    TierSupport.gobjLocalTier.UI.MapFieldToControlHead(_primaryTier, objProvider, "148.DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL", "100.DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL", 1);
                    TierSupport.gobjLocalTier.UI.MapFieldToControlHead(_primaryTier, objProvider, "148.DSDBM_MPT_IDLE_DISPLAY", "100.DSDBM_MPT_IDLE_DISPLAY", 1);
                }
                // Item 38 is indexed without an Exists check, but each of its two fields is copied
                // only if present; source and destination names are the same.
                if (objProvider.Items[38].Fields.Exists("DSDBM_BACK_TO_IDLE_TIMEOUT"))
                {
                    TierSupport.gobjLocalTier.UI.MapFieldToControlHead(_primaryTier, objProvider, "38.DSDBM_BACK_TO_IDLE_TIMEOUT", "38.DSDBM_BACK_TO_IDLE_TIMEOUT", 1);
                }
                if (objProvider.Items[38].Fields.Exists("DSDBM_UI_DYNAMIC_VOLUME_LEVEL"))
                {
                    TierSupport.gobjLocalTier.UI.MapFieldToControlHead(_primaryTier, objProvider, "38.DSDBM_UI_DYNAMIC_VOLUME_LEVEL", "38.DSDBM_UI_DYNAMIC_VOLUME_LEVEL", 1);
                }
                if (_primaryTier.TierName != "TM8200")
                {
                    TierSupport.gobjLocalTier.UI.MapItemToControlHead(objProvider, dsdbm_items_main.DSDBM_ITEMS_MAIN_T_KEYSELECT_ACTION, dsdbm_items_head.DSDBM_ITEMS_HEAD_T_KEYSELECT_ACTION, false);
                    TierSupport.gobjLocalTier.UI.MapItemToControlHead(objProvider, dsdbm_items_main.DSDBM_ITEMS_MAIN_T9000_GPS_DISPLAY_OPTION, dsdbm_items_head.DSDBM_ITEMS_HEAD_LOCATION_AVAILABLE, true);
                    // The selectors flag is derived rather than copied. A startup value of 3 in
                    // record 1 of item 145 sets it to 1, and any other value, such as 2, sets it
                    // to 0.
                    int value = objProvider.Items[145].Fields["DSDBM_STARTUP_ON_CHANNEL_OR_GROUP"].get_ValueLong(1);
                    objProvider.get_Field("38.DSDBM_STARTUP_ON_SELECTORS").set_ValueLong(1, (value == 3) ? 1 : 0);
                }
            }
        }

        /// <summary>
        /// Pulls control-head data back into the main items after a read, again only when there is
        /// more than one partition. The control-head text is taken from the last decoded
        /// configuration only when the current provider has item 12. Otherwise text stays empty and
        /// none of the head-specific branches below can match.
        /// </summary>
        private void MapFromControlHead(Iprovider objProvider)
        {
            string text = string.Empty;
            string tierName = string.Empty;
            if (objProvider.colPartitions.Count > 1)
            {
                if (_primaryTier.CurrentProvider.Items.Exists(12))
                {
                    IRadioInfo lastDecodedConfigData = _primaryTier.Messenger.GetLastDecodedConfigData();
                    tierName = lastDecodedConfigData.TierName;
                    text = lastDecodedConfigData.ControlHead;
                    // Torso key configuration is copied to the head only when the decoded tier is
                    // TM8200 and the head is one of the three listed types.
                    if (tierName == "TM8200")
                    {
                        string value = text;
                        if (value == "TMAC6" || value == "TMAC5" || value == "TMAC2")
                        {
                            TierSupport.gobjLocalTier.KeySettings.CopyTorsoKeyConfigToHead(_primaryTier);
                        }
                    }
                }
                TierSupport.gobjLocalTier.UI.MapUIPrefsFromControlHead(objProvider);
                TierSupport.gobjLocalTier.UI.MapItemFromControlHead(objProvider, dsdbm_items_head.DSDBM_ITEMS_HEAD_TRANSMIT_CHANNEL_MEMBERSHIP, dsdbm_items_main.DSDBM_ITEMS_MAIN_T_CHANNEL_MEMBERSHIP, false);
                TierSupport.gobjLocalTier.UI.MapItemFromControlHead(objProvider, dsdbm_items_head.DSDBM_ITEMS_HEAD_GROUP_MEMBERSHIP, dsdbm_items_main.DSDBM_ITEMS_MAIN_T_GROUP_MEMBERSHIP, false);
                TierSupport.gobjLocalTier.UI.MapItemFromControlHead(objProvider, dsdbm_items_head.DSDBM_ITEMS_HEAD_PATCH_DEFINITION, dsdbm_items_main.DSDBM_ITEMS_MAIN_T_PATCH_HALF_DEF, false);

                // For these two head types, the MPT fields come back from item 100 to item 148
                // when both items exist. The idle timeout is copied whether or not they do.
                if (text == "TMAC4" || text == "TMAC7")
                {
                    if (objProvider.Items.Exists(148) && objProvider.Items.Exists(100))
                    {
                        TierSupport.gobjLocalTier.UI.MapFieldFromControlHead(_primaryTier, objProvider, "100.DSDBM_MPT_CALL_QUEUED_ALERT_TIME", "148.DSDBM_MPT_CALL_QUEUED_ALERT_TIME", 1);
                        TierSupport.gobjLocalTier.UI.MapFieldFromControlHead(_primaryTier, objProvider, "100.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME", "148.DSDBM_MPT_OUT_OF_SERVICE_HOLD_TIME", 1);
                        TierSupport.gobjLocalTier.UI.MapFieldFromControlHead(_primaryTier, objProvider, "100.DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL", "148.DSDBM_MPT_DISPLAY_LAST_INCOMING_CALL", 1);
                        TierSupport.gobjLocalTier.UI.MapFieldFromControlHead(_primaryTier, objProvider, "100.DSDBM_MPT_IDLE_DISPLAY", "148.DSDBM_MPT_IDLE_DISPLAY", 1);
                    }
                    TierSupport.gobjLocalTier.UI.MapFieldFromControlHead(_primaryTier, objProvider, "38.DSDBM_BACK_TO_IDLE_TIMEOUT", "38.DSDBM_BACK_TO_IDLE_TIMEOUT", 1);
                }
                // This head type receives fixed values rather than copied ones, overwriting what
                // was read.
                if (text == "TMAC6")
                {
                    // Records are numbered from 1, and the count comes from SignallingType. Both
                    // override fields are set to conditional monitor for each of those records.
                    for (int i = 1; i <= objProvider.get_Field("SignallingType").RecordCount; i++)
                    {
                        objProvider.get_Field("HookswitchMonitorOverrides_t9k").set_ValueLong(i, Convert.ToInt32(dsdbm_monOverrides_t.DSDBM_MONOVERRIDES_CONDITIONAL_MONITOR));
                        objProvider.get_Field("MonitorOverrides_t9k").set_ValueLong(i, Convert.ToInt32(dsdbm_monOverrides_t.DSDBM_MONOVERRIDES_CONDITIONAL_MONITOR));
                    }
                    if (objProvider.Items.Exists(106))
                    {
                        objProvider.get_Field("DSDBM_MPT_CHANNEL_DISPLAY").set_ValueLong(1, 0);
                        IdbField field = objProvider.get_Field("DSDBM_MPT_IDLE_DISPLAY");
                        // The idle display keeps its value only if it is one of the two allowed
                        // settings; any other value becomes LINE1_LINE2.
                        if (field.get_ValueLong(1) != Convert.ToInt32(uichwm_mptIdleDisplay_t.UICHWM_MPTIDLEDISPLAY_LINE1_LINE2) && field.get_ValueLong(1) != Convert.ToInt32(uichwm_mptIdleDisplay_t.UICHWM_MPTIDLEDISPLAY_NETWORK_LINE2))
                        {
                            field.set_ValueLong(1, Convert.ToInt32(uichwm_mptIdleDisplay_t.UICHWM_MPTIDLEDISPLAY_LINE1_LINE2));
                        }
                        // Loops over item 130's records and uses the same index for the DTMF
                        // dialling field, which is fetched through the provider by name.
                        for (int j = 1; j <= objProvider.Items[130].RecordCount; j++)
                        {
                            objProvider.Items[130].Fields["DSDBM_MPT_CALL_QUEUING"].set_ValueLong(j, Convert.ToInt32(dsdbm_callQueue_t.DSDBM_CALLQUEUE_NO_QUEUING));
                            objProvider.get_Field("DSDBM_MPT_DTMF_DIALLING_ENABLED").set_ValueLong(j, Convert.ToInt32(dsdbm_enable_t.DSDBM_ENABLE_ENABLE));
                        }
                        objProvider.get_Field("DSDBM_MPT_QUICK_ACCESS_MENU").set_ValueLong(1, Convert.ToInt32(uichwm_mptQuickAccessMenu_t.UICHWM_MPTQUICKACCESSMENU_HOME_OR_SELECTED));
                    }
                }
                // Key-select and location mappings are skipped for the TM8200 tier, as in
                // MapToControlHead. In both directions the last argument is true only for the
                // location mapping.
                if (_primaryTier.TierName != "TM8200")
                {
                    TierSupport.gobjLocalTier.UI.MapItemFromControlHead(objProvider, dsdbm_items_head.DSDBM_ITEMS_HEAD_T_KEYSELECT_ACTION, dsdbm_items_main.DSDBM_ITEMS_MAIN_T_KEYSELECT_ACTION, false);
                    TierSupport.gobjLocalTier.UI.MapItemFromControlHead(objProvider, dsdbm_items_head.DSDBM_ITEMS_HEAD_LOCATION_AVAILABLE, dsdbm_items_main.DSDBM_ITEMS_MAIN_T9000_GPS_DISPLAY_OPTION, true);
                }
            }
        }

        private bool SortPresetsItems()
        {

            Iprovider provider = _primaryTier.CurrentProvider;
            // Items 49, 76, 66, 1129, 65 and 68 are indexed without Exists checks; only item 143
            // is tested first.
            IdbItem datItemDescript = provider.Items[49];
            datItemDescript.SortValuesByField("FreeFormSigSysID", "FreeFormSeqID");
            IdbItem datItemDescript2 = provider.Items[76];
            // Item 76 gains a record when it is empty or when record 1's sequence type is
            // non-zero. The new record's values come from AddRecord, and the sort by sequence type
            // follows.
            if (datItemDescript2.RecordCount == 0)
            {
                datItemDescript2.AddRecord();
            }
            else if (datItemDescript2.Fields["DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE"].get_ValueLong(1) != 0)
            {
                datItemDescript2.AddRecord();
            }
            datItemDescript2.SortValuesByField("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE");
            IdbItem datItemDescript3 = provider.Items[66];
            // For item 66, the appended record has its type and sig-sys ID set to 0 explicitly
            // before sorting by sig-sys ID, then type. The test reads record 1, so the item is
            // expected to hold at least one record.
            if (datItemDescript3.Fields["DTMFNetworkPresetSeqType"].get_ValueLong(1) != 0)
            {
                int newRecordNumber = datItemDescript3.AddRecord();
                datItemDescript3.Fields["DTMFNetworkPresetSeqType"].set_ValueLong(newRecordNumber, 0);
                datItemDescript3.Fields["DTMFNetworkPresetSeqSigSysID"].set_ValueLong(newRecordNumber, 0);
            }
            datItemDescript3.SortValuesByField("DTMFNetworkPresetSeqSigSysID", "DTMFNetworkPresetSeqType");
            IdbItem datItemDescript4 = provider.Items[1129];
            datItemDescript4.SortValuesByField("DSDBM_PRESET_CALL_ZONE_REF", "DSDBM_PRESET_CALL_CHANNEL_REF", "DSDBM_DTMF_CHANNEL_PRESET_CALL_ID");
            // DTMF sets item 65's sort order before that item is sorted by its sig-sys ID and
            // sequence type.
            TierSupport.gobjLocalTier.DTMF.SetChanPresetSortOrder(provider.Items[65]);
            IdbItem datItemDescript5 = provider.Items[65];
            datItemDescript5.SortValuesByField("DTMFChannelPresetSeqSigSysID", "DTMFChannelPresetSeqType");
            IdbItem datItemDescript6 = provider.Items[68];
            datItemDescript6.SortValuesByField("DTMFPatchSeqNetworkID", "DTMFPatchSeqSequenceType");
            if (provider.Items.Exists(143))
            {
                IdbItem datItemDescript7 = provider.Items[143];
                datItemDescript7.SortValuesByField("DSDBM_CONV_ANI_DECODE_NETWORK_ID", "DSDBM_CONV_ANI_DECODE_SEQUENCE_UI");
            }
            return true;
        }
        /// <summary>
        /// Grid IDs are matched case-sensitively, unlike the UIID switches. Zones move through the
        /// common Zones helper to the row above. The GPS and time-zone grids move their item's
        /// record, then ask the messenger to refresh the grid so the new order shows.
        /// </summary>
        public void MoveRecordUpByGridId(string gridId, int currentRow)
        {
            switch (gridId)
            {
                case "Zones":
                    {
                        XpaCore.CommonTier.Zones zones = new XpaCore.CommonTier.Zones();
                        zones.MoveZone(_primaryTier.CurrentProvider, _primaryTier.Messenger, currentRow, currentRow - 1);
                        break;
                    }
                case "GpsDisplayOptions":
                    _primaryTier.CurrentProvider.Items[1070].MoveRecordUp(currentRow);
                    _primaryTier.Messenger.RefreshGridByUIID("DSDBM_GPS_DISPLAY_OPTION");
                    break;
                case "TimeZoneDisplay":
                    _primaryTier.CurrentProvider.Items[93].MoveRecordUp(currentRow);
                    _primaryTier.Messenger.RefreshGridByUIID("DSDBM_TIME_ZONE_LABEL");
                    break;
                default:
                    // Unlisted grids go to the delegate only when one was set; otherwise the
                    // request does nothing.
                    if (_delegateTier != null)
                    {
                        _delegateTier.ProviderOwner.MoveRecordUpByGridId(gridId, currentRow);
                    }
                    break;
            }
        }

        /// <summary>
        /// Same routing as MoveRecordUpByGridId, except the zone target is one row below.
        /// </summary>
        public void MoveRecordDownByGridId(string gridId, int currentRow)
        {
            switch (gridId)
            {
                case "Zones":
                    {
                        XpaCore.CommonTier.Zones zones = new XpaCore.CommonTier.Zones();
                        zones.MoveZone(_primaryTier.CurrentProvider, _primaryTier.Messenger, currentRow, currentRow + 1);
                        break;
                    }
                case "GpsDisplayOptions":
                    _primaryTier.CurrentProvider.Items[1070].MoveRecordDown(currentRow);
                    _primaryTier.Messenger.RefreshGridByUIID("DSDBM_GPS_DISPLAY_OPTION");
                    break;
                case "TimeZoneDisplay":
                    _primaryTier.CurrentProvider.Items[93].MoveRecordDown(currentRow);
                    _primaryTier.Messenger.RefreshGridByUIID("DSDBM_TIME_ZONE_LABEL");
                    break;
                default:
                    if (_delegateTier != null)
                    {
                        _delegateTier.ProviderOwner.MoveRecordDownByGridId(gridId, currentRow);
                    }
                    break;
            }
        }
        #endregion
    }
}
