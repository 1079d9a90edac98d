/*
 * Decides whether a new record may be added to a given data item of a tier, and shows a warning
 * when it refuses. AddRecord switches on the item identifier. Some items are always allowed, some
 * hand the decision to a helper reached through TierSupport.gobjLocalTier, and the rest compare
 * record counts on tier.CurrentProvider.Items against fixed caps or each item's MaxRecords.
 * ChannelCount8200 supplies the channel total used by the channel and zone checks. Where a refusal
 * is explained, the Resources text and a string array of token values go to tier.Messenger.MsgBox
 * before false is returned.
 */
namespace Tiers.T8200
{
    using System;
    using System.Runtime.CompilerServices;
    using Microsoft.VisualBasic;
    using Garteno.DataSchema;
    using TerminalSupportSoftwareResources.Properties;
    using Tiers;
    using Types;

    /// <summary>
    /// Holds only static members and keeps no state of its own; every count is read fresh from the
    /// tier's current provider on each call.
    /// </summary>
    internal static class modvalT8200AddRecord
    {
        /// <summary>
        /// Returns true when one more record of itemNumber may be added and false otherwise.
        /// recordCount is passed on only to the NIC-record and talkgroup validators. Item
        /// identifiers not listed in the switch fall through to the final return and are refused.
        /// </summary>
        public static bool AddRecord(dsdbm_items_main itemNumber, int recordCount, Itier tier, Itier delegateTier)
        {
            string Message = string.Empty;
            switch (itemNumber)
            {
                case dsdbm_items_main.fifth_channel_table:
                    // Compares the total from ChannelCount8200, which also includes channels
                    // stored in zones other than the current one, with item 5's MaxRecords; at or
                    // above that limit the add is refused.
                    if (ChannelCount8200(tier) >= tier.CurrentProvider.Items[5].MaxRecords)
                    {
                        Message = Resources.TheMaximumNumberOf_Tk0_AllowedForThe_Tk1_Is_Tk2_;
                        // The three array entries fill the message's Tk0, Tk1 and Tk2 tokens in
                        // order: the item description, the tier name and the limit as text.
                        tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[] { tier.CurrentProvider.Items[5].Description, tier.TierName, tier.CurrentProvider.Items[5].MaxRecords.ToString() });
                        return false;
                    }
                    return true;

                case dsdbm_items_main.sixteenth_scangroup_table:
                    {
                        // Scan groups have a fixed cap of 300 that does not depend on any
                        // MaxRecords value. The same literal appears in this message and in the
                        // zone check below, so a change to the cap must be made in each place.
                        if (TierSupport.gobjLocalTier.ScanGroups.GroupCount(tier) >= 300)
                        {
                            Message = Resources.TheMaximumNumberOf_Tk0_AllowedInThe_Tk1_Is_Tk2_;
                            tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[] { "Scan Groups", "TM8200", Convert.ToString(300) });
                            return false;
                        }
                        // A new scan group is also refused when the members already stored across
                        // all groups have reached item 0x12's MaxRecords, even though the new
                        // group itself holds no members yet.
                        int maxMembers = tier.CurrentProvider.Items[0x12].MaxRecords;
                        if (TierSupport.gobjLocalTier.ScanGroups.GroupMemberCountAllGroups(tier, -1) >= maxMembers)
                        {
                            Message = Resources.TheMaximumNumberOfScanGroupMembersAllowedAcrossAllScanGroupsIs_Tk0_NoMoreScanGroupsCanBeAddedUnlessO;
                            tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[] { maxMembers.ToString() });
                            return false;
                        }
                        return true;
                    }

                case dsdbm_items_main.eighteenth_scangroup_members_table:
                    {
                        // Members need a parent group, so when item 0x10 has no records the add is
                        // refused before any limit is looked at.
                        if (tier.CurrentProvider.Items[0x10].RecordCount == 0)
                        {
                            Message = Resources.PleaseAddAScanGroupBeforeAddingScanGroupMembers;
                            tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[0]);
                            return false;
                        }
                        // The fixed limit of 50 is compared with item 0x12's RecordCount as the
                        // provider reports it; at 50 or more the add is refused.
                        if (tier.CurrentProvider.Items[0x12].RecordCount >= 50)
                        {
                            Message = Resources.TheMaximumNumberOfScanGroupMembersAllowedInAScanGroupIs_Tk0_;
                            tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[] { Convert.ToString(50) });
                            return false;
                        }
                        int maxMembers = tier.CurrentProvider.Items[0x12].MaxRecords;
                        // After the fixed test, the total across all groups is checked against
                        // item 0x12's MaxRecords, the same bound the scan-group case uses, so
                        // either limit alone can block the add.
                        if (TierSupport.gobjLocalTier.ScanGroups.GroupMemberCountAllGroups(tier, -1) >= maxMembers)
                        {
                            Message = Resources.TheMaximumNumberOfScanGroupMembersAllowedAcrossAllScanGroupsIs_Tk0_;
                            tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[] { maxMembers.ToString() });
                            return false;
                        }
                        return true;
                    }

                // Items like this one have no add-time condition here and are always allowed.
                case dsdbm_items_main.twenty_first_wan_call_control:
                    return true;

                case dsdbm_items_main.twenty_sixth_mdc_ani_list:
                    // This and the other delegating cases return the helper's answer unchanged and
                    // show no message from this method.
                    return TierSupport.gobjLocalTier.MDCAniList.OnValidateAddANIList(tier);

                case dsdbm_items_main.twenty_ninth_aux_io:
                    return true;

                case dsdbm_items_main.thirty_seventh_dtmf_decode:
                    return true;

                case dsdbm_items_main.fortieth_visiting_radios:
                    return true;

                case dsdbm_items_main.forty_fifth_gps_report_triggers:
                    // Adding a GPS report trigger is allowed only when the validator reports the
                    // UI element with this ID as enabled at index 1.
                    return tier.Validator.GetEnabledStatebyUIID("DSDBM_GPS_REPORT_TRIGGERS_PROFILE_LABEL", 1);

                case dsdbm_items_main.sixty_fourth_dtmf_network_table:
                    return true;

                case dsdbm_items_main.eightieth_global_preset:
                    return TierSupport.gobjLocalTier.GlobalPresets.CanAddGlobalPreset(tier);

                case dsdbm_items_main.eighty_first_relink_control:
                    return true;

                case dsdbm_items_main.ninety_first_tx_inhibit_control:
                    return true;

                // Both items pass when the trunked channel blocks helper allows another trunk
                // channel; only the wording of the refusal differs between them.
                case dsdbm_items_main.hundred_and_sixth_trunk_channel_block:
                case dsdbm_items_main.thousand_one_hundred_and_fourty_four_output_group_table:
                    if (TierSupport.gobjLocalTier.TrunkedChannelBlocks.CanAddTrunkChannel(tier))
                    {
                        return true;
                    }
                    if (itemNumber == dsdbm_items_main.thousand_one_hundred_and_fourty_four_output_group_table)
                    {
                        Message = Resources.TheTotalNumberOf_Tk0_AllowedAcrossAllNetworksIs_Tk1_;
                    }
                    else
                    {
                        Message = Resources.CannotAddNetworkTheTotalNumberOf_Tk0_AllowedAcrossAllNetworksIs_Tk1_;
                    }
                    // Either message receives item 100's description and item 0x478's MaxRecords
                    // as its two token values.
                    tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[] { tier.CurrentProvider.Items[100].Description, tier.CurrentProvider.Items[0x478].MaxRecords.ToString() });
                    return false;

                case dsdbm_items_main.hundred_and_forty_sixth_speech_off_timer:
                    return true;

                case dsdbm_items_main.two_hundred_and_first_talkgroup_set:
                    return TierSupport.gobjLocalTier.Talkgroups.OnValidateAddTalkgroupSet(tier);

                case dsdbm_items_main.two_hundred_and_third_call_list_id_list:
                    return TierSupport.gobjLocalTier.CallLists.OnValidateAddCallList(tier);

                case dsdbm_items_main.two_hundred_and_seventh_status_list_id_list:
                    return TierSupport.gobjLocalTier.StatusLists.OnValidateAddStatusList(tier);

                case dsdbm_items_main.thousand_two_hundred_and_nine_normal_hunt_presets:
                    return TierSupport.gobjLocalTier.MPTHuntingParams.OnAddNormalHuntChannel(tier);

                case dsdbm_items_main.thousand_two_hundred_and_ten_interrupt_hunt_presets:
                    return true;

                case dsdbm_items_main.thousand_two_hundred_and_twelve_alt_fleet_sites:
                    return true;

                case dsdbm_items_main.thousand_two_hundred_and_twenty_one_priority_scan_presets:
                    return true;

                case dsdbm_items_main.thousand_two_hundred_and_twenty_two_normal_scan_presets:
                    return true;

                case dsdbm_items_main.thousand_two_hundred_and_twenty_three_interrupt_scan_presets:
                    return true;

                case dsdbm_items_main.thousand_and_seventy_eight_stun_all_channels:
                    return true;

                case dsdbm_items_main.thousand_and_eighty_in_zone_table:
                    return true;

                case dsdbm_items_main.thousand_and_eighty_two_ch_call_select:
                    return true;

                case dsdbm_items_main.thousand_two_hundred_and_seventeen_auto_roam_control:
                    return true;

                case dsdbm_items_main.thousand_two_hundred_and_twenty_seventh_priority_monitor_control:
                    return true;

                case dsdbm_items_main.thousand_three_hundred_and_twenty_eighth_call_control:
                    return true;

                case dsdbm_items_main.thousand_one_hundred_and_forty_five_cs_hs_continuation_no_cs:
                    // recordCount reaches only this validator and the talkgroup one further down.
                    return TierSupport.gobjLocalTier.TrunkedNetwork.ValidateAddNICRecord(tier, recordCount);

                case dsdbm_items_main.thousand_one_hundred_and_nineteen_zone_table:
                    {
                        // The zone item's sort order and sequence are checked first, so this call
                        // runs even when one of the limits below then refuses the add.
                        TierSupport.gobjLocalTier.ZoneIdInvariant.CheckSortOrderAndSequence(tier.CurrentProvider.Items[1119]);
                        // Zones are refused on the same channel total as the channel case, with a
                        // message that adds that no further zones may be added.
                        if (ChannelCount8200(tier) >= tier.CurrentProvider.Items[5].MaxRecords)
                        {
                            Message = Resources.TheMaximumNumberOf_Tk0_AllowedForThe_Tk1_Is_Tk2_NoFurtherZonesMayBeAdded;
                            tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[] { tier.CurrentProvider.Items[5].Description, tier.TierName, tier.CurrentProvider.Items[5].MaxRecords.ToString() });
                            return false;
                        }
                        Iprovider provider = tier.CurrentProvider;
                        IdbItem zoneItem = provider.Items[1119];
                        // Next, the zone item's own MaxRecords caps the number of zones.
                        if (zoneItem.RecordCount >= zoneItem.MaxRecords)
                        {
                            Message = Resources.TheMaximumNumberOfZonesAllowedIs_Tk0_;
                            tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[] { zoneItem.MaxRecords.ToString() });
                            return false;
                        }
                        // When some record of item 1016 has Scantype 2 (FindLong does not return
                        // -1), each zone is counted as bringing one scan group, so item 1016's
                        // records plus the zones after the add must stay within 300. For example,
                        // 290 records and 10 zones give 290 + 11 = 301, and the add is refused.
                        // When no record has type 2 this test is skipped.
                        if (tier.CurrentProvider.Items[1016].Fields["Scantype"].FindLong(2) != -1 && tier.CurrentProvider.Items[1016].RecordCount + (zoneItem.RecordCount + 1) > 300)
                        {
                            Message = Resources.ZoneCannotBeAddedAsDoingSoWillAddAnInzoneScanGroupAndExceedTheMaximumAllowedScanGroups_Tk0_AcrossAll;
                            tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[] { 300.ToString() });
                            return false;
                        }
                        // When the zone item holds exactly one record at this point, the
                        // idle-display fields are set to 1 at index 1. These writes happen during
                        // validation rather than on a later step.
                        if (provider.Items[1119].RecordCount == 1)
                        {
                            // Only a tier named TM8200 gets the label field set; the icon field
                            // below is set for any tier.
                            if (tier.TierName == "TM8200")
                            {
                                provider.get_Field("DSDBM_CONV_ZONE_LABEL_DISPLAY_IN_IDLE").set_ValueLong(1, 1);
                            }
                            provider.get_Field("DSDBM_CONV_ZONE_ICON_DISPLAY_IN_IDLE").set_ValueLong(1, 1);
                        }
                        return true;
                    }

                case dsdbm_items_main.thousand_and_seventy_four_ch_preset_call:
                    {
                        // The current channel number is read from index 1 of the CurrentChannelNr
                        // field, and that channel's signalling type decides the check below.
                        int objChannelNr = tier.CurrentProvider.get_Field("CurrentChannelNr").get_ValueLong(1);
                        // The local-preset limit applies only when that channel's signalling type
                        // is 1; with any other type the channel preset call is allowed without
                        // counting presets.
                        if ((TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysType(tier, objChannelNr, 5) == 1) && !TierSupport.gobjLocalTier.SelcallUtils.CanAddLocalPreset(tier, LocalPresetType.elptChannelSelcall))
                        {
                            Message = Resources.TheMaximumNumberOfLocalPresetsIs100NoMoreChannelPresetCallsCanBeAddedDueToTheNumberOfChannelPresetsN;
                            tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[0]);
                            return false;
                        }
                        return true;
                    }

                case dsdbm_items_main.thousand_one_hundred_and_twenty_six_dt_nw_preset_call:
                    // With no records in item 0x40 the add is refused silently, unlike the
                    // preset-limit refusal that follows.
                    if (tier.CurrentProvider.Items[0x40].RecordCount == 0)
                    {
                        return false;
                    }
                    if (!TierSupport.gobjLocalTier.SelcallUtils.CanAddLocalPreset(tier, LocalPresetType.elptNetworkDTMF))
                    {
                        Message = Resources.TheMaximumNumberOfLocalPresetsIs100NoMoreNetworkPresetCallsCanBeAddedDueToTheNumberOfChannelPresetsN;
                        tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[0]);
                        return false;
                    }
                    return true;

                case dsdbm_items_main.thousand_one_hundred_and_twenty_five_dt_ch_preset_call:
                    {
                        int ChannelNumber = tier.CurrentProvider.get_Field("CurrentChannelNr").get_ValueLong(1);
                        // A DTMF channel preset call needs signalling type 2 on the current
                        // channel; any other type is refused with a hint to choose a DTMF
                        // signalling type first.
                        if (TierSupport.gobjLocalTier.ChannelUtils.GetChannelSigSysType(tier, ChannelNumber, 5) != 2)
                        {
                            Message = Resources.NoDtmfSignallingTypeSelectedYouCanSelectOneFromtheBasicNetworkSettingsForm;
                            tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[0]);
                            return false;
                        }
                        if (!TierSupport.gobjLocalTier.SelcallUtils.CanAddLocalPreset(tier, LocalPresetType.elptChannelDTMF))
                        {
                            Message = Resources.TheMaximumNumberOfLocalPresetsIs100NoMoreChannelPresetCallsCanBeAddedDueToTheNumberOfChannelPresetsN;
                            tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[0]);
                            return false;
                        }
                        return true;
                    }

                case dsdbm_items_main.thousand_one_hundred_and_twenty_seven_dt_nw_call_select:
                case dsdbm_items_main.thousand_one_hundred_and_twenty_eight_dt_nw_status_preset:
                    // Both items are allowed exactly when item 0x40 has at least one record, and
                    // are refused silently otherwise.
                    return tier.CurrentProvider.Items[0x40].RecordCount != 0;

                case dsdbm_items_main.thousand_two_hundred_and_sixteen_fleetsync_mc_id:
                    return TierSupport.gobjLocalTier.FleetIdentity.RequestAddANN(tier);

                case dsdbm_items_main.thousand_one_hundred_and_fifteen_status_preset:
                    // The same status helper serves both status items; the boolean is true here
                    // for status presets and false below for status-only records.
                    return TierSupport.gobjLocalTier.Statuses.CanAddStatusRecord(tier, true);

                case dsdbm_items_main.thousand_one_hundred_and_thirty_status_only:
                    return TierSupport.gobjLocalTier.Statuses.CanAddStatusRecord(tier, false);

                case dsdbm_items_main.thousand_and_one_ad_nw_preset_call:
                    if (!TierSupport.gobjLocalTier.SelcallUtils.CanAddLocalPreset(tier, LocalPresetType.elptNetworkPatchCall))
                    {
                        Message = Resources.TheMaximumNumberOfLocalPresetsIs100NoMorePatchCallsCanBeAddedDueToTheNumberOfChannelPresetsNetworkPr;
                        tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[0]);
                        return false;
                    }
                    return true;

                case dsdbm_items_main.thousand_and_seventy_six_ad_nw_preset_call:
                    if (!TierSupport.gobjLocalTier.SelcallUtils.CanAddLocalPreset(tier, LocalPresetType.elptNetworkSelcall))
                    {
                        Message = Resources.TheMaximumNumberOfLocalPresetsIs100NoMoreSelcallNetworkPresetCallsCanBeAddedDueToTheNumberOfChannelP;
                        tier.Messenger.MsgBox(Message, MsgBoxStyle.Exclamation, new string[0]);
                        return false;
                    }
                    return true;

                case dsdbm_items_main.thousand_one_hundred_and_thirty_five_conv_mode_preset:
                    return TierSupport.gobjLocalTier.MPTConventionalChannels.CanAddConvModePreset(tier);

                case dsdbm_items_main.thousand_two_hundred_and_twenty_six_mpt_status_msg:
                    return TierSupport.gobjLocalTier.MPTStatusMsg.CanAddStatusMsg(tier);

                case dsdbm_items_main.thousand_one_hundred_and_forty_three_ani_lookup:
                    return TierSupport.gobjLocalTier.AniDecode.OnAddANILookupEntry(tier);

                case dsdbm_items_main.thousand_and_ninety_eight_channel_preset_sequences:
                    return TierSupport.gobjLocalTier.DTMF.CanAddChannelPresetSequence(tier);

                case dsdbm_items_main.thousand_one_hundred_and_fifty_paging_decode_strings:
                    return true;

                case dsdbm_items_main.thousand_four_hundred_and_one_interrupt_monitor_presets:
                    return true;

                case dsdbm_items_main.thousand_two_hundred_talkgroups:
                    return TierSupport.gobjLocalTier.Talkgroups.OnValidateAddTalkgroup(tier, recordCount);

                case dsdbm_items_main.thousand_two_hundred_and_one_call_list:
                    return TierSupport.gobjLocalTier.CallLists.OnValidateAddCallID(tier);

                case dsdbm_items_main.thousand_two_hundred_and_three_status_list:
                    return TierSupport.gobjLocalTier.StatusLists.OnValidateAddStatusID(tier);

                case dsdbm_items_main.thousand_and_seventy_ch_nais_set:
                case dsdbm_items_main.thousand_one_hundred_and_seventy_four_fleet_map:
                    return true;

                case dsdbm_items_main.two_hundred_and_forty_sixth_tru_profile:
                    return tier.Validator.GetEnabledStatebyUIID("DSDBM_TRU_PROFILE_NAME", 1);
            }
            // Reached only by item identifiers with no case above, which are refused without a
            // message.
            return false;
        }

        /// <summary>
        /// Returns the channel total that is compared with item 5's MaxRecords: every record of
        /// item 5 plus the records of item 0x463 whose ZoneID differs from the current zone number.
        /// </summary>
        internal static int ChannelCount8200(Itier objTier)
        {
            IdbItem channelItem = objTier.CurrentProvider.Items[5];
            IdbItem zoneChannelItem = objTier.CurrentProvider.Items[0x463];
            // The current zone number is read from index 1 of the 1107.CurrentZoneNr field.
            int currentZoneNumber = objTier.CurrentProvider.get_Field("1107.CurrentZoneNr").get_ValueLong(1);
            int channelsInCurrentZone = 0;
            // Records are numbered from 1, so the loop runs from 1 through RecordCount inclusive.
            // With no records it does not run, and the count stays 0.
            for (int i = 1; i <= zoneChannelItem.RecordCount; i++)
            {
                if (zoneChannelItem.Fields["ZoneID"].get_ValueLong(i) == currentZoneNumber)
                {
                    channelsInCurrentZone++;
                }
            }
            // For example, with 10 records in item 0x463, 4 of them carrying the current ZoneID,
            // and 6 records in item 5, the result is (10 - 4) + 6 = 12.
            int otherZoneChannels = zoneChannelItem.RecordCount - channelsInCurrentZone;
            return (otherZoneChannels + channelItem.RecordCount);
        }
    }
}
