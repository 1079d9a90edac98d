Imports Types
Imports Xunit

''' <summary>
''' The provider owner's transforms between the stored fields and the fields the screens show.
''' </summary>
Public Class TransformTests

    <Fact>
    Public Sub TransformToAndFromUI_ShowsTheCcdiServiceAccessPointInHexAndStoresItBack()
        Dim host As New TM9000Host()
        Dim provider = New TM8200Data().
            Item(9, "DSDBM_DATA").Field("DSDBM_DATA_APCO_CAI_CCDI_SAP", 10).Text("DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX", mapping:=740).
            Provider(host)
        Dim tier = TM9000.Tier(provider, host)
        Dim hex = provider.Field("DSDBM_DATA_APCO_CAI_CCDI_SAP_HEX")

        ' TransformToUI reads the stored decimal field and writes it as two-digit hex text into
        ' the mapped _HEX field, so the stored 10 is shown as "0A".
        Assert.True(tier.ProviderOwner.TransformToUI(provider, hex, 1))
        Assert.Equal("0A", hex.ValueString(1))

        ' Going back, the hex text "3F" is parsed and stored in the decimal field as 63 (3×16 +
        ' 15).
        hex.ValueString(1) = "3F"
        Assert.True(tier.ProviderOwner.TransformFromUI(provider, hex, 1))
        Assert.Equal(63, provider.Field("DSDBM_DATA_APCO_CAI_CCDI_SAP").ValueLong(1))
    End Sub

End Class
