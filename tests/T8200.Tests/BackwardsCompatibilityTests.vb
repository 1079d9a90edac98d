Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports Xunit

''' <summary>
''' Upgrading a configuration to another database version of the TM8200, as the host runs it through
''' the provider owner.
''' </summary>
Public Class BackwardsCompatibilityTests

    Private Shared Function Data() As TM8200Data
        Return New TM8200Data().Item(34, "DSDBM_SPECS").Field("Band").Item(39, "DSDBM_DATABASE_VERSION").Field("Databaseversion", 35)
    End Function

    <Fact>
    Public Sub Version35To36_RenumbersBandFourAndSetsTheVersion()
        Dim host As New Host()
        Dim source = Data().Provider(host)
        Dim destination = Data().Provider(host)
        source.Field("Band").ValueLong(1) = 9
        Dim tier = TM8200.Tier(source, host)

        Assert.True(tier.ProviderOwner.RunBackwardsCompatibility(tier, "TM8200.0035", source, "TM8200.0036", destination, False))

        Assert.Equal(8, destination.Field("Band").ValueLong(1))
        Assert.Equal(36, destination.Field("Databaseversion").ValueLong(1))
        Assert.Empty(host.Prompts)
    End Sub

    <Fact>
    Public Sub Version35To36_RefusesTheJ4Band()
        Dim host As New Host()
        Dim source = Data().Provider(host)
        Dim destination = Data().Provider(host)
        source.Field("Band").ValueLong(1) = 8
        Dim tier = TM8200.Tier(source, host)

        Assert.False(tier.ProviderOwner.RunBackwardsCompatibility(tier, "TM8200.0035", source, "TM8200.0036", destination, False))
        Assert.Equal(Resources.ThisRadioDatabaseVersionDoesNotSupportTheJ4Band, host.Prompts.Single())
    End Sub

End Class
