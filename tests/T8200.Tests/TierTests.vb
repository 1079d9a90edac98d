Imports Types
Imports Xunit

''' <summary>
''' The TM8200 tier as the host starts it: Initialize and Activate on a provider holding TM8200 data,
''' the TM8100 tier it delegates to created through the messenger.
''' </summary>
Public Class TierTests

    <Fact>
    Public Sub Initialize_ActivatesOnTheProviderWithTheTM8100TierAsDelegate()
        Dim host As New Host()
        Dim provider = New TM8200Data().Item(3, "DSDBM_RADIO_SPECIFICATIONS").Field("Band_t9k", 1).Provider(host)

        Dim tier = TM8200.Tier(provider, host)

        Assert.Same(provider, tier.CurrentProvider)
        Assert.Same(tier, tier.TierByMappingID(650))
        Dim delegateTier = tier.TierByMappingID(550)
        Assert.IsType(Of T9000.clsT9000Tier)(delegateTier)
        Assert.Equal("TM8100", delegateTier.TierName)
        Assert.Null(tier.TierByMappingID(700))
        Assert.Equal("Zone ID", tier.UserInterface.GetLabelByUIID("ZoneID"))
    End Sub

    <Fact>
    Public Sub Initialize_StopsWhenTheProvidersCannotBeRead()
        Dim host As New Host()
        Dim tier As Itier = New Global.T8200.clsT8200Tier()

        Assert.False(tier.Initialize("TM8200", Nothing, host.Messenger, Repository(Nothing, "TM8200", False), False, "TM8200"))
        Assert.Null(tier.UserInterface)
    End Sub

End Class
