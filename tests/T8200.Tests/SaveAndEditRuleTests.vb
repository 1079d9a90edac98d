Imports Xunit

''' <summary>
''' What the tier keeps consistent when the user edits zones and lookups and when the configuration
''' is read and saved.
''' </summary>
Public Class SaveAndEditRuleTests

    ''' <summary>
    ''' The tier's own helpers (gobjLocalTier), which its read, save and validation steps call.
    ''' </summary>
    Private Shared Function LocalTier() As Object
        Return GetType(Global.T8200.clsT8200Tier).Assembly.GetType("T8200.modTierSupport").GetProperty("gobjLocalTier").GetValue(Nothing)
    End Function

    ''' <summary>
    ''' Under the manual zone assignment (2) the positions take the three smallest zone ids.
    ''' </summary>
    <Fact>
    Public Sub ChangeZoneId_ThreeWaySelectorPositionsTakeTheNewId()
        Dim host As New Host()
        Dim positions = {"DSDBM_3WAY_SWITCH_VALUE_A", "DSDBM_3WAY_SWITCH_VALUE_B", "DSDBM_3WAY_SWITCH_VALUE_C"}
        Dim provider = New TM8200Data().
            Item(1119, "DSDBM_ZONE", initial:=3).Field("ZoneID").
            Item(220, "DSDBM_PORTABLE_SELECTOR").Field("DSDBM_3WAY_SELECTOR_ZONE_ASSIGNMENT", 2).Field(positions(0)).Field(positions(1)).Field(positions(2)).
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)
        For record = 1 To 3
            provider.Field("ZoneID").ValueLong(record) = record
            provider.Field(positions(record - 1)).ValueLong(1) = record
        Next

        Call New Global.T8200.cls3WaySelector().OnChangeZoneId(tier, 7, 2)

        Assert.Equal({1, 3, 7}, positions.Select(Function(p) provider.Field(p).ValueLong(1)))
    End Sub

    ''' <summary>
    ''' Without a trunked network the interfleet network ids are not raised on read, so a read and a
    ''' save leave them as stored.
    ''' </summary>
    <Fact>
    Public Sub ReadAndSave_WithoutTrunkedNetworkKeepTheInterfleetNetworkIds()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(106, "DSDBM_MPT_NETWORKS", initial:=0).Field("DSDBM_MPT_NETWORK_IDTRACKER").
            Item(117, "DSDBM_MPT_ANN_INTERFLEET", initial:=2).Field("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID").
            Item(1217, "DSDBM_MPT_ANN_INTERFLEET_TEMP", initial:=0, uiids:=False).Field("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)
        Dim ids = provider.Items(117).Fields("DSDBM_MPT_ANN_INTERFLEET_NETWORK_ID")
        ids.ValueLong(2) = 1

        LocalTier().ANNInterfleet.OnPostRead(tier)
        LocalTier().ANNInterfleet.OnPreWrite(tier)

        Assert.Equal({0, 1}, {ids.ValueLong(1), ids.ValueLong(2)})
    End Sub

    ''' <summary>
    ''' Without a trunked network the fleet network ids are not raised on read, so a read and a save
    ''' leave them as stored.
    ''' </summary>
    <Fact>
    Public Sub ReadAndSave_WithoutTrunkedNetworkKeepTheFleetNetworkIds()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(106, "DSDBM_MPT_NETWORKS", initial:=0).Field("DSDBM_MPT_NETWORK_IDTRACKER").
            Item(116, "DSDBM_MPT_ANN_FLEET", initial:=2).Field("DSDBM_MPT_ANN_FLEET_NETWORK_ID").
            Item(1216, "DSDBM_MPT_ANN_FLEET_TEMP", initial:=0, uiids:=False).Field("DSDBM_MPT_ANN_FLEET_NETWORK_ID").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)
        Dim ids = provider.Items(116).Fields("DSDBM_MPT_ANN_FLEET_NETWORK_ID")
        ids.ValueLong(2) = 1

        LocalTier().FleetIdentity.OnPostRead(tier)
        LocalTier().FleetIdentity.OnPreWrite(tier)

        Assert.Equal({0, 1}, {ids.ValueLong(1), ids.ValueLong(2)})
    End Sub

    ''' <summary>
    ''' Without a trunked network the hunt and non-applicable channel network ids are not raised on
    ''' read, so a read and a save leave them as stored.
    ''' </summary>
    <Fact>
    Public Sub ReadAndSave_WithoutTrunkedNetworkKeepTheHuntChannelNetworkIds()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(106, "DSDBM_MPT_NETWORKS", initial:=0).Field("DSDBM_MPT_NETWORK_IDTRACKER").
            Item(109, "DSDBM_MPT_NORMAL_HUNT_CHANNELS", initial:=2).Field("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID").
            Item(1209, "DSDBM_MPT_NORMAL_HUNT_CHANNELS_TEMP", initial:=0, uiids:=False).Field("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID").
            Item(110, "DSDBM_MPT_NON_APPLICABLE_CHANNELS", initial:=2).Field("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID").
            Item(1210, "DSDBM_MPT_NON_APPLICABLE_CHANNELS_TEMP", initial:=0, uiids:=False).Field("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)
        Dim huntIds = provider.Items(109).Fields("DSDBM_MPT_NORMAL_HUNT_CHANNELS_NETWORK_ID")
        Dim nonApplicableIds = provider.Items(110).Fields("DSDBM_MPT_NON_APPLICABLE_CHANS_NETWORK_ID")
        huntIds.ValueLong(2) = 1
        nonApplicableIds.ValueLong(2) = 1

        LocalTier().MPTHuntingParams.OnPostRead(tier)
        LocalTier().MPTHuntingParams.OnPreWrite(tier)

        Assert.Equal({0, 1, 0, 1}, {huntIds.ValueLong(1), huntIds.ValueLong(2), nonApplicableIds.ValueLong(1), nonApplicableIds.ValueLong(2)})
    End Sub

    ''' <summary>
    ''' Fleet 6040 leaves 20 idents above its base, so an individual entry's highest number may be
    ''' at most 40 (or 220): both entries fail, and on Yes each takes the lowest, 20, keeping its
    ''' fleet-number digit.
    ''' </summary>
    <Fact>
    Public Sub DiallingSchemeChange_RepairedLookupEntriesKeepTheirFleetNumberDigits()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(1107, "DSDBM_INDEX").Field("DSDBM_CURRENT_MPT_NETWORK_ID", 1).
            Item(115, "DSDBM_MPT_NETWORK_PARAMS").Field("DSDBM_MPT_DIALLING_SCHEME").
            Item(1328, "DSDBM_MPT_5_DIGIT_LOOKUP_TEMP", initial:=2).Field("DSDBM_MPT_5D_HIGH_NUM_UI", 85).Field("DSDBM_MPT_5_DIGIT_LOOKUP_FLEET_TYPE").Field("DSDBM_MPT_5_DIGIT_LOOKUP_FLEET", 6040).Text("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)
        Dim accessStrings = provider.Field("DSDBM_MPT_5_DIGIT_LOOKUP_ACCESS_STRING")
        accessStrings.ValueString(1) = "230NN"
        accessStrings.ValueString(2) = "250NN"
        host.Answers.Enqueue(MsgBoxResult.Yes)

        Assert.True(LocalTier().FiveDigitLookup.ValidateAllHighestFleetNumber(tier, 0))

        Assert.Single(host.Prompts)
        Assert.Equal({20, 20}, {provider.Field("DSDBM_MPT_5D_HIGH_NUM_UI").ValueLong(1), provider.Field("DSDBM_MPT_5D_HIGH_NUM_UI").ValueLong(2)})
        Assert.Equal({"230NN", "250NN"}, {accessStrings.ValueString(1), accessStrings.ValueString(2)})
    End Sub

    ''' <summary>
    ''' Rebuilding the preset views empties the emergency sub view too: with no sequences in item
    ''' 49 it keeps none of its old rows.
    ''' </summary>
    <Fact>
    Public Sub PresetViewsRebuilt_EmergencySubViewKeepsNoOldRows()
        Dim host As New Host()
        Dim data = New TM8200Data().
            Item(1107, "DSDBM_INDEX").Field("CurrentSelcallNumber", 1).
            Item(29, "DSDBM_SELCALL", uiids:=False).Field("SelcallID", 1).
            Item(73, "DSDBM_ALPHA_LABEL", uiids:=False).Text("DSDBM_ALPHA_LABEL_LABEL").
            Item(49, "DSDBM_FREE_FORM", initial:=0, uiids:=False).Text("DSDBM_FREE_FORM_LABEL").Field("DSDBM_FREE_FORM_LABEL_REF")
        For view = 1075 To 1082
            data.Item(view, "DSDBM_VIEW_" & view, initial:=If(view = 1082, 2, 0), uiids:=False).Field("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", 1)
        Next
        Dim provider = data.Provider(host)
        Dim tier = TM8200.Tier(provider, host)

        Assert.True(LocalTier().SelcallNetworkPresets.ConstructFilteredPresetCalls(tier))

        Assert.Equal(0, provider.Items(1082).RecordCount)
    End Sub

    ''' <summary>
    ''' Rebuilding the preset views refreshes each sequence's label from its zero-based label
    ''' reference: 1 is the second alpha label.
    ''' </summary>
    <Fact>
    Public Sub PresetViewsRebuilt_ASequenceTakesTheLabelItsReferencePointsTo()
        Dim host As New Host()
        Dim data = New TM8200Data().
            Item(1107, "DSDBM_INDEX").Field("CurrentSelcallNumber", 1).
            Item(29, "DSDBM_SELCALL", uiids:=False).Field("SelcallID", 1).Text("DerivedTxFormat").
            Item(73, "DSDBM_ALPHA_LABEL", initial:=2, uiids:=False).Text("DSDBM_ALPHA_LABEL_LABEL").
            Item(49, "DSDBM_FREE_FORM", uiids:=False).Text("DSDBM_FREE_FORM_LABEL").Field("DSDBM_FREE_FORM_LABEL_REF", 1).Field("FreeFormSigSysID", 1).Field("FreeFormSeqID").Text("FreeFormSequence")
        For view = 1075 To 1082
            data.Item(view, "DSDBM_VIEW_" & view, initial:=0, uiids:=False).Field("DSDBM_SELCALL_FREE_FORM_SIG_SYSTEM_ID", 1)
        Next
        Dim provider = data.Provider(host)
        Dim tier = TM8200.Tier(provider, host)
        provider.Items(73).Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(1) = "INVALID"
        provider.Items(73).Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(2) = "Depot"

        Assert.True(LocalTier().SelcallNetworkPresets.ConstructFilteredPresetCalls(tier))

        Assert.Equal("Depot", provider.Items(49).Fields("DSDBM_FREE_FORM_LABEL").ValueString(1))
    End Sub

    ''' <summary>
    ''' A network's lone worker status takes the alpha label its status ID member points to (a
    ''' zero-based pointer: 1 is the second label).
    ''' </summary>
    <Fact>
    Public Sub LoneWorkerStatusLabel_IsTheMembersAlphaLabel()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(21, "DSDBM_NETWORKS").Field("DSDBM_NETWORK_STATUSID_SET_ID", 1).
            Item(200, "DSDBM_APCO_NETWORK").Field("DSDBM_NETWORK_APCO_LONEWORKER_STATUS", 1).Text("DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL").
            Item(208, "DSDBM_STATUSID_MEMBER_SET", uiids:=False).Field("DSDBM_STATUSID_LABEL_POINTER", 1).Field("DSDBM_STATUSID_MEMBER_SET_ID", 1).Field("DSDBM_STATUS_ID", 1).
            Item(73, "DSDBM_ALPHA_LABEL", initial:=2, uiids:=False).Text("DSDBM_ALPHA_LABEL_LABEL", "Man down").
            Provider(host)

        Assert.True(New Global.T8200.clsStatusLists().GetChannelProfileLoneWorkerStatus(Nothing, provider, "DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL", 1))

        Assert.Equal("Man down", provider.Field("DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL").ValueString(1))
    End Sub

    ''' <summary>
    ''' Status IDs count from 1 in each list, so the member read is the one of the network's own
    ''' list (2) with the lone worker status ID, not the member record of that number.
    ''' </summary>
    <Fact>
    Public Sub LoneWorkerStatusLabel_IsReadFromTheNetworksOwnStatusList()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(21, "DSDBM_NETWORKS").Field("DSDBM_NETWORK_STATUSID_SET_ID", 2).
            Item(200, "DSDBM_APCO_NETWORK").Field("DSDBM_NETWORK_APCO_LONEWORKER_STATUS", 1).Text("DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL").
            Item(208, "DSDBM_STATUSID_MEMBER_SET", initial:=2, uiids:=False).Field("DSDBM_STATUSID_LABEL_POINTER").Field("DSDBM_STATUSID_MEMBER_SET_ID").Field("DSDBM_STATUS_ID", 1).
            Item(73, "DSDBM_ALPHA_LABEL", initial:=3, uiids:=False).Text("DSDBM_ALPHA_LABEL_LABEL").
            Provider(host)
        Dim members = provider.Items(208)
        members.Fields("DSDBM_STATUSID_MEMBER_SET_ID").ValueLong(1) = 1
        members.Fields("DSDBM_STATUSID_LABEL_POINTER").ValueLong(1) = 2
        members.Fields("DSDBM_STATUSID_MEMBER_SET_ID").ValueLong(2) = 2
        members.Fields("DSDBM_STATUSID_LABEL_POINTER").ValueLong(2) = 1
        provider.Items(73).Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(2) = "Man down"
        provider.Items(73).Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(3) = "Other"

        Assert.True(New Global.T8200.clsStatusLists().GetChannelProfileLoneWorkerStatus(Nothing, provider, "DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL", 1))

        Assert.Equal("Man down", provider.Field("DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL").ValueString(1))
    End Sub

    ''' <summary>
    ''' Changing the preset channel of group 1 in zone 1 resets, on Yes, the signalling of the
    ''' address book entries on that group only: an entry on group 1 of zone 2 keeps its selcall.
    ''' </summary>
    <Fact>
    Public Sub PresetChannelChange_EntriesOnTheSameGroupNumberOfAnotherZoneKeepTheirSignalling()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(16, "DSDBM_GROUP", initial:=2, uiids:=False).Field("GroupIDTracker").Field("DSDBM_GROUP_GROUP_NUMBER_UI", 1).Field("ZoneID").
            Item(80, "DSDBM_GLOBAL_PRESETS", initial:=2).Field("DSDBM_GLOBAL_PRESET_CHANNEL_TYPE", 2).Field("DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE", 1).Field("DSDBM_GLOBAL_PRESET_ZONE").Field("DSDBM_GLOBAL_PRESET_CHAN_GROUP", 1).
                Text("DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL").Text("DSDBM_GLOBAL_PRESET_CALL_SEQUENCE").Text("RepeaterBurstSeq").Text("CallerIDBurstSeq").Text("TXCallBurstSeq").Text("StatusBurstSeq").
                Text("DSDBM_GLOBAL_PRESET_LINE_CAPTURE").Text("DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE").Text("DSDBM_GLOBAL_PRESET_LINE_RELEASE").Text("DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)
        For record = 1 To 2
            provider.Items(16).Fields("GroupIDTracker").ValueLong(record) = record
            provider.Items(16).Fields("ZoneID").ValueLong(record) = record
            provider.Field("DSDBM_GLOBAL_PRESET_ZONE").ValueLong(record) = record
        Next
        host.Answers.Enqueue(MsgBoxResult.Yes)

        Assert.True(New Global.T8200.clsGlobalPresets().ValidatePresetChannel(tier, 1))

        Assert.Single(host.Prompts)
        Assert.Equal({0, 1}, {provider.Field("DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE").ValueLong(1), provider.Field("DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE").ValueLong(2)})
    End Sub

    ''' <summary>
    ''' On read, the home label whose value a digital output control status (type 3, output 1 on)
    ''' of the home system uses moves into item 1132: the control statuses carry the system's
    ''' signal system id (2), not its selcall id (5).
    ''' </summary>
    <Fact>
    Public Sub HomeStatuses_DigitalOutputLabelMovesForTheSystemsSignalSystemId()
        Dim host As New Host()
        Dim data = New TM8200Data().
            Item(29, "DSDBM_SELCALL", uiids:=False).Field("DSDBM_SELCALL_USE_STATUS_LABELS", 1).Field("SelcallID", 5).Field("SignalSystemId", 2).
            Item(32, "DSDBM_SELCALL_CONTROL_STATUS", uiids:=False).Field("SignalSystemId", 2).Field("Type", 3).Field("Value", 4).
            Item(77, "DSDBM_HOME_STATUS_LABELS", uiids:=False).Field("DSDBM_HOME_STATUS_LABELS_VALUE", 4).Text("DSDBM_HOME_STATUS_LABELS_LABEL").Field("DSDBM_HOME_STATUS_LABELS_ALPHA_REF").
            Item(73, "DSDBM_ALPHA_LABEL", uiids:=False).Text("DSDBM_ALPHA_LABEL_LABEL", "Gate open").
            Item(1115, "DSDBM_ITEM_1115", initial:=0, uiids:=False).Field("ValueTracker").
            Item(1130, "DSDBM_ITEM_1130", initial:=0, uiids:=False).Field("DSDBM_HOME_STATUS_VALUE").Text("DSDBM_HOME_STATUS_LABEL")
        For view = 1131 To 1132
            data.Item(view, "DSDBM_ITEM_" & view, initial:=0, uiids:=False).Field("DSDBM_HOME_PROGIO_STATUS_VALUE").Text("DSDBM_HOME_PROGIO_STATUS_LABEL").Field("DSDBM_SELCALL_CTRL_STATUS_TYPE")
        Next
        Dim provider = data.Provider(host)
        Dim tier = TM8200.Tier(provider, host)

        Assert.True(LocalTier().Statuses.ConstructHomeStatuses(tier))

        Assert.Equal(0, provider.Items(77).RecordCount)
        Assert.Equal("Gate open", provider.Items(1132).Fields("DSDBM_HOME_PROGIO_STATUS_LABEL").ValueString(1))
    End Sub

    ''' <summary>
    ''' On read, an address book entry on a channel takes the network ID of the channel's network
    ''' (its NetworkIDTracker, 5), not the network's record number (2).
    ''' </summary>
    <Fact>
    Public Sub ReadGlobalPresets_AChannelEntryTakesItsNetworksId()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(21, "DSDBM_NETWORKS", initial:=2, uiids:=False).Field("NetworkIDTracker").
            Item(5, "DSDBM_CHANNELS", uiids:=False).Field("ChannelNetworkIdUI", 5).
            Item(7, "DSDBM_CHANNEL_IN_ZONE", uiids:=False).Field("DSDBM_CIB_CHANNEL_NUMBER", 1).Field("DSDBM_CIB_ZONE_ID", 1).Field("CibChannelRec").
            Item(68, "DSDBM_PATCH_AND_DTMF_SEQUENCE", initial:=0, uiids:=False).Field("DTMFPatchSeqSequenceType").
            Item(76, "DSDBM_SELCALL_CALL_FORMAT", initial:=0, uiids:=False).Field("DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE").
            Item(80, "DSDBM_GLOBAL_PRESETS").Field("DSDBM_GLOBAL_PRESET_CHANNEL_TYPE", 4).Field("DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE").Field("DSDBM_GLOBAL_PRESET_DEFAULT_CHANNEL").Field("DSDBM_GLOBAL_PRESET_STATUS_VALUE").
                Text("DSDBM_GLOBAL_PRESET_STATUS_VALUE_VIRTUAL").Field("DSDBM_GLOBAL_PRESET_CHAN_GROUP").Field("DSDBM_GLOBAL_PRESET_ZONE").Field("DSDBM_GLOBAL_PRESET_NETWORK_ID").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)
        provider.Items(21).Fields("NetworkIDTracker").ValueLong(1) = 1
        provider.Items(21).Fields("NetworkIDTracker").ValueLong(2) = 5

        Call New Global.T8200.clsGlobalPresets().LoadVirtualFields(provider, tier)

        Assert.Equal(5, provider.Field("DSDBM_GLOBAL_PRESET_NETWORK_ID").ValueLong(1))
    End Sub

    ''' <summary>
    ''' A new channel for an address book entry stores the network ID of the channel's network
    ''' (its NetworkIDTracker in the networks item, 5).
    ''' </summary>
    <Fact>
    Public Sub UpdateNetworkId_StoresTheNetworkIdOfTheChannelsNetwork()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(21, "DSDBM_NETWORKS", initial:=2, uiids:=False).Field("NetworkIDTracker").
            Item(5, "DSDBM_CHANNELS", uiids:=False).Field("ZoneID", 1).Field("DSDBM_CHANNEL_CHANNEL_NUMBER", 1).Field("ChannelIDTracker", 7).Field("ChannelNetworkIdUI", 5).
            Item(80, "DSDBM_GLOBAL_PRESETS").Field("DSDBM_GLOBAL_PRESET_NETWORK_ID").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)
        provider.Items(21).Fields("NetworkIDTracker").ValueLong(1) = 1
        provider.Items(21).Fields("NetworkIDTracker").ValueLong(2) = 5

        Assert.True(New Global.T8200.clsGlobalPresets().UpdateNetworkId(tier, 1, 1, Garteno.DataSchema.pscmgp_globalPresetsChannelType_t.pscm_globalpresetschan_type_channels_Only, provider.Items(80), 1))
        Assert.Equal(5, provider.Field("DSDBM_GLOBAL_PRESET_NETWORK_ID").ValueLong(1))
    End Sub

End Class
