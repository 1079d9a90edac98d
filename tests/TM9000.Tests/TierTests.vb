Imports Types
Imports Xunit

''' <summary>
''' The TM9000 tier as the host starts it: Initialize and Activate on a provider holding TM9000 data,
''' the TM8200 tier (and the TM8100 tier behind it) created through the messenger as delegates.
''' </summary>
Public Class TierTests

    <Fact>
    Public Sub Initialize_ActivatesOnTheProviderWithTheTM8200ChainAsDelegates()
        Dim host As New TM9000Host()
        Dim provider = New TM8200Data().Item(34, "DSDBM_SPECS").Field("Band").Provider(host)

        Dim tier = TM9000.Tier(provider, host)

        Assert.Same(provider, tier.CurrentProvider)
        Assert.Same(tier, tier.TierByMappingID(750))
        Assert.IsType(Of Global.T8200.clsT8200Tier)(tier.TierByMappingID(650))
        Assert.IsType(Of T9000.clsT9000Tier)(tier.TierByMappingID(550))
        Assert.Equal("Home system ID", tier.UserInterface.GetLabelByUIID("DSDBM_APCO_TRUNKED_HOME_SYS_ID_HEX"))
        Assert.Equal("3-way selector assignment", tier.UserInterface.GetLabelByUIID("DSDBM_3WAY_SELECTOR_ASSIGNMENT"))
    End Sub

    <Fact>
    Public Sub Initialize_TheTP9000PortableRunsOnTheSameTierWithTheTM8200Delegate()
        Dim host As New TM9000Host()
        Dim provider = New TM8200Data().Item(34, "DSDBM_SPECS").Field("Band").Provider(host)

        Dim tier = TM9000.Tier(provider, host, "TP9000")

        Assert.Equal("TP9000", tier.CurrentTierInfo.TierName)
        Assert.IsType(Of Global.T8200.clsT8200Tier)(tier.TierByMappingID(650))
        Assert.Equal("3-way selector assignment", tier.UserInterface.GetLabelByUIID("DSDBM_3WAY_SELECTOR_ASSIGNMENT"))
    End Sub

End Class
