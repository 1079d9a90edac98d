Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports Xunit

''' <summary>
''' Field and form validation through the tier's validator, as the screens call it.
''' </summary>
Public Class ValidationTests

    ''' <summary>
    ''' Flow control value 2 is refused while DataCCDIPort is left unset. Setting that port to 1
    ''' makes the same value acceptable.
    ''' </summary>
    <Fact>
    Public Sub FieldValidation_RefusesHardwareFlowControlOnTheMicPort()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        db.AddItem(0, 1, "CurrentNetworkNr", "DataCCDIPort")
        Dim tier = PrimaryTM8100(db, msg)
        Dim hardware As Object = 2

        Assert.False(tier.Validator.ValidatingByUIID("DataTMFlowControl", hardware, 1))
        Assert.Single(msg.Prompts)

        db.Field("DataCCDIPort")(1) = 1
        Assert.True(tier.Validator.ValidatingByUIID("DataTMFlowControl", hardware, 1))
        ' The count is still one after the accepted call, so accepting raises no prompt of its
        ' own.
        Assert.Single(msg.Prompts)
    End Sub

    <Fact>
    Public Sub FieldValidation_PttTypeNoneNeedsDistinctPriorities()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        db.AddItem(0, 1, "CurrentNetworkNr", "PTTPriority1_t9k", "PTTPriority2_t9k", "PTTPriority3_t9k", "PTTInhibitedByMicOnHook1_t9k")
        ' Priorities 1, 2, 1 repeat priority 1 across PTT 1 and PTT 3.
        SetPriorities(db, 1, 2, 1)
        db.Field("PTTInhibitedByMicOnHook1_t9k")(1) = 1
        Dim tier = PrimaryTM8100(db, msg)
        Dim none As Object = 0

        ' Transmission type 0 needs the three priorities to differ. On refusal the
        ' duplicate-priority message is shown, and the mic-on-hook inhibit keeps its 1.
        Assert.False(tier.Validator.ValidatingByUIID("PTTTransmissionType1_t9k", none, 1))
        Assert.Equal(Resources.TheSamePttPriorityHasBeenAssignedToMoreThanOnePtt, msg.Prompts.Single())
        Assert.Equal(1, CInt(db.Field("PTTInhibitedByMicOnHook1_t9k")(1)))

        SetPriorities(db, 1, 2, 3)
        ' With 1, 2, 3 the same value is accepted, and the validator also clears
        ' PTTInhibitedByMicOnHook1_t9k to 0 as part of that.
        Assert.True(tier.Validator.ValidatingByUIID("PTTTransmissionType1_t9k", none, 1))
        Assert.Equal(0, CInt(db.Field("PTTInhibitedByMicOnHook1_t9k")(1)))
    End Sub

    <Fact>
    Public Sub FormValidation_PttFormNeedsDistinctPriorities()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        db.AddItem(0, 1, "PTTPriority1_t9k", "PTTPriority2_t9k", "PTTPriority3_t9k")
        SetPriorities(db, 3, 3, 1)
        Dim tier = PrimaryTM8100(db, msg)

        ' The form check compares all three priorities. 3, 3, 1 fails with one prompt, and the
        ' later 3, 2, 1 passes.
        Assert.False(tier.Validator.FormValidationByFormName("usrctlPTT"))
        Assert.Single(msg.Prompts)

        SetPriorities(db, 3, 2, 1)
        Assert.True(tier.Validator.FormValidationByFormName("usrctlPTT"))
    End Sub

    <Fact>
    Public Sub FormValidation_ProgIOSpliceNeedsSpliceOnBothSidesAtOnePoint()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        ' Item 59 has four tap records, and only record 2 is changed. Records 1, 3 and 4 keep
        ' their unset values and never cause a failure here.
        Dim taps = db.AddItem(59, 4, "TapInType", "TapOutType", "AudioIOTapIn", "AudioIOTapOut", "TapInUnmuteCondition", "TapOutUnmuteCondition")
        Dim tier = PrimaryTM8100(db, msg)
        ' A splice on the tap-out side alone is refused.
        taps.Field("TapOutType")(2) = Resources.ESplice

        Assert.False(tier.Validator.FormValidationByFormName("usrctlProgIO9000"))
        Assert.Single(msg.Prompts)

        ' With a splice on both sides and both taps on audio point 7, the form passes. Moving the
        ' tap-out to point 10 fails it again.
        taps.Field("TapInType")(2) = Resources.ESplice
        taps.Field("AudioIOTapIn")(2) = 7
        taps.Field("AudioIOTapOut")(2) = 7
        Assert.True(tier.Validator.FormValidationByFormName("usrctlProgIO9000"))

        taps.Field("AudioIOTapOut")(2) = 10
        Assert.False(tier.Validator.FormValidationByFormName("usrctlProgIO9000"))
    End Sub

    <Fact>
    Public Sub FormValidation_DtmfPresetsStayWhenTheUserKeepsABlankSequence()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        db.AddItem(0, 1, "CurrentDTMFNr")
        db.Field("CurrentDTMFNr")(1) = 1
        db.AddItem(64, 1, "DTMFNetworkSigSystemID")
        db.Field("DTMFNetworkSigSystemID")(1) = 3
        ' Preset records 2 and 3 belong to signalling system 3, which is the system of DTMF
        ' network 1 (the current one). Record 1 belongs to no system.
        Dim presets = db.AddItem(65, 3, "DTMFChannelPresetSeqSigSysID", "DTMFChannelPresetSequenceUI")
        presets.Field("DTMFChannelPresetSeqSigSysID")(2) = 3
        presets.Field("DTMFChannelPresetSequenceUI")(2) = "123"
        presets.Field("DTMFChannelPresetSeqSigSysID")(3) = 3
        presets.Field("DTMFChannelPresetSequenceUI")(3) = "456"
        ' The grid has two rows, and the second is left blank.
        Dim grid = db.AddItem(1098, 2, "DTMFPresetSequence")
        grid.Field("DTMFPresetSequence")(1) = "123"
        Dim tier = PrimaryTM8100(db, msg)
        ' The queued No answers the one prompt about the blank sequence. Validation then returns
        ' False, and the stored presets stay "123" and "456".
        msg.Answers.Enqueue(MsgBoxResult.No)

        Assert.False(tier.Validator.FormValidationByFormName("usrctlDTMF"))
        Assert.Single(msg.Prompts)
        ' Records from 2 to the end are read, so record 1 is skipped. RecordCount - 1 is the
        ' number of records after it.
        Assert.Equal({"123", "456"}, Enumerable.Range(2, presets.RecordCount - 1).Select(Function(r) CStr(presets.Field("DTMFChannelPresetSequenceUI")(r))))
    End Sub

    <Fact>
    Public Sub FormValidation_DtmfPresetsKeepTheirOrderWhenSavedAndShownAgain()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        db.AddItem(0, 1, "CurrentNetworkNr", "CurrentDTMFNr")
        db.Field("CurrentDTMFNr")(1) = 1
        db.AddItem(64, 1, "DTMFNetworkSigSystemID")
        db.Field("DTMFNetworkSigSystemID")(1) = 3
        ' Item 65 starts with a single record; saving the form has to add the preset records.
        Dim presets = db.AddItem(65, 1, "DTMFChannelPresetSeqSigSysID", "DTMFChannelPresetSequenceUI")
        Dim grid = db.AddItem(1098, 3, "DTMFPresetSequence")
        grid.Field("DTMFPresetSequence")(1) = "111"
        grid.Field("DTMFPresetSequence")(2) = "222"
        grid.Field("DTMFPresetSequence")(3) = "333"
        Dim tier = PrimaryTM8100(db, msg)
        Dim first As Object = 1

        ' Saving copies the three grid rows into the presets. The values after the first match
        ' "111", "222", "333" in grid order.
        Assert.True(tier.Validator.FormValidationByFormName("usrctlDTMF"))
        Assert.Equal({"111", "222", "333"}, presets.Field("DTMFChannelPresetSequenceUI").Values.Skip(1))

        ' Selecting DTMF network 1 again rebuilds the grid from the saved presets, and the order
        ' is unchanged.
        Assert.True(tier.Validator.ValidatingByUIID("CurrentDTMFNr", first, 1))
        Assert.Equal({"111", "222", "333"}, grid.Field("DTMFPresetSequence").Values)
    End Sub

    ''' <summary>
    ''' This writes record 1 of the three priority fields in item 0. Tests call it again after
    ''' building the tier, and the next validation sees the new values.
    ''' </summary>
    Private Shared Sub SetPriorities(db As FakeDb, p1 As Integer, p2 As Integer, p3 As Integer)
        db.Field("PTTPriority1_t9k")(1) = p1
        db.Field("PTTPriority2_t9k")(1) = p2
        db.Field("PTTPriority3_t9k")(1) = p3
    End Sub

End Class
