Imports Xunit

''' <summary>
''' List and zone helpers of the TM8200 tier, called as the screens call them.
''' </summary>
Public Class ListAndZoneHelperTests

    ''' <summary>
    ''' A message list whose messages were all deleted beforehand, used by no channel profile, may be
    ''' deleted.
    ''' </summary>
    <Fact>
    Public Sub DeleteMessageList_AllowsAListWithoutMessages()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(1107, "DSDBM_INDEX").Field("DSDBM_APCO_CURRENT_MESSAGELIST_SET_RECORD", 1).
            Item(205, "DSDBM_APCO_MESSAGELIST_SET_RECORD", initial:=2).Field("DSDBM_APCO_MESSAGELIST_SET_ID", 1).
            Item(206, "DSDBM_APCO_MESSAGEID_MEMBER_SET_RECORD", initial:=0).Field("DSDBM_APCO_MESSAGEID_MEMBER_SET_ID").Field("DSDBM_APCO_MESSAGE_ID").
            Item(20396, "DSDBM_NETWORK_APCO", initial:=0).Field("DSDBM_NETWORK_APCO_MESSAGEID_SET_ID").
            Item(1202, "DSDBM_APCO_VIRTUAL_MESSAGE_LIST", initial:=0).Field("DSDBM_APCO_VIRTUAL_MESSAGE_ID").Text("DSDBM_APCO_VIRTUAL_MESSAGEID_LABEL").
            Provider(host)
        provider.Items(205).Fields("DSDBM_APCO_MESSAGELIST_SET_ID").ValueLong(2) = 2
        Dim tier = TM8200.Tier(provider, host)

        Assert.True(New Global.T8200.clsMessageLists().OnValidateDeleteMessageList(1, tier))
        Assert.Empty(host.Prompts)
    End Sub

    ''' <summary>
    ''' A selcall address book entry on a format with one S is offered statuses 0 to 15 when its
    ''' signalling system has no escape codes: status 0 is among them.
    ''' </summary>
    <Fact>
    Public Sub NewStatuses_ASelcallEntryIsOfferedStatusZero()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(80, "DSDBM_GLOBAL_PRESETS").Field("DSDBM_GLOBAL_PRESET_CHANNEL_TYPE", 1).Field("DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE", 1).Field("DSDBM_GLOBAL_PRESET_ZONE", 1).Field("DSDBM_GLOBAL_PRESET_CHAN_GROUP", 1).
            Item(5, "DSDBM_CHANNELS").Field("ZoneID", 1).Field("DSDBM_CHANNEL_CHANNEL_NUMBER", 1).Field("ChannelIDTracker", 7).Field("ChannelNetworkIdUI").
            Item(21, "DSDBM_NETWORKS").Field("NetworkIdTracker").Field("SignallingType", 1).Field("NetworkSignallingID", 4).
            Item(29, "DSDBM_SIGNAL_SYSTEMS").Field("SignalSystemId", 4).Text("TxFormat_t9k", "S").
            Item(20432, "DSDBM_SELCALL_ESCAPE_CODES", initial:=0, uiids:=False).Field("SignalSystemId").Field("Value").
            Provider(host)
        provider.Field("TxFormat_t9k").Validation = "S"
        Dim tier = TM8200.Tier(provider, host)
        Dim statuses As New List(Of String)

        Call New Global.T8200.clsGlobalPresets().GetNewStatuses(tier, provider, 1, statuses)

        Assert.Equal({""}.Concat(Enumerable.Range(0, 16).Select(Function(n) CStr(n))), statuses)
    End Sub

    <Fact>
    Public Sub ChannelsInZone_AZoneWithoutChannelsOffersNone()
        Dim host As New Host()
        Dim provider = New TM8200Data().Item(1123, "DSDBM_CHANNELS_IN_ZONE", uiids:=False).Field("ZoneID", 1).Field("DSDBM_CHANNEL_CHANNEL_NUMBER", 7).Provider(host)
        Dim zones As New Global.T8200.clsZones()
        Dim channels As New List(Of String)

        zones.GetChannelsInZone(provider, 1, 1, channels)
        Assert.Equal({"7"}, channels)

        zones.GetChannelsInZone(provider, 2, 1, channels)
        Assert.Empty(channels)
    End Sub

End Class
