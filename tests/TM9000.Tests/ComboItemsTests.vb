Imports Types
Imports Xunit

''' <summary>
''' The lists of choices the provider owner makes for the screens' combo boxes.
''' </summary>
Public Class ComboItemsTests

    <Fact>
    Public Sub EncryptionKeyCombo_OffersEveryKeyAfterTheEmptyChoice()
        Dim host As New TM9000Host()
        Dim provider = New TM8200Data().
            Item(222, "DSDBM_APCO_ENCRYPT_KEY", initial:=2).Text("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").
            Item(200, "DSDBM_CHANNEL_PROFILES").Field("DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE", mapping:=773).
            Provider(host)
        provider.Items(222).Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").ValueString(1) = "Key A"
        provider.Items(222).Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").ValueString(2) = "Key B"
        Dim tier = TM9000.Tier(provider, host)

        Dim keys As New List(Of String)
        Assert.True(tier.ProviderOwner.GetComboItemsByUIID(provider, "DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE", 1, keys))
        Assert.Equal({"", "Key A", "Key B"}, keys)
    End Sub

End Class
