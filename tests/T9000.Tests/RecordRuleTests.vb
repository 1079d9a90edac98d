Imports Types
Imports Xunit

''' <summary>
''' The add and delete rules the tier applies when the host adds or deletes a record.
''' </summary>
Public Class RecordRuleTests

    ''' <summary>
    ''' Items expected to gain or lose one record together with item 21's records.
    ''' </summary>
    Private Shared ReadOnly SignallingItems As Integer() = {53, 36, 75, 67, 72}

    <Fact>
    Public Sub AddNetwork_AddsOneRecordToEachSignallingItem()
        Dim db As New FakeDb()
        For Each number In SignallingItems
            db.AddItem(number, 1, "Id")
        Next
        Dim tier = PrimaryTM8100(db, New FakeMessenger())

        ' Item 21 itself is not in the fake; only the listed items must grow, from 1 to 2 records
        ' each.
        Assert.True(tier.Validator.AddRecord(21, 2))

        Assert.All(SignallingItems, Sub(n) Assert.Equal(2, db.Items(n).RecordCount))
    End Sub

    <Fact>
    Public Sub AddControlStatus_NeedsAnSBurstInTheReceiveFormat()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        db.AddItem(0, 1, "CurrentSelcallNumber")
        db.AddItem(29, 2, "RxFormat_t9k")
        ' Selcall record 2 is current; its format "ABC" has no S, and record 1's "S" does not
        ' count, so the add is refused with one prompt.
        db.Field("CurrentSelcallNumber")(1) = 2
        db.Field("RxFormat_t9k")(1) = "S"
        db.Field("RxFormat_t9k")(2) = "ABC"
        Dim tier = PrimaryTM8100(db, msg)

        Assert.False(tier.Validator.AddRecord(1115, 0))
        Assert.Single(msg.Prompts)

        ' "ABSC" contains an S, so the same add is now accepted.
        db.Field("RxFormat_t9k")(2) = "ABSC"
        Assert.True(tier.Validator.AddRecord(1115, 0))
    End Sub

    <Fact>
    Public Sub DeleteNetwork_RefusedWhileAChannelUsesIt()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        db.AddItem(0, 1, "CurrentNetworkNr")
        db.AddItem(5, 1, "ChannelID_t9k", "ChannelNetworkId_t9k")
        db.AddItem(21, 2, "NetworkID")
        For Each number In SignallingItems
            db.AddItem(number, 2, "Id")
        Next
        ' Record 2 is current; network 1 (ID 10) is used by channel 1, and network 2 (ID 20) by
        ' nothing.
        db.Field("CurrentNetworkNr")(1) = 2
        db.Field("ChannelNetworkId_t9k")(1) = 10
        db.Field("NetworkID")(1) = 10
        db.Field("NetworkID")(2) = 20
        Dim tier = PrimaryTM8100(db, msg)

        ' Refused with one message, and no listed item loses a record.
        Assert.False(tier.Validator.DeleteRecords(21, {1}))
        Assert.Single(msg.Prompts)
        Assert.All(SignallingItems, Sub(n) Assert.Equal(2, db.Items(n).RecordCount))

        ' Deleting the unused network removes one record from each listed item; the current number
        ' drops from 2 to 1 as record 2 no longer exists.
        Assert.True(tier.Validator.DeleteRecords(21, {2}))
        Assert.All(SignallingItems, Sub(n) Assert.Equal(1, db.Items(n).RecordCount))
        Assert.Equal(1, CInt(db.Field("CurrentNetworkNr")(1)))
    End Sub

    <Fact>
    Public Sub DeleteSelcall_DropsTheControlStatusesOfThatSelcallOnly()
        ' System 2 was deleted before, so the systems at records 1 to 3 have IDs 1, 3 and 4.
        Dim db = SelcallsWithControlStatuses({1, 3, 4}, 2, {1, 2, 2, 3}, {11, 21, 22, 31})
        Dim tier = PrimaryTM8100(db, New FakeMessenger())

        Assert.True(tier.Validator.DeleteRecords(29, {2}))

        Assert.Equal(New Object() {1, 2}, db.Items(1111).Field("SelcallId").Values.ToArray())
        Assert.Equal(New Object() {11, 31}, db.Items(1111).Field("ValueTracker").Values.ToArray())
        Assert.Equal(New Object() {31}, db.Items(1115).Field("ValueTracker").Values.ToArray())
    End Sub

    <Fact>
    Public Sub DeleteLastSelcall_ShowsTheControlStatusesOfTheSelcallBefore()
        ' Deleting the current, last record moves the current number to 2, and the grid shows that
        ' selcall's single row, value 21.
        Dim db = SelcallsWithControlStatuses({1, 2, 3}, 3, {1, 2, 3}, {11, 21, 31})
        Dim tier = PrimaryTM8100(db, New FakeMessenger())

        Assert.True(tier.Validator.DeleteRecords(29, {3}))

        Assert.Equal(2, CInt(db.Field("CurrentSelcallNumber")(1)))
        Assert.Equal(New Object() {2}, db.Items(1115).Field("SelcallId").Values.ToArray())
        Assert.Equal(New Object() {21}, db.Items(1115).Field("ValueTracker").Values.ToArray())
    End Sub

    ''' <summary>
    ''' Selcall systems with the IDs ids, of which record current is the current one, and control
    ''' status rows of the selcall records selcallIds holding values.
    ''' </summary>
    Private Shared Function SelcallsWithControlStatuses(ids As Integer(), current As Integer, selcallIds As Integer(), values As Integer()) As FakeDb
        Dim db As New FakeDb()
        db.AddItem(0, 1, "CurrentSelcallNumber")
        db.Field("CurrentSelcallNumber")(1) = current
        ' Item 21 has no records, and items 31 and 48 get one record per selcall system.
        db.AddItem(21, 0, "SignallingType", "NetworkSignallingID")
        Dim selcalls = db.AddItem(29, ids.Length, "SignalSystemId")
        For r = 1 To ids.Length
            selcalls.Field("SignalSystemId")(r) = ids(r - 1)
        Next
        db.AddItem(31, ids.Length, "Id")
        db.AddItem(48, ids.Length, "Id")
        db.AddItem(49, 0, "FreeFormSigSysID")
        Dim bursts = db.AddItem(30, 1, "FixedFormatSigSystemID", "FixedFormatBurstType", "UGBurstSeq")
        ' One burst row, belonging to system ID 1.
        bursts.Field("FixedFormatSigSystemID")(1) = 1
        For Each number In {1104, 20415, 20416, 20417, 20418, 20419}
            db.AddItem(number, 0, "BurstSequence")
        Next
        Dim columns = {"SelcallId", "ValueTracker", "Type", "Rx", "Tx"}
        ' Item 1111 holds every control status row, while item 1115, the one shown, starts empty.
        Dim all = db.AddItem(1111, selcallIds.Length, columns)
        For r = 1 To selcallIds.Length
            all.Field("SelcallId")(r) = selcallIds(r - 1)
            all.Field("ValueTracker")(r) = values(r - 1)
        Next
        db.AddItem(1115, 0, columns)
        Return db
    End Function

End Class
