Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports Xunit

''' <summary>
''' The rules the validator applies when the screens add or delete records.
''' </summary>
Public Class RecordRuleTests

    ''' <summary>
    ''' Channels (item 5, at most 4 here) and the trunked channels outside the current zone (item
    ''' 1123) count towards the one limit.
    ''' </summary>
    Private Shared Function Channels(host As Host) As Iprovider
        Return New TM8200Data().
            Item(1107, "DSDBM_INDEX").Field("CurrentZoneNr").
            Item(5, "DSDBM_CHANNELS", initial:=2, max:=4).Field("ChannelID_t9k").
            Item(1123, "DSDBM_CHANNELS_IN_ZONE", initial:=2).Field("ZoneID", 1).
            Provider(host)
    End Function

    <Fact>
    Public Sub AddRecord_RefusesAChannelOverTheLimitCountingChannelsOfOtherZones()
        Dim host As New Host()
        Dim provider = Channels(host)
        Dim tier = TM8200.Tier(provider, host)

        Assert.False(tier.Validator.AddRecord(5, 2))
        Assert.Equal(String.Format(Resources.TheMaximumNumberOf_Tk0_AllowedForThe_Tk1_Is_Tk2_, provider.Items(5).Description, "TM8200", 4), host.Prompts.Single())

        provider.Field("CurrentZoneNr").ValueLong(1) = 1
        Assert.True(tier.Validator.AddRecord(5, 2))
        Assert.Single(host.Prompts)
    End Sub

End Class
