Imports Types
Imports Xunit

''' <summary>
''' The provider owner's transforms between stored and shown values, and the band table behind
''' the frequency ranges.
''' </summary>
Public Class TransformTests

    ''' <summary>
    ''' The shown value is the stored one divided by ten, and storing multiplies it back. Worked
    ''' both ways: 10000 is shown as 1000, and a shown 1250 is stored as 12500.
    ''' </summary>
    <Fact>
    Public Sub AutoOverBeep_IsStoredInTensOfHertzAndShownInHertz()
        Dim db As New FakeDb()
        Dim networks = db.AddItem(21, 1, "AutoOverBeepFrequency", "AutoOverBeep")
        ' Mapping ID 582 is what sends this field to the transform. UnmappedField_IsNotTransformed
        ' shows that 599 gets none.
        networks.Field("AutoOverBeep").MappingID = 582
        networks.Field("AutoOverBeepFrequency")(1) = 10000
        Dim owner = DelegateOfTM8200(db, New FakeMessenger()).ProviderOwner
        ' The owner is handed the shown field's proxy plus a record number. It reads or writes the
        ' sibling stored field in that same record.
        Dim shown = networks.Field("AutoOverBeep").Proxy

        Assert.True(owner.TransformToUI(db.Provider, shown, 1))
        Assert.Equal(1000, CInt(networks.Field("AutoOverBeep")(1)))

        networks.Field("AutoOverBeep")(1) = 1250
        Assert.True(owner.TransformFromUI(db.Provider, shown, 1))
        Assert.Equal(12500, CInt(networks.Field("AutoOverBeepFrequency")(1)))
    End Sub

    <Fact>
    Public Sub NetworkSignallingId_OfASelcallNetworkIsTheSignalSystemIdItPointsTo()
        Dim db As New FakeDb()
        ' SignallingType 1 makes the shown ID resolve through the selcall records of item 29, not
        ' through the emergency pointer.
        Dim networks = db.AddItem(21, 1, "SignallingType", "SignallingPointer", "EmergencyPointer", "NetworkSignallingID")
        networks.Field("NetworkSignallingID").MappingID = 547
        networks.Field("SignallingType")(1) = 1
        Dim selcalls = db.AddItem(29, 2, "SelcallID", "SignalSystemId")
        selcalls.Field("SelcallID")(1) = 1
        selcalls.Field("SignalSystemId")(1) = 5
        selcalls.Field("SelcallID")(2) = 2
        selcalls.Field("SignalSystemId")(2) = 7
        Dim owner = DelegateOfTM8200(db, New FakeMessenger()).ProviderOwner
        Dim shown = networks.Field("NetworkSignallingID").Proxy

        ' From the screen, the shown 7 matches SignalSystemId in selcall record 2 (SelcallID 2).
        ' The stored pointer becomes 1, one below that record and its SelcallID.
        networks.Field("NetworkSignallingID")(1) = 7
        Assert.True(owner.TransformFromUI(db.Provider, shown, 1))
        Assert.Equal(1, CInt(networks.Field("SignallingPointer")(1)))

        ' The shown value is cleared first, so the following assert proves it was rebuilt from the
        ' pointer. Pointer 1 leads back to selcall record 2 and so to 7.
        networks.Field("NetworkSignallingID")(1) = 0
        Assert.True(owner.TransformToUI(db.Provider, shown, 1))
        Assert.Equal(7, CInt(networks.Field("NetworkSignallingID")(1)))
    End Sub

    <Fact>
    Public Sub UnmappedField_IsNotTransformed()
        Dim db As New FakeDb()
        Dim item = db.AddItem(21, 1, "Other")
        item.Field("Other").MappingID = 599
        Dim owner = DelegateOfTM8200(db, New FakeMessenger()).ProviderOwner

        ' With a mapping ID the owner does not handle, both directions return False.
        Assert.False(owner.TransformToUI(db.Provider, item.Field("Other").Proxy, 1))
        Assert.False(owner.TransformFromUI(db.Provider, item.Field("Other").Proxy, 1))
    End Sub

    <Fact>
    Public Sub FrequencyRanges_ComeFromTheBandTable()
        Dim db As New FakeDb()
        db.AddItem(34, 1, "Band_t9k")
        db.Field("Band_t9k")(1) = 11
        ' This test uses the primary tier, not the delegate, and the band in item 34 is set to 11.
        Dim owner = PrimaryTM8100(db, New FakeMessenger()).ProviderOwner
        ' Every output is passed ByRef, and the divisor comes back as text. The zeros are only
        ' starting values.
        Dim band = 11, rxMin = 0, rxMax = 0, txMin = 0, txMax = 0, divisor = ""

        owner.GetFrequencyRanges(band, rxMin, rxMax, txMin, txMax, divisor)

        ' Band 11 gives 193,000,000 to 225,000,000 for both receive and transmit. The same stored
        ' band is described as "C2".
        Assert.Equal({193000000, 225000000, 193000000, 225000000}, {rxMin, rxMax, txMin, txMax})
        Assert.Equal("C2", owner.GetBandDesc(db.Provider))
        ' A band the table lacks throws ArgumentException; it does not return empty ranges.
        Assert.Throws(Of ArgumentException)(Sub() owner.GetFrequencyRanges(99, rxMin, rxMax, txMin, txMax, divisor))
    End Sub

End Class
