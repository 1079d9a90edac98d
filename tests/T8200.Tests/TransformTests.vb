Imports Types
Imports Xunit

''' <summary>
''' The provider owner's transforms between the stored fields and the fields the screens show.
''' </summary>
Public Class TransformTests

    ''' <summary>
    ''' The stored number field starts at 15144, which is 3B28 in hex (3×4096 + 11×256 + 2×16 + 8),
    ''' so TransformToUI must write exactly that four-digit string into the text field beside it.
    ''' </summary>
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

        ' The test writes a new hex string and expects the stored number to become &HC4D7, which
        ' is 50391. This shows TransformFromUI parses the screen text as hex rather than keeping
        ' the old 15144.
        hex.ValueString(1) = "C4D7"
        Assert.True(tier.ProviderOwner.TransformFromUI(provider, hex, 1))
        Assert.Equal(&HC4D7, provider.Field("DSDBM_MPT_NETWORK_SYNC_SEQUENCE").ValueLong(1))
    End Sub

    <Fact>
    Public Sub TransformFromUI_StoresABlankInterfleetPrefixAsZero()
        ' The screen shows a blank prefix for a fleet-based network (numbering model 0).
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(117, "DSDBM_MPT_ANN_INTERFLEET").Field("DSDBM_MPT_ANN_PREFIX", 7).Text("DSDBM_MPT_ANN_PREFIX_UI", mapping:=689).
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)

        ' The text field still holds its empty default, so TransformFromUI turns the blank into 0
        ' and overwrites the stored prefix 7.
        Assert.True(tier.ProviderOwner.TransformFromUI(provider, provider.Field("DSDBM_MPT_ANN_PREFIX_UI"), 1))
        Assert.Equal(0, provider.Field("DSDBM_MPT_ANN_PREFIX").ValueLong(1))
    End Sub

    ''' <summary>
    ''' The 3-way selector positions hold zone ids; the stored list holds the zones' records.
    ''' </summary>
    <Fact>
    Public Sub TransformFromAndToUI_BringsTheThreeWaySelectorZonesBack()
        Dim host As New Host()
        Dim provider = New TM8200Data().
            Item(1119, "DSDBM_ZONE", initial:=2).Field("ZoneID").
            Item(220, "DSDBM_PORTABLE_SELECTOR").NumberList("DSDBM_3WAY_SWITCH_VALUES", mapping:=617).Field("DSDBM_3WAY_SWITCH_VALUE_A").Field("DSDBM_3WAY_SWITCH_VALUE_B").Field("DSDBM_3WAY_SWITCH_VALUE_C").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)
        ' Zone records 1 and 2 carry ids 5 and 9. The positions therefore name zones by id, and
        ' positions A and C both name zone 9.
        provider.Field("ZoneID").ValueLong(1) = 5
        provider.Field("ZoneID").ValueLong(2) = 9
        Dim positions = {"DSDBM_3WAY_SWITCH_VALUE_A", "DSDBM_3WAY_SWITCH_VALUE_B", "DSDBM_3WAY_SWITCH_VALUE_C"}
        provider.Field(positions(0)).ValueLong(1) = 9
        provider.Field(positions(1)).ValueLong(1) = 5
        provider.Field(positions(2)).ValueLong(1) = 9
        Dim values = provider.Field("DSDBM_3WAY_SWITCH_VALUES")

        Assert.True(tier.ProviderOwner.TransformFromUI(provider, values, 1))
        ' The positions are zeroed between the two transforms. The final assertion then proves
        ' that TransformToUI rebuilds them from the stored list, not that they were left
        ' untouched.
        For Each position In positions
            provider.Field(position).ValueLong(1) = 0
        Next
        Assert.True(tier.ProviderOwner.TransformToUI(provider, values, 1))

        Assert.Equal({9, 5, 9}, positions.Select(Function(p) provider.Field(p).ValueLong(1)))
    End Sub

End Class
