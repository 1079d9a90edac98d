' Each test builds an in-memory TM8200 data set with the TM8200Data builder (items by number and
' name, then their numeric Field and Text columns, with record counts set by initial), turns it
' into a provider bound to a Host, and wraps both with TM8200.Tier. The checks then call the
' tier's validator or a T8200 helper class the way a screen would, and assert the returned flag.
' They also assert what the host collected in Prompts, which grows across calls on the same host.
' A later count therefore shows whether a second call added a message.
Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports Xunit

''' <summary>
''' Field and form validation through the tier's validator, as the screens call it.
''' </summary>
Public Class ValidationTests

    <Fact>
    Public Sub FieldValidation_RefusesAnFfskPacketOverItsLimitAndAcceptsOneWithin()
        Dim host As New Host()
        ' The channel record sets modulation scheme 1 and a stored packet size of 20; the expected
        ' message is the FFSK one with limit 46.
        Dim provider = New TM8200Data().Item(81, "DSDBM_TDMA_CHANNELS").Field("DSDBM_TDMA_MOD_SCHEME", 1).Field("DSDBM_TDMA_CHANNEL_PACKET_SIZE", 20).Provider(host)
        Dim tier = TM8200.Tier(provider, host)

        Dim tooLarge As Object = 47
        Assert.False(tier.Validator.ValidatingByUIID("DSDBM_TDMA_CHANNEL_PACKET_SIZE", tooLarge, 1))
        Assert.Equal(String.Format(Resources.PacketSizeCannotBeMoreThan_Tk0_IfModulationSchemeIsFfsk, 46), host.Prompts.Single())

        Dim largest As Object = 46
        ' 46 passes and the prompt count stays at one, so the limit is inclusive and the earlier
        ' refusal was caused only by 47.
        Assert.True(tier.Validator.ValidatingByUIID("DSDBM_TDMA_CHANNEL_PACKET_SIZE", largest, 1))
        Assert.Single(host.Prompts)
    End Sub

    ''' <summary>
    ''' The refused values fall between accepted ones: 5 lies between 0 and 254, and 270 and 330 lie
    ''' below 360. So acceptance is not a single min-to-max range, and each refusal raises exactly
    ''' one prompt.
    ''' </summary>
    <Theory>
    <InlineData(0, True)>
    <InlineData(5, False)>
    <InlineData(254, True)>
    <InlineData(270, False)>
    <InlineData(330, False)>
    <InlineData(360, True)>
    Public Sub FieldValidation_MptCallTimeLimitsTakeTheirRangesAndSteps(limit As Integer, valid As Boolean)
        Dim host As New Host()
        ' Only a radio specifications record with an empty Band_t9k field is present, so the
        ' outcome comes from the entered limit alone.
        Dim tier = TM8200.Tier(New TM8200Data().Item(3, "DSDBM_RADIO_SPECIFICATIONS").Field("Band_t9k").Provider(host), host)

        Dim value As Object = limit
        Assert.Equal(valid, tier.Validator.ValidatingByUIID("DSDBM_MPT_DEFAULT_CALL_TIME_LIMIT", value, 1))
        Assert.Equal(If(valid, 0, 1), host.Prompts.Count)
    End Sub

    <Fact>
    Public Sub FieldValidation_RefusesASyncSequenceThatIsNotHexWithinFfff()
        Dim host As New Host()
        Dim tier = TM8200.Tier(New TM8200Data().Item(125, "DSDBM_MPT_DATA_PARAMS").Text("DSDBM_MPT_NETWORK_SYND_SEQUENCE_HEX").Provider(host), host)

        ' Five hex digits exceed FFFF, the largest four-digit value, and give the fixed range
        ' message with no argument.
        Dim tooLarge As Object = "12345"
        Assert.False(tier.Validator.ValidatingByUIID("DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX", tooLarge, 1))
        Assert.Equal(Resources.TheSyncSequenceMustBeAHexValueWithin0ToFfff, host.Prompts.Single())

        Dim largest As Object = "FFFF"
        Assert.True(tier.Validator.ValidatingByUIID("DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX", largest, 1))
        Assert.Single(host.Prompts)
    End Sub

    ''' <summary>
    ''' A sequence typed into a new, empty DTMF preset sequence row is not given to the channel
    ''' preset calls and DTMF address book entries left without a sequence.
    ''' </summary>
    <Fact>
    Public Sub FieldValidation_ANewDtmfPresetSequenceLeavesCallsWithoutASequenceAlone()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(1107, "DSDBM_INDEX").Field("CurrentDTMFNr", 4).
            Item(65, "DSDBM_DTMF_CHANNEL_PRESETS").Text("DTMFPresetSequence").
            Item(21, "DSDBM_NETWORKS").Field("NetworkIdTracker").Field("SignallingType", 2).Field("NetworkSignallingID", 4).
            Item(5, "DSDBM_CHANNELS").Field("ZoneID", 1).Field("DSDBM_CHANNEL_CHANNEL_NUMBER", 1).Field("ChannelIDTracker", 7).Field("ChannelNetworkIdUI").
            Item(1123, "DSDBM_CHANNELS_IN_ZONE", uiids:=False).Field("ZoneID", 1).Field("DSDBM_CHANNEL_CHANNEL_NUMBER", 1).Field("ChannelNetworkIdUI").
            Item(1129, "DSDBM_DTMF_CHANNEL_PRESET_CALLS", uiids:=False).Field("DSDBM_PRESET_CALL_ZONE_REF", 1).Field("DSDBM_PRESET_CALL_CHANNEL_REF", 1).Text("DSDBM_DTMF_CHANNEL_PRESET_SEQ_SEQUENCE_UI").
            Item(1125, "DSDBM_DTMF_CHANNEL_PRESET_CALLS_VIEW", initial:=0, uiids:=False).Text("DSDBM_DTMF_CHANNEL_PRESET_SEQ_SEQUENCE_UI").
            Item(80, "DSDBM_GLOBAL_PRESETS").Field("DSDBM_GLOBAL_PRESET_CHANNEL_TYPE", 1).Field("DSDBM_GLOBAL_PRESET_SIGNALLING_TYPE", 3).Field("DSDBM_GLOBAL_PRESET_ZONE", 1).Field("DSDBM_GLOBAL_PRESET_CHAN_GROUP", 1).
                Text("DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE").Text("DSDBM_GLOBAL_PRESET_CALL_SEQUENCE").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)

        ' The current DTMF number is 4 and the entered sequence is "5#". The preset call row and
        ' the address book entry are both read at record 1, and both must still be empty
        ' afterwards with no prompt.
        Dim sequence As Object = "5#"
        Assert.True(tier.Validator.ValidatingByUIID("DTMFPresetSequence", sequence, 1))
        Assert.Equal({"", ""}, {provider.Items(1129).Fields("DSDBM_DTMF_CHANNEL_PRESET_SEQ_SEQUENCE_UI").ValueString(1), provider.Field("DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE").ValueString(1)})
        Assert.Empty(host.Prompts)
    End Sub

    ''' <summary>
    ''' A band change clears, after asking, a channel frequency more than 10 MHz outside the new band
    ''' (here B1, 136 to 174 MHz), even when the other frequency of the channel is in the band.
    ''' </summary>
    <Fact>
    Public Sub FieldValidation_ABandChangeClearsAFarOutRxFrequencyBesideAnInBandTx()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(1107, "DSDBM_INDEX").Field("CurrentZoneNr", 1).
            Item(1119, "DSDBM_ZONE", uiids:=False).Field("ZoneID", 1).
            Item(5, "DSDBM_CHANNELS").Field("ZoneID", 1).Text("ChannelTxFreqUI", "150.000000").Text("ChannelRxFreqUI", "450.000000").Field("NoiseBlanker").
            Item(1123, "DSDBM_CHANNELS_IN_ZONE", initial:=0, uiids:=False).Field("ZoneID").Text("ChannelTxFreqUI").Text("ChannelRxFreqUI").Field("NoiseBlanker").
            Provider(host)
        ' Channel 1 has Tx 150 MHz, inside B1, and Rx 450 MHz, far above 174 MHz.
        Dim tier = TM8200.Tier(provider, host)

        ' No answer is queued on the host, yet the call still returns True after the single
        ' prompt.
        Assert.True(New Global.T8200.clsZoneChannels().OnChangeBand(tier, CInt(XpaCore.pcapps_radiobands_t.PCAPPS_B1), 1, False))
        Assert.Equal(Resources.YouHaveOneOrMoreChannelsOrTrunkedChannelBlocksWithFrequenciesFallingOutsideTheRangeDefinedByTheNewBa, host.Prompts.Single())
        ' Only the far-out frequency is reset, to the zero string in the same six-decimal format;
        ' Tx keeps its text unchanged.
        Assert.Equal("000.000000", provider.Items(5).Fields("ChannelRxFreqUI").ValueString(1))
        Assert.Equal("150.000000", provider.Items(5).Fields("ChannelTxFreqUI").ValueString(1))
    End Sub

    <Fact>
    Public Sub FormValidation_FleetParametersNeedAnIdentWithAnEmergencyPrefix()
        Dim host As New Host()
        ' The fleet identity record has emergency prefix 5, while its emergency address ident is
        ' left at its default.
        Dim provider = New TM8200Data().
            Item(1107, "DSDBM_INDEX").Field("DSDBM_CURRENT_MPT_NETWORK_ID", 1).
            Item(115, "DSDBM_MPT_FLEET_IDENTITY").Field("DSDBM_MPT_PRIME_EMERGENCY_PREFIX", 5).Field("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT").
            Item(1099, "DSDBM_FUNCTION_KEYS").Field("FunctionKey7").Field("FunctionKey8").Field("FunctionKey9").Field("FunctionKey10").Field("FunctionKey11").Field("FunctionKey12").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)

        ' Prefix 5 without an ident fails the form check and raises one prompt.
        Assert.False(tier.Validator.FormValidationByFormName("usrctlMPTFleetParameters"))
        Assert.Single(host.Prompts)

        ' Once ident 3 is set, the same form check passes without adding a second prompt.
        provider.Field("DSDBM_MPT_PRIME_EMERGENCY_ADDRESS_IDENT").ValueLong(1) = 3
        Assert.True(tier.Validator.FormValidationByFormName("usrctlMPTFleetParameters"))
        Assert.Single(host.Prompts)
    End Sub

    ''' <summary>
    ''' A channel on a maritime distress frequency only gets a notice; a later channel on a distress
    ''' beacon frequency (406.0 to 406.1 MHz) is still refused.
    ''' </summary>
    <Fact>
    Public Sub FinalValidation_RefusesABeaconFrequencyAfterAMaritimeOne()
        Dim host As New Host()
        ' Record 1 carries the maritime frequency and record 2 the beacon frequency at 406.05 MHz,
        ' inside 406.0 to 406.1.
        Dim provider = New TM8200Data().Item(1123, "DSDBM_CHANNELS_IN_ZONE", initial:=2, uiids:=False).Text("ChannelTxFreqUI", "156.800000").Provider(host)
        provider.Items(1123).Fields("ChannelTxFreqUI").ValueString(2) = "406.050000"
        Dim tier = TM8200.Tier(provider, host)

        Assert.False(New Global.T8200.clsZoneChannels().FinalValidateDistressFrequencies(tier))
        ' Two prompts show that the notice for record 1 does not end the scan. Record 2 still
        ' raises its own message, and that refusal makes the result False.
        Assert.Equal(2, host.Prompts.Count)
    End Sub

    <Fact>
    Public Sub FinalValidation_AScanGroupOfOneMemberIsNamedWithItsZone()
        Dim host As New Host()
        ' Zone record 1 has zone ID 2 and group record 1 has tracker ID 3, with a single member
        ' record pointing at tracker 3.
        Dim provider = New TM8200Data().
            Item(1119, "DSDBM_ZONE").Field("ZoneID", 2).Text("ZoneLabel", "North").
            Item(1016, "DSDBM_GROUP_ALL", uiids:=False).Field("GroupIDTracker", 3).Field("ZoneID", 2).Text("GroupLabel", "Depot").Field("GroupType").Field("ScanType").Field("ScanInclCurrentChan").
            Item(1018, "DSDBM_GROUP_MEMBERS_ALL", uiids:=False).Field("GroupIdTracker", 3).
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)

        Assert.False(New Global.T8200.clsScanGroups().FinalValidateScanGroupMembers(tier))
        ' The message names the group by tracker ID 3 and the zone by zone ID 2, not by their
        ' record numbers, which are both 1.
        Assert.EndsWith("for scan group 3 zone 2", host.Prompts.Single())
    End Sub

End Class
