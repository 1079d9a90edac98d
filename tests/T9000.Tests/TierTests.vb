Imports Types
Imports Xunit

''' <summary>
''' The TM8100 tier as the host calls it: Initialize/Activate, alone and as the end of the delegate
''' chain, and the mapping IDs it answers for.
''' </summary>
Public Class TierTests

    ''' <summary>
    ''' Initialize gets "TM8100" both as the tier name and as the last argument. After that, the
    ''' tier must hold the repository's provider and have its user interface labels loaded, which
    ''' GetLabelByUIID then reads back.
    ''' </summary>
    <Fact>
    Public Sub Initialize_ActivatesOnTheTiersProviderAndItsUserInterfaceFile()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        Dim tier As Itier = New T9000.clsT9000Tier()

        Assert.True(tier.Initialize("TM8100", Nothing, msg.Messenger, Repository(db.Provider, "TM8100"), False, "TM8100"))

        Assert.Same(db.Provider, tier.CurrentProvider)
        Assert.Equal("Initiate call channel", tier.UserInterface.GetLabelByUIID("ScanDefaultTxChannel_t9k"))
        ' The tier answers mapping ID 582 itself, so the same instance comes back. It does not
        ' claim 600, so that lookup gives Nothing rather than throwing.
        Assert.Same(tier, tier.TierByMappingID(582))
        Assert.Null(tier.TierByMappingID(600))
    End Sub

    <Fact>
    Public Sub Initialize_StopsWhenTheProvidersCannotBeRead()
        Dim tier As Itier = New T9000.clsT9000Tier()

        ' Passing False to Repository makes the providers unreadable. Initialize then returns
        ' False before any user interface is built, which leaves UserInterface as Nothing.
        Assert.False(tier.Initialize("TM8100", Nothing, New FakeMessenger().Messenger, Repository(New FakeDb().Provider, "TM8100", False), False, "TM8100"))
        Assert.Null(tier.UserInterface)
    End Sub

    <Fact>
    Public Sub AsDelegate_ValidatesThePrimaryTiersData()
        Dim db As New FakeDb()
        Dim msg As New FakeMessenger()
        db.AddItem(0, 1, "CurrentNetworkNr", "DataCCDIPort")

        ' Here the tier is reached as the TM8200 tier's delegate rather than started alone. It
        ' still reads item 0 of this db, so it refuses value 2 with one prompt, just as the
        ' primary tier does in ValidationTests.
        Dim tier = DelegateOfTM8200(db, msg)

        Dim value As Object = 2
        Assert.False(tier.Validator.ValidatingByUIID("DataTMFlowControl", value, 1))
        Assert.Single(msg.Prompts)
    End Sub

End Class
