Imports Types
Imports Xunit

''' <summary>
''' The provider owner's transforms between the stored fields and the fields the screens show.
''' </summary>
Public Class TransformTests

    <Fact>
    Public Sub TransformToAndFromUI_ShowsTheSyncSequenceInHexAndStoresItBack()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(103, "DSDBM_MPT_NETWORK_IDENTITY").Field("DSDBM_MPT_NETWORK_SYNC_SEQUENCE", 15144).Text("DSDBM_MPT_NETWORK_SYNC_SEQUENCE_Hex", mapping:=627).
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)
        Dim hex = provider.Field("DSDBM_MPT_NETWORK_SYNC_SEQUENCE_Hex")

        Assert.True(tier.ProviderOwner.TransformToUI(provider, hex, 1))
        Assert.Equal("3B28", hex.ValueString(1))

        hex.ValueString(1) = "C4D7"
        Assert.True(tier.ProviderOwner.TransformFromUI(provider, hex, 1))
        Assert.Equal(&HC4D7, provider.Field("DSDBM_MPT_NETWORK_SYNC_SEQUENCE").ValueLong(1))
    End Sub

End Class
