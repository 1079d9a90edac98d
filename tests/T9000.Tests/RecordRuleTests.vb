Imports Types
Imports Xunit

''' <summary>
''' The add and delete rules the tier applies when the host adds or deletes a record.
''' </summary>
Public Class RecordRuleTests

    Private Shared ReadOnly SignallingItems As Integer() = {53, 36, 75, 67, 72}

    <Fact>
    Public Sub AddNetwork_AddsOneRecordToEachSignallingItem()
        Dim db As New FakeDb()
        For Each number In SignallingItems
            db.AddItem(number, 1, "Id")
        Next
        Dim tier = PrimaryTM8100(db, New FakeMessenger())

        Assert.True(tier.Validator.AddRecord(21, 2))

        Assert.All(SignallingItems, Sub(n) Assert.Equal(2, db.Items(n).RecordCount))
    End Sub

    <Fact>
    Public Sub AddControlStatus_NeedsAnSBurstInTheReceiveFormat()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        db.AddItem(0, 1, "CurrentSelcallNumber")
        db.AddItem(29, 2, "RxFormat_t9k")
        db.Field("CurrentSelcallNumber")(1) = 2
        db.Field("RxFormat_t9k")(1) = "S"
        db.Field("RxFormat_t9k")(2) = "ABC"
        Dim tier = PrimaryTM8100(db, msg)

        Assert.False(tier.Validator.AddRecord(1115, 0))
        Assert.Single(msg.Prompts)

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
        db.Field("CurrentNetworkNr")(1) = 2
        db.Field("ChannelNetworkId_t9k")(1) = 10
        db.Field("NetworkID")(1) = 10
        db.Field("NetworkID")(2) = 20
        Dim tier = PrimaryTM8100(db, msg)

        Assert.False(tier.Validator.DeleteRecords(21, {1}))
        Assert.Single(msg.Prompts)
        Assert.All(SignallingItems, Sub(n) Assert.Equal(2, db.Items(n).RecordCount))

        Assert.True(tier.Validator.DeleteRecords(21, {2}))
        Assert.All(SignallingItems, Sub(n) Assert.Equal(1, db.Items(n).RecordCount))
        Assert.Equal(1, CInt(db.Field("CurrentNetworkNr")(1)))
    End Sub

End Class
