Imports Castle.DynamicProxy
Imports Types
Imports Xunit

''' <summary>
''' Transforms between stored and shown values.
''' </summary>
Public Class StoredAndShownValueTests

    <Fact>
    Public Sub DataIdentity_LeftEmptyIsShownEmptyAgain()
        Dim db As New FakeDb()
        Dim data = db.AddItem(9, 1, "DataIdentity", "DataIdentityUI")
        ' The mapping ID is read back through get_MappingID on the shown field.
        data.Field("DataIdentityUI").MappingID = 563
        Dim owner = DelegateOfTM8200(db, New FakeMessenger()).ProviderOwner
        Dim shown = data.Field("DataIdentityUI").Proxy

        data.Field("DataIdentityUI")(1) = ""
        ' An empty shown value is expected to be stored as an 8-character identity.
        Assert.True(owner.TransformFromUI(db.Provider, shown, 1))
        Assert.Equal(8, CStr(data.Field("DataIdentity")(1)).Length)

        data.Field("DataIdentityUI")(1) = "old"
        ' Showing that generated identity again is expected to give an empty value, overwriting
        ' "old".
        Assert.True(owner.TransformToUI(db.Provider, shown, 1))
        Assert.Equal("", CStr(data.Field("DataIdentityUI")(1)))
    End Sub

    <Fact>
    Public Sub ControlStatus_SkipsAnUnknownSystemAndShowsTheCurrentSelcallsRows()
        Dim db As New FakeDb()
        Dim columns = {"SelcallId", "SignalSystemId", "ValueTracker", "Type", "Rx", "Tx"}
        ' Selcall records 1 and 2 have system IDs 5 and 7; record 2 is current through item 1107.
        db.AddItem(29, 2, "SignalSystemId")
        db.Items(29).Field("SignalSystemId")(1) = 5
        db.Items(29).Field("SignalSystemId")(2) = 7
        Dim source = db.AddItem(32, 4, columns)
        ' Rows of systems 7, 9, 7 and 5 carry values 1 to 4; system 9 is unknown, so its row is
        ' skipped, rows of 7 go to selcall 2 and the row of 5 to selcall 1, and the grid shows
        ' selcall 2's values 1 and 3.
        Dim systems = {7, 9, 7, 5}
        For r = 1 To 4
            source.Field("SignalSystemId")(r) = systems(r - 1)
            source.Field("ValueTracker")(r) = r
        Next
        Dim all = db.AddItem(1111, 0, columns)
        Dim grid = db.AddItem(1115, 0, columns)
        grid.Field("Tx").MappingID = 527
        db.AddItem(1107, 1, "CurrentSelcallNumber")
        db.Field("1107.CurrentSelcallNumber")(1) = 2
        Dim owner = DelegateOfTM8200(db, New FakeMessenger()).ProviderOwner

        Assert.True(owner.TransformToUI(Clearing(db), grid.Field("Tx").Proxy, 1))

        Assert.Equal(New Object() {2, 2, 1}, all.Field("SelcallId").Values.ToArray())
        Assert.Equal(New Object() {1, 3, 4}, all.Field("ValueTracker").Values.ToArray())
        Assert.Equal(New Object() {1, 3}, grid.Field("ValueTracker").Values.ToArray())
    End Sub

    <Fact>
    Public Sub ChannelOfAnUnknownNetwork_IsNamedInTheError()
        Dim db As New FakeDb()
        Dim channels = db.AddItem(5, 2, "ChannelIDTracker", "ChannelNetworkIdUI", "RepeaterBurstSeq", "RepeaterBurst")
        channels.Field("RepeaterBurstSeq").MappingID = 525
        channels.Field("ChannelIDTracker")(1) = 11
        channels.Field("ChannelIDTracker")(2) = 12
        ' Channel 2 names network 4, yet the only network tracker is 3, so the error must name
        ' channel ID 12.
        channels.Field("ChannelNetworkIdUI")(2) = 4
        channels.Field("RepeaterBurstSeq")(2) = "R1"
        db.AddItem(21, 1, "NetworkIDTracker", "NetworkPointer")
        db.Field("21.NetworkIDTracker")(1) = 3
        Dim owner = DelegateOfTM8200(db, New FakeMessenger()).ProviderOwner

        Dim e = Assert.Throws(Of ArgumentException)(Function() owner.TransformFromUI(db.Provider, channels.Field("RepeaterBurstSeq").Proxy, 2))
        Assert.StartsWith("Error processing channel: 12,", e.Message)
    End Sub

    ''' <summary>
    ''' db's provider, which also empties an item on ClearItemValues.
    ''' </summary>
    Private Shared Function Clearing(db As FakeDb) As Iprovider
        ' Uses its own generator; every call other than ClearItemValues is forwarded to db's
        ' provider.
        Return New ProxyGenerator().CreateInterfaceProxyWithoutTarget(Of Iprovider)(New ClearItems(db))
    End Function

    Private Class ClearItems
        Implements IInterceptor
        Private ReadOnly _db As FakeDb

        Sub New(db As FakeDb)
            _db = db
        End Sub

        Public Sub Intercept(invocation As IInvocation) Implements IInterceptor.Intercept
            If invocation.Method.Name = "ClearItemValues" Then
                Dim item = _db.Items(CInt(invocation.Arguments(0)))
                ' Removes records from the last one back until the item is empty, as FakeDb's own
                ' handler does.
                Do While item.RecordCount > 0
                    item.DeleteRecord(item.RecordCount)
                Loop
            Else
                ' Reflection invoke wraps any exception from the fake in a
                ' TargetInvocationException.
                invocation.ReturnValue = invocation.Method.Invoke(_db.Provider, invocation.Arguments)
            End If
        End Sub
    End Class

End Class
