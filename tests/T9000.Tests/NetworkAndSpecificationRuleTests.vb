Imports Xunit

''' <summary>
''' Emergency, SIBT and band rules of the networks and specifications screens, through the tier's
''' field validation.
''' </summary>
Public Class NetworkAndSpecificationRuleTests

    <Fact>
    Public Sub EmergencyAni_TurningOffIsAcceptedWithoutASequence()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        ' CurrentNetworkNr is left empty; item 21 has one record with signalling type 1 and ID 1,
        ' and item 49's sequence field stays empty.
        db.AddItem(0, 1, "CurrentNetworkNr")
        db.AddItem(21, 1, "SignallingType", "NetworkSignallingID")
        db.AddItem(49, 1, "FreeFormSequence5")
        db.Field("SignallingType")(1) = 1
        db.Field("NetworkSignallingID")(1) = 1
        Dim tier = PrimaryTM8100(db, msg)
        ' Values are held in Object variables to match the validator's Object value parameter.
        Dim off As Object = 0
        Dim [on] As Object = 1

        Assert.True(tier.Validator.ValidatingByUIID("EmCyclingANI", off, 1))
        Assert.Empty(msg.Prompts)
        ' Turning it on with no sequence set is refused and shows exactly one message.
        Assert.False(tier.Validator.ValidatingByUIID("EmCyclingANI", [on], 1))
        Assert.Single(msg.Prompts)
    End Sub

    <Fact>
    Public Sub EmergencyOff_ClearsTxCyclingOfThisNetworkOnlyWhenAccepted()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        db.AddItem(0, 1, "CurrentNetworkNr")
        ' Two network records with NetworkID 3 and 4, each with emergency and SIBT TX cycling on.
        Dim networks = db.AddItem(21, 2, "NetworkID", "EmergencyEnabled", "EmChannelType", "EmChannel", "EmCalloutType", "EmCyclingType", "SIBTTxCyclingEnabled_t9k")
        Dim channels = db.AddItem(5, 1, "ChannelID_t9k", "ChannelNetworkID_t9k", "ChannelLabel", "DSDBM_CHANNEL_CHANNEL_NUMBER")
        For r = 1 To 2
            networks.Field("NetworkID")(r) = r + 2
            networks.Field("EmergencyEnabled")(r) = 1
            networks.Field("SIBTTxCyclingEnabled_t9k")(r) = 1
        Next
        ' Network 2 uses channel 10, which belongs to network 1 (ID 3), as its dedicated channel.
        networks.Field("EmChannelType")(2) = 1
        networks.Field("EmChannel")(2) = 10
        channels.Field("ChannelID_t9k")(1) = 10
        channels.Field("ChannelNetworkID_t9k")(1) = 3
        Dim tier = PrimaryTM8100(db, msg)
        Dim off As Object = 0

        ' Refused with one message while network 2's dedicated channel belongs to network ID 3,
        ' and record 1's TX cycling is left at 1.
        Assert.False(tier.Validator.ValidatingByUIID("EmergencyEnabled", off, 1))
        Assert.Single(msg.Prompts)
        Assert.Equal(1, CInt(networks.Field("SIBTTxCyclingEnabled_t9k")(1)))

        ' Moving the channel to network ID 4, network 2 itself, removes the conflict; acceptance
        ' then clears TX cycling on record 1 only.
        channels.Field("ChannelNetworkID_t9k")(1) = 4
        Assert.True(tier.Validator.ValidatingByUIID("EmergencyEnabled", off, 1))
        Assert.Equal(0, CInt(networks.Field("SIBTTxCyclingEnabled_t9k")(1)))
        Assert.Equal(1, CInt(networks.Field("SIBTTxCyclingEnabled_t9k")(2)))
    End Sub

    <Fact>
    Public Sub NetworkSibtOff_KeepsTxCyclingWhenTheUserAnswersNo()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        db.AddItem(0, 1, "CurrentNetworkNr")
        ' The current network is record 1, and channel 1 belongs to it with SIBT on.
        db.Field("CurrentNetworkNr")(1) = 1
        db.AddItem(21, 1, "SIBTTxCyclingEnabled_t9k")
        db.Field("SIBTTxCyclingEnabled_t9k")(1) = 1
        db.AddItem(5, 1, "ChannelID_t9k", "ChannelNetworkId_t9k", "ChannelSIBTEnabled_t9k")
        db.Field("ChannelNetworkId_t9k")(1) = 1
        db.Field("ChannelSIBTEnabled_t9k")(1) = 1
        Dim tier = PrimaryTM8100(db, msg)
        Dim off As Object = 0
        ' The No answer to the single prompt refuses the change and leaves both network and
        ' channel values at 1.
        msg.Answers.Enqueue(MsgBoxResult.No)

        Assert.False(tier.Validator.ValidatingByUIID("SIBTEnabled_t9k", off, 1))
        Assert.Single(msg.Prompts)
        Assert.Equal(1, CInt(db.Field("SIBTTxCyclingEnabled_t9k")(1)))
        Assert.Equal(1, CInt(db.Field("ChannelSIBTEnabled_t9k")(1)))
    End Sub

    <Fact>
    Public Sub CallMuteOff_ResetsTheInhibitsOfThisNetworkOnly()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        db.AddItem(0, 1, "CurrentNetworkNr")
        Dim inhibits = {"InhibitPTTWhenCallInactive_t9k", "InhibitEPTT1WhenCallInactive_t9k", "InhibitEPTT2WhenCallInactive_t9k"}
        Dim networks = db.AddItem(21, 2, {"HookswitchMonitorOverrides_t9k", "MonitorOverrides_t9k"}.Concat(inhibits).ToArray())
        For r = 1 To 2
            For Each name In networks.Fields.Keys
                ' Sets every field of both records to 1, so any field the tier resets shows up as
                ' a change.
                networks.Field(name)(r) = 1
            Next
        Next
        Dim tier = PrimaryTM8100(db, msg)
        Dim off As Object = 0

        ' Validated against record 2: record 1's inhibits stay 1 and record 2's are reset to
        ' Nothing, with no prompt.
        Assert.True(tier.Validator.ValidatingByUIID("CallMute", off, 2))
        Assert.Empty(msg.Prompts)
        Assert.All(inhibits, Sub(n) Assert.Equal(1, CInt(networks.Field(n)(1))))
        Assert.All(inhibits, Sub(n) Assert.Null(networks.Field(n)(2)))
    End Sub

    <Fact>
    Public Sub BandChange_ChecksFractionalFrequenciesAndKeepsAllOnNo()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        db.AddItem(0, 1, "CurrentNetworkNr")
        Dim channels = db.AddItem(5, 1, "ChannelID_t9k", "TxFreq_t9k", "RxFreq_t9k", "NoiseBlanker_t9k")
        ' Band B1 ends at 174 MHz: 174.4 MHz lies outside it, 160 MHz inside.
        channels.Field("TxFreq_t9k")(1) = "174.400000"
        channels.Field("RxFreq_t9k")(1) = "160.000000"
        channels.Field("NoiseBlanker_t9k")(1) = 1
        Dim tier = PrimaryTM8100(db, msg)
        Dim bandB1 As Object = 1
        msg.Answers.Enqueue(MsgBoxResult.No)

        ' With No queued, the change is refused and the channel keeps its frequencies and noise
        ' blanker.
        Assert.False(tier.Validator.ValidatingByUIID("BAND_T9K", bandB1, 1))
        Assert.Single(msg.Prompts)
        Assert.Equal("174.400000", channels.Field("TxFreq_t9k")(1))
        Assert.Equal(1, CInt(channels.Field("NoiseBlanker_t9k")(1)))

        ' Answering Yes accepts: the out-of-band TX frequency becomes "000.000000", the in-band RX
        ' stays, and the noise blanker drops to 0.
        msg.Answers.Enqueue(MsgBoxResult.Yes)
        Assert.True(tier.Validator.ValidatingByUIID("BAND_T9K", bandB1, 1))
        Assert.Equal("000.000000", channels.Field("TxFreq_t9k")(1))
        Assert.Equal("160.000000", channels.Field("RxFreq_t9k")(1))
        Assert.Equal(0, CInt(channels.Field("NoiseBlanker_t9k")(1)))
    End Sub

End Class
