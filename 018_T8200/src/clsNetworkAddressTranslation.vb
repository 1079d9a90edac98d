Imports Types
Imports ComVectorLib1

Public Class clsNetworkAddressTranslation

    Public Sub PostAddProcessingNATList(objTier As Itier, objProvider As Iprovider, GridID As String)
        Dim DefaultNATListName As String = String.Empty
        Dim NATListLabel As String = String.Empty

        Dim dbiNATList As IdbItem
        Dim dbiNATEntry As IdbItem
        Dim lngLastRecord As Integer
        Dim lngSpareID As Integer
        Dim blnCopyOfLabelIsPresent As Boolean
        Dim lngCopyCount As Integer
        Dim lngRecord As Integer
        Dim updateOnFieldChange As Boolean
        Dim addingDataUI As Boolean
        Try
            With objProvider
                dbiNATEntry = .Items(XpaCore.DsdbmItems.NAT_LIST_MEMBER_VSET)
                dbiNATList = .Items(XpaCore.DsdbmItems.NAT_LIST_SET)

                updateOnFieldChange = .UpdateUIOnFieldChange
                addingDataUI = True
                ' UI updates stay off while the virtual record's ID, entries and label are set,
                ' and are restored before the first entry is added.
                .UpdateUIOnFieldChange = False

                'Add default DSDBM_NAT_LIST_SET_ID to virtual record
                lngLastRecord = dbiNATList.RecordCount
                lngSpareID = FindSpareID(objProvider, lngLastRecord)
                ' The new list is the last record. Its entries are loaded right away; a fresh ID
                ' has none, so the entry grid starts empty.
                dbiNATList.Fields("DSDBM_NAT_LIST_SET_ID").ValueLong(lngLastRecord) = lngSpareID
                OnChangeNATList(objTier, lngLastRecord)

                'Set as the record
                .Items(XpaCore.DsdbmItems.CURRENT_NAT_LIST).Fields("DSDBM_CURRENT_NAT_LIST_ID").ValueLong(1) = lngLastRecord

                'Get a suitable label
                DefaultNATListName = TerminalSupportSoftwareResources.Properties.Resources.NatList_Tk0_
                NATListLabel = objTier.Messenger.Translate(DefaultNATListName, lngSpareID)

                lngCopyCount = 1
                ' Rescans from the start after every clash, because the new label could match a
                ' record that was already checked. Example: with ID 3, "3" and "3 (2)" taken, the
                ' loop ends with copy count 3.
                Do
                    blnCopyOfLabelIsPresent = False
                    For lngRecord = 1 To dbiNATList.RecordCount
                        If lngRecord <> lngLastRecord Then
                            If NATListLabel = dbiNATList.Fields("DSDBM_NAT_LIST_SET_VFIELD_LABEL").ValueString(lngRecord) Then
                                lngCopyCount += 1
                                DefaultNATListName = TerminalSupportSoftwareResources.Properties.Resources.NatList_Tk0__Tk1_
                                NATListLabel = objTier.Messenger.Translate(DefaultNATListName, lngSpareID, lngCopyCount)
                                blnCopyOfLabelIsPresent = True
                                Exit For
                            End If
                        End If
                    Next

                Loop While blnCopyOfLabelIsPresent

                dbiNATList.Fields("DSDBM_NAT_LIST_SET_VFIELD_LABEL").ValueString(lngLastRecord) = NATListLabel

                .UpdateUIOnFieldChange = updateOnFieldChange
                addingDataUI = False

                'Add first NAT entry record
                dbiNATEntry.AddRecord()
                With dbiNATEntry.Fields("DSDBM_NAT_LIST_MEMBER_SET_ID")
                    ' AddRecord appends, so the last record is the new entry. It gets the new
                    ' list's ID to link it to that list.
                    .ValueLong(.RecordCount) = lngSpareID
                End With
                objTier.Messenger.RefreshGridByUIID("DSDBM_NAT_ENTRY_TYPE")

            End With

        Finally
            ' Still True only if an exception came before the flag was restored. The saved UI
            ' update setting is put back either way.
            If addingDataUI Then
                'Try to resolve hangs UI
                objTier.CurrentProvider.UpdateUIOnFieldChange = updateOnFieldChange
            End If

        End Try

    End Sub

    Private Function FindSpareID(objProvider As Iprovider, lngRecordNr As Integer) As Integer

        Dim lngTestRecord As Integer
        Dim lngReplyRecord As Integer
        Dim dbfList As IdbField

        lngTestRecord = 1
        dbfList = objProvider.Items(XpaCore.DsdbmItems.NAT_LIST_SET).Fields("DSDBM_NAT_LIST_SET_ID")
        Do
            lngReplyRecord = dbfList.FindLong(lngTestRecord)
            ' -1 means no record holds this ID. An ID held only by the record being assigned still
            ' counts as free, so the result is the lowest positive ID unused by any other list.
            If lngReplyRecord = -1 Or lngReplyRecord = lngRecordNr Then
                Return lngTestRecord
            End If
            lngTestRecord += 1
        Loop

    End Function


    Public Sub PersistCurrentNATList(objProvider As Iprovider)

        Dim lngCurrentNATListId As Integer

        lngCurrentNATListId = GetCurrentNATListId(objProvider)
        ' Writes the virtual entries of the current list back to the raw set.
        CopyNATEntriesToRaw(objProvider, lngCurrentNATListId)

    End Sub


    Public Sub SortNATLists(objProvider As Iprovider)


        Dim lngCurrentNATListId As Integer

        objProvider.Items(XpaCore.DsdbmItems.NAT_LIST_SET).SortValuesByField(New IdbField() {objProvider.Items(XpaCore.DsdbmItems.NAT_LIST_SET).Fields("DSDBM_NAT_LIST_SET_VFIELD_LABEL")}, -1)

        lngCurrentNATListId = GetCurrentNATListId(objProvider)
        ' Sorting reorders list records, so entries are reloaded for the ID now at the current
        ' record position.
        CopyNATEntriesToVirtual(objProvider, lngCurrentNATListId)

    End Sub


    Public Function OnChangeNATList(objTier As Itier, lngNewNATListRecord As Integer) As Boolean

        Dim lngNATListID As Integer

        ' Takes a record number, not a list ID, and always returns True.
        lngNATListID = objTier.CurrentProvider.Items(XpaCore.DsdbmItems.NAT_LIST_SET).Fields("DSDBM_NAT_LIST_SET_ID").ValueLong(lngNewNATListRecord)
        CopyNATEntriesToVirtual(objTier.CurrentProvider, lngNATListID)
        objTier.Messenger.RefreshGridByUIID("DSDBM_NAT_ENTRY_TYPE")
        Return True
    End Function

    Public Function OnChangeNATListLabel(objTier As Itier, strValue As String, lngRec As Integer) As Boolean

        Dim blnOK As Boolean

        With objTier.CurrentProvider
            blnOK = gobjLocalTier.AlphaLabelUtil.IsLabelUnique(.Items(XpaCore.DsdbmItems.NAT_LIST_SET), "DSDBM_NAT_LIST_SET_VFIELD_LABEL", strValue, lngRec)
            ' Returns False to reject a label that another list already uses.
            If blnOK = False Then
                objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheNatListLabelMustBeUniquePleaseEnterADifferentLabel, MsgBoxStyle.Exclamation)
            End If
        End With

        Return blnOK
    End Function


    Public Sub OnPostRead(objProvider As Iprovider)

        Dim dbiNATListSet As IdbItem
        Dim dbiNATall As IdbItem
        Dim dbfAlphaLabels As IdbField
        Dim lngRecord As Integer
        Dim lngAlphaRecord As Integer   'Record in the referenced data

        With objProvider
            dbfAlphaLabels = .Items(XpaCore.DsdbmItems.ALPHA_LABELS).Fields("DSDBM_ALPHA_LABEL_LABEL")

            dbiNATListSet = .Items(XpaCore.DsdbmItems.NAT_LIST_SET)
            'Fix for defect 6439
            If dbiNATListSet.RecordCount = 1 And dbiNATListSet.Fields("DSDBM_NAT_LIST_SET_ID").ValueLong(1) = 0 Then
                dbiNATListSet.Fields("DSDBM_NAT_LIST_SET_ID").ValueLong(1) = 1
            End If

            'Get the labels
            For lngRecord = 1 To dbiNATListSet.RecordCount
                lngAlphaRecord = dbiNATListSet.Fields("DSDBM_NAT_LIST_SET_LABEL_POINTER").ValueLong(lngRecord)
                If lngAlphaRecord > 0 Then
                    ' Pointer + 1 turns the stored zero-based pointer into a record number. A
                    ' pointer of 0 leaves the label unset.
                    dbiNATListSet.Fields("DSDBM_NAT_LIST_SET_VFIELD_LABEL").ValueString(lngRecord) = dbfAlphaLabels.ValueString(lngAlphaRecord + 1)
                End If
            Next
            dbiNATListSet = Nothing

            dbiNATall = .Items(XpaCore.DsdbmItems.NAT_LIST_MEMBER_SET)
            'Fix for defect 6439
            If dbiNATall.RecordCount = 1 And dbiNATall.Fields("DSDBM_NAT_LIST_MEMBER_SET_ID").ValueLong(1) = 0 Then
                dbiNATall.Fields("DSDBM_NAT_LIST_MEMBER_SET_ID").ValueLong(1) = 1
            End If

            dbiNATall = Nothing

        End With

        ' CURRENT_NAT_LIST holds a record number, which is mapped to a list ID here.
        CopyNATEntriesToVirtual(objProvider, GetCurrentNATListId(objProvider))

    End Sub

    Public Sub OnPreWrite(objTier As Itier)
        Dim lngCurrentRaw As Integer = -1
        Dim lngPreviousRaw As Integer = -1
        Dim lngPointer As Integer
        Dim lngLabelRecord As Integer
        Dim dbiLabels As IdbItem
        Dim dbiNATList As IdbItem
        Dim dbiNATEntry As IdbItem
        Dim dbfLabels As IdbField
        Dim dbfLabelPointer As IdbField
        Dim pSortFields(0) As IdbField


        With objTier.CurrentProvider
            dbiLabels = .Items(XpaCore.DsdbmItems.ALPHA_LABELS)
            dbiNATList = .Items(XpaCore.DsdbmItems.NAT_LIST_SET)
            dbfLabels = dbiNATList.Fields("DSDBM_NAT_LIST_SET_VFIELD_LABEL")
            dbfLabelPointer = dbiNATList.Fields("DSDBM_NAT_LIST_SET_LABEL_POINTER")
            dbiNATList = Nothing

            'Add labels
            For lngLabelRecord = 1 To .Items(XpaCore.DsdbmItems.NAT_LIST_SET).RecordCount
                lngPointer = dbiLabels.AddRecord
                If lngCurrentRaw = -1 Then
                    lngCurrentRaw = lngPointer
                End If

                If lngLabelRecord = 1 Then
                    ' The global list pointer holds the zero-based position of the first list's
                    ' label.
                    .Items(XpaCore.DsdbmItems.GLOBAL_LIST_DEFAULTS).Fields("DSDBM_GLOBAL_LIST_POINTER").ValueLong(28) = lngPointer - 1
                End If

                ' Alpha label pointers are stored zero-based while records are one-based. Example:
                ' a label appended at alpha record 5 is stored as pointer 4.
                dbfLabelPointer.ValueLong(lngLabelRecord) = lngPointer - 1
                dbiLabels.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngPointer) = dbfLabels.ValueString(lngLabelRecord)

                dbiLabels.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngPointer) = lngLabelRecord - 1
                dbiLabels.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngPointer) = 27
                If lngPreviousRaw <> -1 Then
                    dbiLabels.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngPointer) = lngPreviousRaw - 1
                    ' Links the labels into a doubly linked ring in list order. Example: labels at
                    ' records 5, 6 and 7 store pointers 4, 5 and 6; record 7's next becomes 4 and
                    ' record 5's previous becomes 6. A single list points to itself both ways.
                    ' With no lists nothing is written.
                    dbiLabels.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngPreviousRaw) = lngPointer - 1
                End If

                'Closing of the ring
                If lngLabelRecord = .Items(XpaCore.DsdbmItems.NAT_LIST_SET).RecordCount Then
                    dbiLabels.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngCurrentRaw) = lngPointer - 1
                    dbiLabels.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngPointer) = lngCurrentRaw - 1
                End If
                lngPreviousRaw = lngPointer
            Next

        End With

        'Sort NAT entries as well
        dbiNATEntry = objTier.CurrentProvider.Items(XpaCore.DsdbmItems.NAT_LIST_MEMBER_SET)
        pSortFields(0) = dbiNATEntry.Fields("DSDBM_NAT_LIST_MEMBER_SET_ID")
        ' Groups raw entries by list ID before writing.
        dbiNATEntry.SortValuesByField(pSortFields, -1)

        ' Runs after sorting, giving every entry of every list the same LAN address.
        UpdateLANIPAddresses(objTier.CurrentProvider)

    End Sub

    Private Sub CopyNATEntriesToRaw(objProvider As Iprovider, lngNATListId As Integer)

        With objProvider
            ' Raw entries of this list are removed before copying, so saving twice does not
            ' duplicate them.
            .Items(XpaCore.DsdbmItems.NAT_LIST_MEMBER_SET).EmptyItemByFilterLong("DSDBM_NAT_LIST_MEMBER_SET_ID", lngNATListId, True)
            .Items(XpaCore.DsdbmItems.NAT_LIST_MEMBER_VSET).CopyToItemByFilterLong(.Items(XpaCore.DsdbmItems.NAT_LIST_MEMBER_SET), "DSDBM_NAT_LIST_MEMBER_SET_ID", lngNATListId)

        End With

    End Sub

    Private Sub CopyNATEntriesToVirtual(objProvider As Iprovider, lngNATListId As Integer)

        With objProvider
            ' Empties the whole virtual set, then loads only this list's entries. Unsaved virtual
            ' edits are lost unless persisted first.
            .Items(XpaCore.DsdbmItems.NAT_LIST_MEMBER_VSET).EmptyItem(True)
            .Items(XpaCore.DsdbmItems.NAT_LIST_MEMBER_SET).CopyToItemByFilterLong(.Items(XpaCore.DsdbmItems.NAT_LIST_MEMBER_VSET), "DSDBM_NAT_LIST_MEMBER_SET_ID", lngNATListId)

        End With

    End Sub

    Public Function OnChangeWANPort(objProvider As Iprovider, lngValue As Integer, lngRecordNr As Integer) As Boolean

        With objProvider.Items(XpaCore.DsdbmItems.NAT_LIST_MEMBER_VSET)
            ' Nothing compared with an Integer is 0, so a LAN port of 0 counts as unset and takes
            ' the WAN port value.
            If .Fields("DSDBM_NAT_LAN_PORT").ValueLong(lngRecordNr) = Nothing Then
                .Fields("DSDBM_NAT_LAN_PORT").ValueLong(lngRecordNr) = lngValue
            End If

        End With
        Return True

    End Function

    Private Sub UpdateLANIPAddresses(objProvider As Iprovider)
        Dim dbiNATList As IdbItem
        Dim vctAddress As VLong
        Dim lngEntry As Integer

        With objProvider
            ' Exits when item 236 or its address field is absent.
            If Not .Items.Exists(236) Then
                Exit Sub
            End If

            If Not .Items(236).Fields.Exists("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1") Then
                Exit Sub
            End If

            vctAddress = New VLong
            With .Items(XpaCore.DsdbmItems.IP_FILTER_SET)
                If .Fields.Exists("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1") Then
                    ' Address parts come from record 1. If the field is missing, an empty vector
                    ' is written to all entries.
                    DirectCast(vctAddress, SearchableVector(Of Integer)).Add(.Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM1").ValueLong(1))
                    DirectCast(vctAddress, SearchableVector(Of Integer)).Add(.Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM2").ValueLong(1))
                    DirectCast(vctAddress, SearchableVector(Of Integer)).Add(.Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM3").ValueLong(1))
                    DirectCast(vctAddress, SearchableVector(Of Integer)).Add(.Fields("DSDBM_VIRTUAL_NETWORK_MDT_IP_ADDRESS_NUM4").ValueLong(1))
                End If
            End With

            dbiNATList = .Items(XpaCore.DsdbmItems.NAT_LIST_MEMBER_SET)
            For lngEntry = 1 To dbiNATList.RecordCount
                dbiNATList.Fields("DSDBM_NAT_LAN_IP_ADDRESS").ValueNumList(lngEntry) = vctAddress
            Next
            dbiNATList = Nothing
        End With

    End Sub

    Public Function OnDeleteNATListRecord(objTier As Itier, lngRecordNr As Integer) As Boolean
        Dim lngNATListId As Integer
        Dim strMsg As String = String.Empty
        Dim blnOK As Boolean
        Dim lngReply As Integer

        Dim lngNetParamsRecord As Integer
        Dim dbiNetParams As IdbItem

        With objTier.CurrentProvider
            lngNATListId = .Items(XpaCore.DsdbmItems.NAT_LIST_SET).Fields("DSDBM_NAT_LIST_SET_ID").ValueLong(lngRecordNr)

            If .Items.Exists(XpaCore.DsdbmItems.NETWORK_PARAMETERS) Then
                dbiNetParams = .Items(XpaCore.DsdbmItems.NETWORK_PARAMETERS)
                strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThisNatListIsInUseByAtLeastOneChannelProfileDoYouWishToContinueAndResetTheseReferencesToNone

                For lngNetParamsRecord = 1 To dbiNetParams.RecordCount
                    If dbiNetParams.Fields("DSDBM_NETWORK_APCO_NAT_LIST_SET_ID").ValueLong(lngNetParamsRecord) = lngNATListId Then
                        ' Asks once, at the first reference, before anything has changed.
                        ' Declining returns False with no reference reset. After Yes, every
                        ' matching reference is set to 0.
                        If Not blnOK Then
                            lngReply = objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
                            If lngReply <> MsgBoxResult.Yes Then
                                Return False
                            Else
                                blnOK = True
                            End If
                        End If
                        dbiNetParams.Fields("DSDBM_NETWORK_APCO_NAT_LIST_SET_ID").ValueLong(lngNetParamsRecord) = 0
                    End If
                Next
                dbiNetParams = Nothing
            End If
            ' Removes this list's entries from the raw set.
            .Items(XpaCore.DsdbmItems.NAT_LIST_MEMBER_SET).EmptyItemByFilterLong("DSDBM_NAT_LIST_MEMBER_SET_ID", lngNATListId, True)

            'Set a new current record
            Dim lngCurrentRecord As Integer
            lngCurrentRecord = .Items(XpaCore.DsdbmItems.CURRENT_NAT_LIST).Fields("DSDBM_CURRENT_NAT_LIST_ID").ValueLong(1)
            'If this is the last record it is necessary to let the controllers accept the changed record
            If lngCurrentRecord = .Items(XpaCore.DsdbmItems.NAT_LIST_SET).RecordCount Then
                lngCurrentRecord -= 1
            Else
                lngCurrentRecord += 1
            End If
            OnChangeNATList(objTier, lngCurrentRecord)
        End With

        Return True
    End Function
    Public Sub OnAddNATEntryRecord(objProvider As Iprovider)
        'This is needed as the NAT entries belongs to DSDBM_NAT_LIST_SET_ID
        With objProvider.Items(XpaCore.DsdbmItems.NAT_LIST_MEMBER_VSET).Fields("DSDBM_NAT_LIST_MEMBER_SET_ID")
            ' A new entry is the last virtual record and is linked to the current list's ID.
            .ValueLong(.RecordCount) = GetCurrentNATListId(objProvider)
        End With

    End Sub

    Private Function GetCurrentNATListId(objProvider As Iprovider) As Integer

        Dim lngNATListRecord As Integer
        Dim lngNATListId As Integer

        With objProvider
            lngNATListRecord = .Items(XpaCore.DsdbmItems.CURRENT_NAT_LIST).Fields("DSDBM_CURRENT_NAT_LIST_ID").ValueLong(1)
            lngNATListId = .Items(XpaCore.DsdbmItems.NAT_LIST_SET).Fields("DSDBM_NAT_LIST_SET_ID").ValueLong(lngNATListRecord)

        End With

        Return lngNATListId

    End Function

    Public Sub CopyMDPToMDT(sourceProvider As Iprovider, destProvider As Iprovider) 'Called by cloning
        With destProvider
            ' Copies the source's MDP address into the destination's MDT address field.
            .Items(XpaCore.DsdbmItems.IP_FILTER_SET).Fields("DSDBM_NETWORK_MDT_IP_ADDRESS").ValueNumList(1) = sourceProvider.Items(XpaCore.DsdbmItems.IP_FILTER_SET).Fields("DSDBM_NETWORK_MDP_IP_ADDRESS").ValueNumList(1)
        End With
    End Sub

    Public Sub CopyMDTToMDP(sourceProvider As Iprovider, destProvider As Iprovider) 'Called by copy&paste
        With destProvider
            ' Copies the source's MDT address into the destination's MDP address field.
            .Items(XpaCore.DsdbmItems.IP_FILTER_SET).Fields("DSDBM_NETWORK_MDP_IP_ADDRESS").ValueNumList(1) = sourceProvider.Items(XpaCore.DsdbmItems.IP_FILTER_SET).Fields("DSDBM_NETWORK_MDT_IP_ADDRESS").ValueNumList(1)
        End With
    End Sub

End Class
