Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports Xunit

''' <summary>
''' The rules the TM9000 validator applies when the screens add or delete records.
''' </summary>
Public Class RecordRuleTests

    <Fact>
    Public Sub DeleteRecords_RefusesAKmfProfileANetworkUses()
        Dim host As New TM9000Host()
        ' Item 233 holds two KMF profiles, 4 and 7. Profile record 1 of item 200 uses ID 7.
        Dim provider = New TM8200Data().
            Item(233, "DSDBM_APCO_KMF", initial:=2).Field("DSDBM_APCO_KMF_PROFILE_ID").
            Item(200, "DSDBM_CHANNEL_PROFILES").Field("DSDBM_VIRTUAL_KMF_PROFILE_ID").
            Provider(host)
        Dim kmf = provider.Items(233).Fields("DSDBM_APCO_KMF_PROFILE_ID")
        kmf.ValueLong(1) = 4
        kmf.ValueLong(2) = 7
        provider.Items(200).Fields("DSDBM_VIRTUAL_KMF_PROFILE_ID").ValueLong(1) = 7
        Dim tier = TM9000.Tier(provider, host)

        ' DeleteRecords takes record numbers, not profile IDs. Record 1 holds ID 4, which no
        ' network uses, so it goes through without a prompt.
        Assert.True(tier.Validator.DeleteRecords(233, {1}))
        Assert.Empty(host.Prompts)

        ' Record 2 holds ID 7, which a network uses. It is refused, and the prompt names ID 7.
        Assert.False(tier.Validator.DeleteRecords(233, {2}))
        Assert.Equal(String.Format(Resources.KmfProfileId_Tk0_CannotBeDeletedAsItIsBeingUsedByOneOrMoreNetworks, 7), host.Prompts.Single())
    End Sub

    <Fact>
    Public Sub PostDeleteProcessing_ReportsTheChannelGridsCleanUpAsDone()
        Dim host As New TM9000Host()
        ' Each item has one record, and the current zone is 1. The emergency, CIB, channel and
        ' zone-map tables are the ones the channel grid's clean-up touches.
        Dim provider = New TM8200Data().
            Item(53, "DSDBM_EMERGENCY").Field("DSDBM_53_ZONE_ID").Field("DSDBM_53_CHANNEL_NUMBER").
            Item(7, "DSDBM_CIB").Field("DSDBM_CIB_ZONE_ID").Field("DSDBM_CIB_CHANNEL_NUMBER").
            Item(5, "DSDBM_CHANNELS").Text("ChannelLabel").
            Item(1119, "DSDBM_CHANNELS_IN_ZONE_MAP").Field("ZoneID").
            Item(1107, "DSDBM_WIZARD_VARIABLES").Field("CurrentZoneNr", 1).
            Provider(host)
        Dim tier = TM9000.Tier(provider, host)

        ' Deleting on the Channels9000 form, by the ChannelLabel field, must report True and raise
        ' no prompt.
        Assert.True(tier.ProviderOwner.PostDeleteProcessing(provider, "Channels9000", "ChannelLabel", 2))
        Assert.Empty(host.Prompts)
    End Sub

End Class
