Imports Xunit
Imports SharedResources = TerminalSupportSoftwareResources.Properties.Resources

''' <summary>
''' Lookups and the work the TM8200 tier does after an edit or before a write, called as the
''' screens and the write call them.
''' </summary>
Public Class LookupAndPostAddTests

    ''' <summary>
    ''' Tx processing may not be turned off for a control status whose value a fixed-format status
    ''' burst uses (here value 7, burst "07"); turning it on is always allowed.
    ''' </summary>
    <Fact>
    Public Sub ControlStatusTx_TurningOffIsRefusedWhileAStatusBurstUsesTheValue()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(1115, "DSDBM_ITEM_1115", uiids:=False).Field("ValueTracker", 7).
            Item(1104, "DSDBM_STATUS_BURST", uiids:=False).Text("BurstSequence", "07").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)

        Dim txOff As Object = 0
        Assert.False(tier.Validator.ValidatingByUIID("ControlStatusTx", txOff, 1))
        Assert.Equal(String.Format(SharedResources.TxProcessingMustBeYesForThisControlStatusValue_Tk0_AsThereIsAFixedFormatStatusBurstThatUsesThatValue, 7), host.Prompts.Single())

        Dim txOn As Object = 1
        Assert.True(tier.Validator.ValidatingByUIID("ControlStatusTx", txOn, 1))
        Assert.Single(host.Prompts)
    End Sub

    ''' <summary>
    ''' ANI decode entries that the user deleted, all of them, from one network stay deleted when
    ''' the navigator moves to another network and back.
    ''' </summary>
    <Fact>
    Public Sub AniDecode_EntriesAllDeletedDoNotComeBackAfterMovingToAnotherNetwork()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(1107, "DSDBM_INDEX").Field("CurrentNetworkNr", 1).
            Item(21, "DSDBM_NETWORKS", initial:=2).Field("NetworkIdTracker").
            Item(143, "DSDBM_CONV_ANI_DECODE_LOOKUP", initial:=2).Field("DSDBM_CONV_ANI_DECODE_NETWORK_ID").
            Item(1143, "DSDBM_CONV_ANI_DECODE_CMN", initial:=0, uiids:=False).Field("DSDBM_CONV_ANI_DECODE_NETWORK_ID").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)
        provider.Items(21).Fields("NetworkIdTracker").ValueLong(2) = 1
        Dim aniDecode As New Global.T8200.clsANILookup()

        aniDecode.OnChangeNetworkNavigator(tier, 2)
        provider.Field("CurrentNetworkNr").ValueLong(1) = 2
        aniDecode.OnChangeNetworkNavigator(tier, 1)

        Assert.Equal({0, 0}, {provider.Items(143).RecordCount, provider.Items(1143).RecordCount})
    End Sub

    ''' <summary>
    ''' A new Tx format of a signalling system rebuilds the call sequences of its selcall address
    ''' book entries only: a DTMF entry (signalling type 3) on a channel of that system keeps its own.
    ''' </summary>
    <Fact>
    Public Sub TxFormatChange_ADtmfAddressBookEntryKeepsItsSequence()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(29, "DSDBM_SIGNAL_SYSTEMS").Field("SignalSystemId", 4).
            Item(21, "DSDBM_NETWORKS").Field("NetworkIdTracker").Field("NetworkSignallingID", 4).
            Item(5, "DSDBM_CHANNELS").Field("ZoneID", 1).Field("DSDBM_CHANNEL_CHANNEL_NUMBER", 1).Field("ChannelIDTracker", 7).Field("ChannelNetworkIdUI").
            Item(80, "DSDBM_GLOBAL_PRESETS").Field("DSDBM_GLOBAL_PRESET_CHANNEL_TYPE", 1).Field("DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE", 3).Field("DSDBM_GLOBAL_PRESET_ZONE", 1).Field("DSDBM_GLOBAL_PRESET_CHAN_GROUP", 1).
                Text("DSDBM_GLOBAL_PRESET_CALL_SEQUENCE", "123").Text("RepeaterBurstSeq").Text("TXCallBurstSeq").Text("CallerIDBurstSeq").Text("StatusBurstSeq").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)

        Call New Global.T8200.clsGlobalPresets().UpdateSequencesUsingSigSys(tier, "R", 1)

        Assert.Equal("123", provider.Field("DSDBM_GLOBAL_PRESET_CALL_SEQUENCE").ValueString(1))
    End Sub

    ''' <summary>
    ''' Building the alpha labels of a zone with one channel writes the null, zone and channel
    ''' labels and reports success.
    ''' </summary>
    <Fact>
    Public Sub AlphaLabels_AZoneWithAChannelIsBuiltAndReportedAsDone()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(34, "DSDBM_SPECS", uiids:=False).Text("DSDBM_SPECS_TORSO_NAME").
            Item(79, "DSDBM_GLOBAL_LIST", initial:=50, uiids:=False).Field("DSDBM_GLOBAL_LIST_POINTER").
            Item(73, "DSDBM_ALPHA_LABEL", initial:=0, uiids:=False).Field("DSDBM_ALPHA_LABEL_ID").Text("DSDBM_ALPHA_LABEL_LABEL").Field("DSDBM_ALPHA_LABEL_NEXT_ITEM").Field("DSDBM_ALPHA_LABEL_PREV_ITEM").Field("DSDBM_ALPHA_LABEL_REF_ITEM_ID").Field("DSDBM_ALPHA_LABEL_TYPE").
            Item(1119, "DSDBM_ZONE", uiids:=False).Field("ZoneID", 1).Text("ZoneLabel", "North").
            Item(5, "DSDBM_CHANNELS", uiids:=False).Field("ZoneID", 1).Field("DSDBM_CHANNEL_CHANNEL_NUMBER", 1).Field("HiddenChannel").Text("ChannelLabel", "Depot").
            Item(16, "DSDBM_GROUP", initial:=0, uiids:=False).Field("DSDBM_GROUP_LABEL_REF").Field("ScanType").Text("GroupLabel").Field("DSDBM_GROUP_GROUP_NUMBER_UI").Field("ZoneID").
            Item(7, "DSDBM_CHANNEL_IN_ZONE", uiids:=False).Field("CibChannelBlockRec").Field("CibChannelRec").Field("DSDBM_CIB_CHANNEL_NUMBER", 1).Field("DSDBM_CIB_LABEL_REF").Field("DSDBM_CIB_ZONE_ID", 1).
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)

        Assert.True(New Global.T8200.clsZoneChannels().ConstructAlphaLabels(tier, provider))
        Dim labels = provider.Items(73).Fields("DSDBM_ALPHA_LABEL_LABEL")
        Assert.Equal({"INVALID", "North", "Depot"}, Enumerable.Range(1, labels.RecordCount).Select(Function(r) labels.ValueString(r)))
    End Sub

    ''' <summary>
    ''' The digital output status combo lists the current system's digital output control status
    ''' values (type 3, output 1 on), found by its signal system id (2), not its selcall id (5).
    ''' </summary>
    <Fact>
    Public Sub DigitalOutputStatuses_AreThoseOfTheCurrentSystemsSignalSystemId()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(1107, "DSDBM_INDEX").Field("CurrentSelcallNumber", 1).
            Item(29, "DSDBM_SELCALL", uiids:=False).Field("SelcallID", 5).Field("SignalSystemId", 2).
            Item(32, "DSDBM_SELCALL_CONTROL_STATUS", uiids:=False).Field("SignalSystemId", 2).Field("Type", 3).Field("Value", 4).
            Item(1131, "DSDBM_ITEM_1131").Field("DSDBM_HOME_PROGIO_STATUS_VALUE", mapping:=629).
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)

        Dim values As New List(Of String)
        Assert.True(tier.ProviderOwner.GetComboItemsByUIID(provider, "DSDBM_HOME_PROGIO_STATUS_VALUE", 1, values))
        Assert.Equal({"4"}, values)
    End Sub

End Class
