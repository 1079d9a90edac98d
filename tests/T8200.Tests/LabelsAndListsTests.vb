Imports Xunit

''' <summary>
''' Labels and lists: shortening a label to fit, and deleting an MDC ANI list.
''' </summary>
Public Class LabelsAndListsTests

    <Theory>
    <InlineData("Depot", 8, "Depot")>
    <InlineData("Channel12", 6, "Chan12")>
    Public Sub ShortenString_KeepsALabelThatFitsAndDropsLettersOfOneThatDoesNot(label As String, length As Integer, expected As String)
        ' "Depot" already fits in 8 and comes back unchanged. "Channel12" is 9 characters for 6,
        ' so three letters go while its digits stay: "Chan12".
        Assert.Equal(expected, New Global.T8200.clsAlphaLabelUtil().ShortenString(label, length))
    End Sub

    <Fact>
    Public Sub DeleteRecords_DeletesAnAniListAndItsMembersWhenNoNetworkExists()
        Dim host As New Host()
        ' The ANI list at record 1 has set id 4, and both member records carry set id 4. There are
        ' no virtual ids and no networks that could use the list.
        Dim provider = New TM8200Data().
            Item(1107, "DSDBM_INDEX").Field("DSDBM_CURRENT_MDC_ANILIST_SET_ID", 1).
            Item(26, "DSDBM_MDC_ANI_LIST", uiids:=False).Field("DSDBM_MDC_ANI_LIST_SET_ID", 4).Text("DSDBM_MDC_ANI_LIST_VFIELD_LABEL", "Depot").
            Item(27, "DSDBM_MDC_ANI_MEMBERS", initial:=2, uiids:=False).Field("DSDBM_MDC_ANI_MEMBER_LIST_SET_ID", 4).Field("DSDBM_MDC_ANI_DECODE_UNIT_ID").Text("DSDBM_MDC_ANI_ID_VFIELD_LABEL").
            Item(1150, "DSDBM_MDC_VIRTUAL_ANI_IDS", initial:=0, uiids:=False).Text("DSDBM_MDC_VIRTUAL_ANI_ID_HEX").Text("DSDBM_MDC_VIRTUAL_ANIID_LABEL").
            Item(21, "DSDBM_NETWORKS", initial:=0, uiids:=False).Field("SignallingType").Field("DSDBM_NETWORK_MDC_ANI_LIST_ID").Field("DSDBM_NETWORK_MDC_DECODE_ENABLED").Text("DSDBM_NETWORK_ANILIST_LABEL").
            Provider(host)
        Dim tier = TM8200.Tier(provider, host)

        ' Deletes record 1 of item 26, the ANI list.
        Assert.True(tier.Validator.DeleteRecords(26, {1}))
        ' The list's members go with it: both records of item 27 are gone, and no prompt appears
        ' because no network refers to the list.
        Assert.Equal(0, provider.Items(27).RecordCount)
        Assert.Empty(host.Prompts)
    End Sub

End Class
