Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports Xunit

''' <summary>
''' Upgrading a configuration to another database version of the TM8200, as the host runs it through
''' the provider owner.
''' </summary>
Public Class BackwardsCompatibilityTests

    Private Shared Function Data() As TM8200Data
        ' Builds fresh data on each call: the specs item with a Band field, and the version item
        ' whose Databaseversion is 35.
        Return New TM8200Data().Item(34, "DSDBM_SPECS").Field("Band").Item(39, "DSDBM_DATABASE_VERSION").Field("Databaseversion", 35)
    End Function

    <Fact>
    Public Sub Version35To36_RenumbersBandFourAndSetsTheVersion()
        Dim host As New Host()
        ' Two providers from two separate builds, so writing to the destination cannot change the
        ' source.
        Dim source = Data().Provider(host)
        Dim destination = Data().Provider(host)
        ' Band value 9 in the source.
        source.Field("Band").ValueLong(1) = 9
        Dim tier = TM8200.Tier(source, host)

        Assert.True(tier.ProviderOwner.RunBackwardsCompatibility(tier, "TM8200.0035", source, "TM8200.0036", destination, False))

        ' After the upgrade the destination holds band 8 and version 36.
        Assert.Equal(8, destination.Field("Band").ValueLong(1))
        Assert.Equal(36, destination.Field("Databaseversion").ValueLong(1))
        ' A successful upgrade shows the user no prompt.
        Assert.Empty(host.Prompts)
    End Sub

    <Fact>
    Public Sub Version35To36_RefusesTheJ4Band()
        Dim host As New Host()
        Dim source = Data().Provider(host)
        Dim destination = Data().Provider(host)
        ' Value 8 in a version 35 source is refused: the upgrade returns False and the J4 message
        ' is its only prompt.
        source.Field("Band").ValueLong(1) = 8
        Dim tier = TM8200.Tier(source, host)

        Assert.False(tier.ProviderOwner.RunBackwardsCompatibility(tier, "TM8200.0035", source, "TM8200.0036", destination, False))
        Assert.Equal(Resources.ThisRadioDatabaseVersionDoesNotSupportTheJ4Band, host.Prompts.Single())
    End Sub

    ''' <summary>
    ''' The Send To entry point holds its root's raw record less one, as AddSendToMenu writes it:
    ''' here 2, for the Send To root at record 3 of the menu (window id 39).
    ''' </summary>
    <Fact>
    Public Sub Version16To20_KeepsTheSendToBranchItsEntryPointNames()
        Dim host As New Host()
        ' A function, so each call builds its own configuration: version 16, an entry point of
        ' mode 2 for window 39 whose stored record is 2, and three menu structure records.
        Dim menu = Function() Data().
            HeadItem(39, "DSDBM_DATABASE_VERSION").Field("Databaseversion", 16).
            HeadItem(4, "DSDBM_MENU_ENTRY_POINTS").Field("DSDBM_MENU_ENTRY_POINT_MODE", 2).Field("DSDBM_MENU_ENTRY_POINT_ID", 39).Field("DSDBM_MENU_ENTRY_POINT", 2).
            HeadItem(5, "DSDBM_MENU_STRUCTURE", initial:=3).Field("DSDBM_MENU_WINDOW_ID").Text("DSDBM_MENU_STRING").Field("DSDBM_MENU_CHILD").Field("DSDBM_MENU_CHILD_COUNT").Field("DSDBM_MENU_PARENT").Field("DSDBM_MENU_NEXT").Field("DSDBM_MENU_PREVIOUS").
            Provider(host)
        Dim source = menu()
        Dim destination = menu()
        ' Only the destination's record 3 names window 39, the window of the entry point.
        destination.HeadPartition.Items(5).Fields("DSDBM_MENU_WINDOW_ID").ValueLong(3) = 39
        Dim tier = TM8200.Tier(source, host)

        Assert.True(tier.ProviderOwner.RunBackwardsCompatibility(tier, "TM8200.0016", source, "TM8200.0020", destination, False))

        ' All three menu records are kept in the destination.
        Assert.Equal(3, destination.HeadPartition.Items(5).RecordCount)
    End Sub

End Class
