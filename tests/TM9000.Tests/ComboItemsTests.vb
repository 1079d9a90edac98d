Imports Types
Imports Xunit

''' <summary>
''' The lists of choices the provider owner makes for the screens' combo boxes.
''' </summary>
Public Class ComboItemsTests

    <Fact>
    Public Sub EncryptionKeyCombo_OffersEveryKeyAfterTheEmptyChoice()
        Dim host As New TM9000Host()
        ' Two key labels sit in item 222. The combo field is in item 200 and carries mapping 773.
        Dim provider = New TM8200Data().
            Item(222, "DSDBM_APCO_ENCRYPT_KEY", initial:=2).Text("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").
            Item(200, "DSDBM_CHANNEL_PROFILES").Field("DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE", mapping:=773).
            Provider(host)
        provider.Items(222).Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").ValueString(1) = "Key A"
        provider.Items(222).Fields("DSDBM_APCO_ENCRYPT_VFIELD_LABEL").ValueString(2) = "Key B"
        Dim tier = TM9000.Tier(provider, host)

        Dim keys As New List(Of String)
        ' The call returns True and fills the caller's list in place.
        Assert.True(tier.ProviderOwner.GetComboItemsByUIID(provider, "DSDBM_NETWORK_APCO_ENCRYPT_KEY_REFERENCE", 1, keys))
        ' An empty choice comes first, then each key label in record order.
        Assert.Equal({"", "Key A", "Key B"}, keys)
    End Sub

    ''' <summary>
    ''' The lone worker status combo offers the labels of the network's own status list (2).
    ''' </summary>
    <Fact>
    Public Sub LoneWorkerStatusCombo_OffersTheNetworksOwnStatusList()
        Dim host As New TM9000Host()
        ' The network points at status set 2. The member records of item 208 belong to sets 1 and
        ' 2, and the combo field has mapping 719.
        Dim provider = New TM8200Data().
            Item(21, "DSDBM_NETWORKS").Field("DSDBM_NETWORK_STATUSID_SET_ID", 2).
            Item(200, "DSDBM_CHANNEL_PROFILES").Text("DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL", mapping:=719).
            Item(208, "DSDBM_STATUSID_MEMBER_SET", initial:=2, uiids:=False).Field("DSDBM_STATUSID_MEMBER_SET_ID").Text("DSDBM_STATUSID_VFIELD_LABEL").
            Provider(host)
        Dim members = provider.Items(208)
        members.Fields("DSDBM_STATUSID_MEMBER_SET_ID").ValueLong(1) = 1
        members.Fields("DSDBM_STATUSID_VFIELD_LABEL").ValueString(1) = "Status 1"
        members.Fields("DSDBM_STATUSID_MEMBER_SET_ID").ValueLong(2) = 2
        members.Fields("DSDBM_STATUSID_VFIELD_LABEL").ValueString(2) = "Man down"
        Dim tier = TM9000.Tier(provider, host)

        Dim labels As New List(Of String)
        Assert.True(tier.ProviderOwner.GetComboItemsByUIID(provider, "DSDBM_NETWORK_APCO_VIRTUAL_LONEWORKER_STATUSIDLABEL", 1, labels))
        ' Only the label of the set-2 member is offered, and the set-1 member is left out.
        Assert.Equal({"Man down"}, labels)
    End Sub

End Class
