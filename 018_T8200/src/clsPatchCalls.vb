Imports XpaCore
Imports System.Windows.Forms
Imports Types
Imports Garteno.Utilities
Imports TerminalSupportSoftwareResources
Imports Garteno.XpaPublicInterface
Imports DorteTia.VB6Library
Imports ComVectorLib1
Imports cpResources = TerminalSupportSoftwareResources.Properties.Resources

''' <summary>
''' Moves telephone patch-call settings between the stored DTMF patch sequence table (item 68)
''' and the editable tables. Item 1002 holds the calls of every network, and item 1001 holds
''' only those of the network being edited.
''' </summary>
Public Class clsPatchCalls

    '****************************************************************************************************
    ' GetPatchCalls
    '
    ' This function assumes that the DTMF Patch Seq item has been fully populated
    '****************************************************************************************************
    Public Function GetPatchCalls(ByVal objTier As Types.Itier) As Boolean

        ' Rebuilds items 1001 and 1002 from item 68, turning stored tone lists into editable
        ' sequence strings. Always returns True.
        Dim objPatchCall As Types.IdbItem
        Dim objEditPatchCall As Types.IdbItem
        Dim objSeq As Types.IdbItem
        Dim objDtmfPatchSeq As Types.IdbItem

        Dim lngNet As Integer
        Dim lngLoop As Integer
        Dim lngNewRec As Integer

        Dim enuSequenceType As cpcvnw_callSequenceType_t
        Dim lngNetRef As Integer
        Dim lngCurrNet As Integer

        Dim objProvider As Types.Iprovider

        objProvider = objTier.CurrentProvider

        ' Clear two items
        objProvider.ClearItemValues(1001, False)
        ' Both tables are cleared first so that a reload never appends to rows from an earlier
        ' load.
        objProvider.ClearItemValues(1002, False)

        Dim dbiforPatchquery As Types.IPartitionReader
        dbiforPatchquery = objProvider
        objDtmfPatchSeq = dbiforPatchquery.Items(68)
        objPatchCall = dbiforPatchquery.Items(1002)
        objEditPatchCall = dbiforPatchquery.Items(1001)
        objSeq = dbiforPatchquery.Items(73)
        ' This is the ID of network record 1, so after a load the edit view shows the first
        ' network's calls.
        lngCurrNet = dbiforPatchquery.Items(21).Fields("NetworkIdTracker").ValueLong(1)
        objProvider = Nothing

        ' Record 1 is the placeholder row that SetPatchCalls writes with network 0 and type 0,
        ' and it is removed from item 68 before reading. The network ID test below would also
        ' skip it.
        objDtmfPatchSeq.DeleteRecord(1)

        ' get entries from temp dtmf patch seq table
        For lngLoop = 1 To objDtmfPatchSeq.RecordCount

            enuSequenceType = CType(objDtmfPatchSeq.Fields("DTMFPatchSeqSequenceType").ValueLong(lngLoop), cpcvnw_callSequenceType_t)

            lngNetRef = objDtmfPatchSeq.Fields("DTMFPatchSeqNetworkID").ValueLong(lngLoop)

            ' add new record
            If enuSequenceType <= cpcvnw_callSequenceType_t.CPCVNW_MAX_PRESET_CALL And lngNetRef <> 0 Then
                lngNewRec = objPatchCall.AddRecord()

                objPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID").ValueLong(lngNewRec) = objDtmfPatchSeq.Fields("DTMFPatchSeqNetworkID").ValueLong(lngLoop)
                objPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE").ValueLong(lngNewRec) = CType(enuSequenceType, Integer)
                ' The call ID starts equal to the stored sequence type. SetPatchCalls
                ' renumbers types by row order on save, so IDs read back follow that order.
                objPatchCall.Fields("DSDBM_PATCH_CALL_ID").ValueLong(lngNewRec) = CType(enuSequenceType, Integer)

                ' convert all tones to sequences    
                objPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_SEQUENCE").ValueString(lngNewRec) = gobjLocalTier.DTMF.TonesToSequence(VB6SpecialMethods.ByVal6(objDtmfPatchSeq.Fields("DTMFPatchSeqSequence").ValueNumList(lngLoop)))

                ' convert all tones to sequences    
                objPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE").ValueString(lngNewRec) = gobjLocalTier.DTMF.TonesToSequence(VB6SpecialMethods.ByVal6(objDtmfPatchSeq.Fields("DTMFPatchSeqLineCapturedSeq").ValueNumList(lngLoop)))

                ' convert all tones to sequences    
                objPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE").ValueString(lngNewRec) = gobjLocalTier.DTMF.TonesToSequence(VB6SpecialMethods.ByVal6(objDtmfPatchSeq.Fields("DTMFPatchSeqLineReleaseSeq").ValueNumList(lngLoop)))

                ' WritePatchCallLabels stores label refs zero-based, hence the + 1: a ref of 0
                ' reads label record 1 of item 73.
                objPatchCall.Fields("DSDBM_PATCH_CALL_LABEL").ValueString(lngNewRec) = objSeq.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(objDtmfPatchSeq.Fields("DSDBM_DTMF_PATCH_SEQ_LABEL_REF").ValueLong(lngLoop) + 1)

            ElseIf enuSequenceType = cpcvnw_callSequenceType_t.CPCVNW_DIALLING_SEQUENCE And lngNetRef <> 0 Then
                ' This row carries one network's capture and release sequences for the
                ' dialling table (item 67), whose records line up one-to-one with the network
                ' records in item 21. An unknown network ID gives -1 and the row is dropped.
                lngNet = GetNetworkRec(objTier, lngNetRef)

                'If the network exist and unkeyed capture or release sequnces exist o dial table copy the 
                'capture and release seqences to the single capture and release sequence fields
                If lngNet <> -1 Then
                    Dim objDial As Types.IdbItem
                    objDial = DirectCast(objTier.CurrentProvider, Types.IPartitionReader).Items(67)
                    objDial.Fields("DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE").ValueString(lngNet) = gobjLocalTier.DTMF.TonesToSequence(VB6SpecialMethods.ByVal6(objDtmfPatchSeq.Fields("DTMFPatchSeqLineCapturedSeq").ValueNumList(lngLoop)))
                    objDial.Fields("DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE").ValueString(lngNet) = gobjLocalTier.DTMF.TonesToSequence(VB6SpecialMethods.ByVal6(objDtmfPatchSeq.Fields("DTMFPatchSeqLineReleaseSeq").ValueNumList(lngLoop)))
                    objDial = Nothing
                End If
            End If
        Next lngLoop

        ' copy the patch calls of the current network
        objPatchCall.CopyToItemByFilterLong(objEditPatchCall, "DSDBM_DTMF_PATCH_SEQ_NETWORK_ID", lngCurrNet)

        Return True

    End Function

    '****************************************************************************************************
    ' SetPatchCalls
    '
    ' This function assumes that all Patch Call records have been added
    '****************************************************************************************************
    Public Function SetPatchCalls(ByVal objTier As Types.Itier) As Boolean
        ' Writes the edited patch calls and the enabled dialling sequences back into item 68.
        ' Here objPatchCall is item 1001, the current network's view, and objEditPatchCall is
        ' item 1002, the table of all networks. Always returns True.
        Dim objPatchCall As Types.IdbItem
        Dim objEditPatchCall As Types.IdbItem
        Dim objPatchCallDiallingType As Types.IdbItem
        Dim objNetwork As Types.IdbItem
        Dim objDtmfPatchSeq As Types.IdbItem
        Dim lngLoop As Integer
        Dim lngNewRec As Integer
        Dim lngPrevNetRec As Integer
        Dim lngTypeLoop As Integer
        Dim enuSequenceType As cpcvnw_callSequenceType_t
        Dim objSort(1) As Types.IdbField
        Dim objProvider As Types.Iprovider

        objProvider = objTier.CurrentProvider

        ' Clear the dtmf patch seq table
        objDtmfPatchSeq = DirectCast(objProvider, Types.IPartitionReader).Items(68)
        objPatchCall = DirectCast(objProvider, Types.IPartitionReader).Items(1001)
        objEditPatchCall = DirectCast(objProvider, Types.IPartitionReader).Items(1002)
        objPatchCallDiallingType = DirectCast(objProvider, Types.IPartitionReader).Items(67)
        objNetwork = DirectCast(objProvider, Types.IPartitionReader).Items(21)
        objProvider.ClearItemValues(68, False)
        objProvider = Nothing

        ' Add the first record - this is only added to create the item
        lngNewRec = objDtmfPatchSeq.AddRecord()
        ' GetPatchCalls deletes record 1 and WritePatchCallLabels starts at record 2, so this
        ' placeholder must remain the first row.
        objDtmfPatchSeq.Fields("DTMFPatchSeqNetworkID").ValueLong(lngNewRec) = 0
        objDtmfPatchSeq.Fields("DTMFPatchSeqSequenceType").ValueLong(lngNewRec) = 0

        If objPatchCall.RecordCount <> 0 Then
            ' Every row of item 1001 has the same network, so record 1 gives the network being
            ' edited. Its old rows in item 1002 are dropped and replaced by the view's rows.
            ' An empty view merges nothing.
            lngPrevNetRec = objPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID").ValueLong(1)

            objEditPatchCall.EmptyItemByFilterLong("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID", lngPrevNetRec, True)

            objPatchCall.CopyToItem(objEditPatchCall)
        End If

        If objEditPatchCall.RecordCount <> 0 Then
            lngPrevNetRec = objEditPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID").ValueLong(1)

            ' Sequence types are renumbered by row position, not taken from the call ID: three
            ' calls on one network get min, min+1 and min+2. This relies on item 1002 keeping
            ' each network's rows together, as the sort in SaveCurrentPatchCalls does. A
            ' network split into two runs would restart its numbering.
            enuSequenceType = cpcvnw_callSequenceType_t.CPCVNW_MIN_PRESET_CALL
            lngTypeLoop = CType(enuSequenceType, Integer)

            For lngLoop = 1 To objEditPatchCall.RecordCount
                lngNewRec = objDtmfPatchSeq.AddRecord()

                objDtmfPatchSeq.Fields("DTMFPatchSeqNetworkID").ValueLong(lngNewRec) = objEditPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID").ValueLong(lngLoop)
                objDtmfPatchSeq.Fields("DTMFPatchSeqSequenceType").ValueLong(lngNewRec) = lngTypeLoop
                objDtmfPatchSeq.Fields("DTMFPatchSeqSequence").ValueNumList(lngNewRec) = gobjLocalTier.DTMF.SequenceToTones(objEditPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_SEQUENCE").ValueString(lngLoop))
                objDtmfPatchSeq.Fields("DTMFPatchSeqLineCapturedSeq").ValueNumList(lngNewRec) = gobjLocalTier.DTMF.SequenceToTones(objEditPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_LINE_CAPTURED_SEQUENCE").ValueString(lngLoop))
                objDtmfPatchSeq.Fields("DTMFPatchSeqLineReleaseSeq").ValueNumList(lngNewRec) = gobjLocalTier.DTMF.SequenceToTones(objEditPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_LINE_RELEASE_SEQUENCE").ValueString(lngLoop))
                objDtmfPatchSeq.Fields("DSDBM_PATCH_CALL_LABEL").ValueString(lngNewRec) = objEditPatchCall.Fields("DSDBM_PATCH_CALL_LABEL").ValueString(lngLoop)
                lngTypeLoop = lngTypeLoop + 1
                ' Check if the next record exists and the network id has changed - if so reset the lngType variable
                If lngLoop <> objEditPatchCall.RecordCount Then ' does the next record exist
                    If lngPrevNetRec <> objEditPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID").ValueLong(lngLoop + 1) Then
                        ' network ids dont match so set lngType to 1 and prevrec to next network id
                        lngPrevNetRec = objEditPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID").ValueLong(lngLoop + 1)
                        ' A new network restarts the count at the literal 1.
                        lngTypeLoop = 1
                    End If
                End If

            Next lngLoop
        End If
        ' Record n of item 67 belongs to network record n of item 21. Only enabled networks
        ' get a row, typed cpcvnw_maxNormalLinePhoneDiallingId, which GetPatchCalls reads
        ' back.
        For lngLoop = 1 To objPatchCallDiallingType.RecordCount
            If objPatchCallDiallingType.Fields("DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED").ValueLong(lngLoop) = 1 Then
                lngNewRec = objDtmfPatchSeq.AddRecord()

                lngPrevNetRec = objNetwork.Fields("NetworkIdTracker").ValueLong(lngLoop)
                objDtmfPatchSeq.Fields("DTMFPatchSeqNetworkID").ValueLong(lngNewRec) = lngPrevNetRec
                objDtmfPatchSeq.Fields("DTMFPatchSeqSequenceType").ValueLong(lngNewRec) = cpcvnw_callSequenceType_t.CPCVNW_DIALLING_SEQUENCE
                objDtmfPatchSeq.Fields("DTMFPatchSeqLineCapturedSeq").ValueNumList(lngNewRec) = gobjLocalTier.DTMF.SequenceToTones(objPatchCallDiallingType.Fields("DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE").ValueString(lngLoop))
                objDtmfPatchSeq.Fields("DTMFPatchSeqLineReleaseSeq").ValueNumList(lngNewRec) = gobjLocalTier.DTMF.SequenceToTones(objPatchCallDiallingType.Fields("DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE").ValueString(lngLoop))
            End If

            ' This zero-based pointer is set for every dialling record, enabled or not: record
            ' 1 gets 0.
            objPatchCallDiallingType.Fields("DTMFPatchToneSetupPointer").ValueLong(lngLoop) = lngLoop - 1
        Next lngLoop

        ' sort the dtmf patch seq table
        objSort(0) = objDtmfPatchSeq.Fields("DTMFPatchSeqNetworkID")
        objSort(1) = objDtmfPatchSeq.Fields("DTMFPatchSeqSequenceType")
        ' Sorting by network then type groups each network's rows. WritePatchCallLabels closes
        ' a label ring where the network changes, so it needs this order.
        objDtmfPatchSeq.SortValuesByField(objSort, -1)

        Return True

    End Function

    '****************************************************************************************************
    ' WritePatchCallLabels
    '****************************************************************************************************
    Public Function WritePatchCallLabels(ByVal objTier As Types.Itier) As Boolean

        ' Appends one label to item 73 for each labelled patch call in item 68. Each network's
        ' labels are linked into a circular list through zero-based NEXT and PREV pointers,
        ' and the network's preset pointer is set to the first one. Always returns True.
        Dim objProvider As Types.Iprovider
        Dim objDial As Types.IdbItem
        Dim objPatchCall As Types.IdbItem
        Dim objAlphaLabel As Types.IdbItem

        Dim lngDiallingRec As Integer
        Dim lngNewRec As Integer
        Dim lngNet As Integer
        Dim lngNetRec As Integer
        Dim lngPrevAlphaRec As Integer
        Dim lngDummy As Integer
        Dim lngLoop As Integer

        Dim enuSequenceType As cpcvnw_callSequenceType_t
        Dim enuPrevSequenceType As cpcvnw_callSequenceType_t

        objProvider = objTier.CurrentProvider
        ' objDial here is the network table, item 21.
        objDial = DirectCast(objProvider, Types.IPartitionReader).Items(21)
        objPatchCall = DirectCast(objProvider, Types.IPartitionReader).Items(68)
        objAlphaLabel = DirectCast(objProvider, Types.IPartitionReader).Items(73)
        objProvider = Nothing

        lngDiallingRec = -1
        lngPrevAlphaRec = -1

        Dim dbiforPA As Types.IdbField

        dbiforPA = objDial.Fields("DSDBM_NETWORK_PATCH_PRESET_POINTER")

        ' Every preset pointer is reset to 0 so that a network with no labelled call does not
        ' keep an old pointer.
        For lngDummy = 1 To dbiforPA.RecordCount
            dbiforPA.ValueLong(lngDummy) = 0
        Next
        dbiforPA = Nothing


        '   Start at 2nd record so that previous records can be checked
        ' loops through the whole dtmf patch seq table 
        For lngLoop = 2 To objPatchCall.RecordCount

            ' this record has a label so process it
            If Not String.IsNullOrEmpty(objPatchCall.Fields("DSDBM_PATCH_CALL_LABEL").ValueString(lngLoop)) Then
                ' Record 1 of item 68 is the placeholder row, which is why the loop starts at
                ' 2.
                lngNet = objPatchCall.Fields("DTMFPatchSeqNetworkID").ValueLong(lngLoop)
                enuSequenceType = CType(objPatchCall.Fields("DTMFPatchSeqSequenceType").ValueLong(lngLoop), cpcvnw_callSequenceType_t)

                ' check if current rec is user seq call
                If enuSequenceType >= cpcvnw_callSequenceType_t.CPCVNW_MIN_PRESET_CALL And enuSequenceType <= cpcvnw_callSequenceType_t.CPCVNW_MAX_PRESET_CALL Then

                    ' add new record
                    lngNewRec = objAlphaLabel.AddRecord()

                    ' if this is the first new record, set the new recrd to point to it
                    ' via preset pointer
                    If lngDiallingRec = -1 Then
                        ' The first label of a run becomes the ring head. All stored pointers
                        ' are the record number minus one, so a head at record 5 is stored as
                        ' 4.
                        lngDiallingRec = lngNewRec
                        lngNetRec = GetNetworkRec(objTier, lngNet)

                        If lngNetRec <> -1 Then
                            objDial.Fields("DSDBM_NETWORK_PATCH_PRESET_POINTER").ValueLong(lngNetRec) = lngNewRec - 1
                        End If
                    End If

                    objAlphaLabel.Fields("DSDBM_ALPHA_LABEL_LABEL").ValueString(lngNewRec) = objPatchCall.Fields("DSDBM_PATCH_CALL_LABEL").ValueString(lngLoop)
                    objAlphaLabel.Fields("DSDBM_ALPHA_LABEL_TYPE").ValueLong(lngNewRec) = cpcvnw_labelReferrerType_t.cpcvnw_patchCallSequenceId
                    objAlphaLabel.Fields("DSDBM_ALPHA_LABEL_REF_ITEM_ID").ValueLong(lngNewRec) = CType(objPatchCall.Fields("DTMFPatchSeqSequenceType").ValueLong(lngLoop), Integer)

                    If lngDiallingRec <> lngNewRec Then
                        ' Labels of one network are appended back to back, so the previous
                        ' label is always record lngNewRec - 1. Example: with the head at 5
                        ' and the next label at 6, record 5 gets NEXT = 5 and record 6 gets
                        ' PREV = 4.
                        objAlphaLabel.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngNewRec - 1) = lngNewRec - 1
                        objAlphaLabel.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngNewRec) = lngPrevAlphaRec - 1
                    End If

                    lngPrevAlphaRec = lngNewRec

                    ' tag the patch call table with the alpha tag item
                    objPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_LABEL_REF").ValueLong(lngLoop) = lngNewRec - 1

                    ' is this the last record for this dialling rec
                    If lngLoop <> objPatchCall.RecordCount Then
                        ' will next record be for the same network
                        Dim lngNext As Integer = lngLoop + 1
                        enuPrevSequenceType = CType(objPatchCall.Fields("DTMFPatchSeqSequenceType").ValueLong(lngNext), cpcvnw_callSequenceType_t)
                        ' Unlabelled patch calls of the same network add no label and are passed over.
                        Do While lngNext < objPatchCall.RecordCount AndAlso String.IsNullOrEmpty(objPatchCall.Fields("DSDBM_PATCH_CALL_LABEL").ValueString(lngNext)) AndAlso objPatchCall.Fields("DTMFPatchSeqNetworkID").ValueLong(lngNext) = lngNet AndAlso enuPrevSequenceType >= cpcvnw_callSequenceType_t.CPCVNW_MIN_PRESET_CALL AndAlso enuPrevSequenceType <= cpcvnw_callSequenceType_t.CPCVNW_MAX_PRESET_CALL
                            lngNext += 1
                            enuPrevSequenceType = CType(objPatchCall.Fields("DTMFPatchSeqSequenceType").ValueLong(lngNext), cpcvnw_callSequenceType_t)
                        Loop
                        ' The run ends when the next labelled row belongs to another network or is
                        ' not a patch call, or no labelled row follows. The last label's NEXT then
                        ' points back to the head and the head's PREV to the last label, closing
                        ' the ring. A single label points to itself both ways.
                        If objPatchCall.Fields("DTMFPatchSeqNetworkID").ValueLong(lngNext) <> lngNet Or Not (enuPrevSequenceType >= cpcvnw_callSequenceType_t.CPCVNW_MIN_PRESET_CALL And enuPrevSequenceType <= cpcvnw_callSequenceType_t.CPCVNW_MAX_PRESET_CALL) Or String.IsNullOrEmpty(objPatchCall.Fields("DSDBM_PATCH_CALL_LABEL").ValueString(lngNext)) Then
                            ' not the same network so this is the last record
                            objAlphaLabel.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngNewRec) = lngDiallingRec - 1
                            objAlphaLabel.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngDiallingRec) = lngNewRec - 1

                            ' reinitialise variables
                            lngDiallingRec = -1
                            lngPrevAlphaRec = -1

                        End If
                    Else
                        ' if it is the last record in the list
                        objAlphaLabel.Fields("DSDBM_ALPHA_LABEL_NEXT_ITEM").ValueLong(lngNewRec) = lngDiallingRec - 1
                        objAlphaLabel.Fields("DSDBM_ALPHA_LABEL_PREV_ITEM").ValueLong(lngDiallingRec) = lngNewRec - 1
                    End If
                End If
            End If
        Next

        Return True

    End Function

    '****************************************************************************************************
    ' AddPatchCall
    '****************************************************************************************************
    Public Function AddPatchCall(ByVal objTier As Types.Itier) As Boolean

        ' Fills in the last row of item 1001, which must already have been appended; no record
        ' is added here. Always returns True.
        Dim objProvider As Types.Iprovider
        Dim lngNewRec As Integer
        Dim lngCurrNet As Integer
        Dim lngNetId As Integer
        Dim strDefault As String = String.Empty
        Dim strValue As String = String.Empty
        Dim strOldValue As String = String.Empty

        objProvider = objTier.CurrentProvider

        lngCurrNet = DirectCast(objProvider, Types.IPartitionReader).Field("CurrentNetworkNr").ValueLong(1)
        ' CurrentNetworkNr is a record number in item 21. The row stores that network's ID,
        ' not the record number.
        lngNetId = DirectCast(objProvider, Types.IPartitionReader).Items(21).Fields("NetworkIdTracker").ValueLong(lngCurrNet)

        lngNewRec = DirectCast(objProvider, Types.IPartitionReader).Items(1001).RecordCount

        strDefault = cpResources.PatchCall_Tk0_
        strOldValue = cpResources.Pat_Tk0_
        ' The default label is numbered by the row count, so the third row gets 3 as its
        ' token. It is then passed to GetNewLabel together with the existing labels of item
        ' 1001.
        strValue = objTier.Messenger.Translate(strDefault, CStr(lngNewRec))

        strValue = gobjLocalTier.AlphaLabelUtil.GetNewLabel(lngNewRec, DirectCast(objProvider, IPartitionReader).Items(1001), strValue, "DSDBM_PATCH_CALL_LABEL", strDefault, strOldValue, lngNewRec)

        With DirectCast(objProvider, Types.IPartitionReader).Items(1001)
            .Fields("DSDBM_PATCH_CALL_LABEL").ValueString(lngNewRec) = strValue
            .Fields("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID").ValueLong(lngNewRec) = lngNetId
            ' The sequence type starts as the row position; SetPatchCalls renumbers it on
            ' save.
            .Fields("DSDBM_DTMF_PATCH_SEQ_SEQ_TYPE").ValueLong(lngNewRec) = lngNewRec

            With .Fields("DSDBM_PATCH_CALL_ID")
                ' The call ID comes from the provider's next available ID for the field, not
                ' from the row position.
                .ValueLong(lngNewRec) = DirectCast(objTier.CurrentProvider, Types.IPartitionReader).Field("DSDBM_PATCH_CALL_ID").GetNextAvailableId(-1, -1)
            End With
        End With

        objProvider = Nothing

        Return True

    End Function

    '****************************************************************************************************
    ' SaveCurrentPatchCalls
    '****************************************************************************************************
    Public Function SaveCurrentPatchCalls(ByVal objTier As Types.Itier) As Boolean

        ' Merges the current network's view (item 1001) back into item 1002. That network's
        ' old rows are removed first, so saving twice does not duplicate them.
        Dim objProvider As Types.Iprovider
        Dim objEditPatchCall As Types.IdbItem
        Dim objPatchCall As Types.IdbItem
        Dim objSort(1) As Types.IdbField
        Dim objKeepOnSortKey(0) As Types.IdbField

        Dim lngCurrNet As Integer
        Dim lngNetId As Integer

        objProvider = objTier.CurrentProvider

        lngCurrNet = DirectCast(objProvider, Types.IPartitionReader).Field("CurrentNetworkNr").ValueLong(1)
        lngNetId = DirectCast(objProvider, Types.IPartitionReader).Items(21).Fields("NetworkIdTracker").ValueLong(lngCurrNet)

        objEditPatchCall = DirectCast(objProvider, Types.IPartitionReader).Items(1002)
        objPatchCall = DirectCast(objProvider, Types.IPartitionReader).Items(1001)
        objProvider = Nothing

        objEditPatchCall.EmptyItemByFilterLong("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID", lngNetId, True)

        objKeepOnSortKey(0) = objPatchCall.Fields("DSDBM_PATCH_CALL_ID")
        ' The view itself is also reordered by call ID before the copy.
        objPatchCall.SortValuesByField(objKeepOnSortKey, -1)
        objPatchCall.CopyToItem(objEditPatchCall)

        objSort(0) = objEditPatchCall.Fields("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID")
        objSort(1) = objEditPatchCall.Fields("DSDBM_PATCH_CALL_ID")
        ' Sorting by network then ID keeps each network's rows together, which SetPatchCalls
        ' needs to number sequence types per network.
        objEditPatchCall.SortValuesByField(objSort, -1)

        objTier.Messenger.RefreshGridByUIID("DSDBM_PATCH_CALL_ID")

        Return True

    End Function

    '****************************************************************************************************
    ' UpdateFilteredPatchCalls
    '****************************************************************************************************
    Public Function UpdateFilteredPatchCalls(ByVal objTier As Types.Itier, ByVal lngNetRec As Integer) As Boolean
        ' Replaces the view with the calls of network record lngNetRec. Item 1001 is cleared
        ' without saving, so edits in it are lost unless SaveCurrentPatchCalls ran first.
        Dim lngNetId As Integer
        Dim objSortKey(0) As Types.IdbField
        Dim objEditPatchCall As Types.IdbItem
        Dim objPatchCall As Types.IdbItem
        Dim objProvider As Types.Iprovider

        objProvider = objTier.CurrentProvider

        lngNetId = DirectCast(objProvider, Types.IPartitionReader).Items(21).Fields("NetworkIdTracker").ValueLong(lngNetRec)

        objProvider.ClearItemValues(1001, True)
        objEditPatchCall = DirectCast(objProvider, Types.IPartitionReader).Items(1001)
        objPatchCall = DirectCast(objProvider, Types.IPartitionReader).Items(1002)
        objProvider = Nothing

        objPatchCall.CopyToItemByFilterLong(objEditPatchCall, "DSDBM_DTMF_PATCH_SEQ_NETWORK_ID", lngNetId)
        objSortKey(0) = objEditPatchCall.Fields("DSDBM_PATCH_CALL_ID")
        objEditPatchCall.SortValuesByField(objSortKey, -1)

        objTier.Messenger.RefreshGridByUIID("DSDBM_PATCH_CALL_LABEL")

        Return True

    End Function

    '***************************************************
    ' ValidateCallDiallingType
    '***************************************************
    Public Function ValidateCallDiallingType(ByVal objTier As Types.Itier, _
                                     ByVal value As pscvcr_diallingType_t, _
                                     ByVal lngRec As Integer) As Boolean

        ' Only a change to freeform does anything. The capture and release sequences of
        ' dialling record lngRec are then reset to their defaults, after a Yes/No prompt if
        ' either holds text. Returns False only when the user answers No, which leaves both
        ' sequences as they were.
        Dim objOldDiallingType As Types.IdbItem
        Dim objItem As Types.IdbField
        Dim strMessageToTranslate As String = String.Empty
        Dim strFieldDiallingTypeLabel As String = String.Empty
        Dim strFieldDiallingTypeSeqCaptureLabel As String = String.Empty
        Dim strFieldDiallingTypeSeqReleaseLabel As String = String.Empty

        strMessageToTranslate = cpResources.ChangingThe_Tk0_ToFreeformWillClearThe_Tk1__Tk2_Sequence_Tk3_DoYouWishToContinue
        If value = pscvcr_diallingType_t.pscvcr_freeform Then
            objOldDiallingType = DirectCast(objTier.CurrentProvider, Types.IPartitionReader).Items(67)

            ' Check if capture or release sequence contain characters (a.k.a. in use)
            If Len(objOldDiallingType.Fields("DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE").ValueString(lngRec)) > 0 _
                Or Len(objOldDiallingType.Fields("DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE").ValueString(lngRec)) > 0 Then

                strFieldDiallingTypeLabel = objTier.Messenger.GetFieldLabel("DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE")
                strFieldDiallingTypeSeqCaptureLabel = objTier.Messenger.GetFieldLabel("DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE")
                strFieldDiallingTypeSeqReleaseLabel = objTier.Messenger.GetFieldLabel("DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE")


                ' The message tokens are the dialling type label, the capture label, the
                ' release label and a line break, in that order.
                If objTier.Messenger.MsgBox(strMessageToTranslate, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, strFieldDiallingTypeLabel, strFieldDiallingTypeSeqCaptureLabel, strFieldDiallingTypeSeqReleaseLabel, Environment.NewLine) = vbNo Then
                    Return False
                End If
            End If

            objItem = objOldDiallingType.Fields("DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE")
            objItem.ValueString(lngRec) = objItem.DefaultValueString
            objItem = Nothing

            objItem = objOldDiallingType.Fields("DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE")
            objItem.ValueString(lngRec) = objItem.DefaultValueString
            objItem = Nothing
            objOldDiallingType = Nothing
        End If

        Return True
    End Function

    '***************************************************
    ' ValidateCallDiallingEnabled
    '***************************************************
    Public Function ValidateCallDiallingEnabled(ByVal objTier As Types.Itier, _
                                                ByVal vntValue As Object, _
                                                ByVal lngRec As Integer) As Boolean

        ' Disabling dialling for record lngRec resets its capture and release sequences, its
        ' dialling type and its intertone hold time in item 72 to their defaults. Any value
        ' other than 1 counts as disabled, and enabling changes nothing. Always returns True.
        Dim objProvider As Types.Iprovider
        Dim objOldDiallingType As Types.IdbItem
        Dim objDiallingType As Types.IdbField
        Dim objOverdialEnabled As Types.IdbField
        Dim objItem As Types.IdbField
        Dim blnEnabled As Boolean

        blnEnabled = (CInt(vntValue) = 1)

        If Not blnEnabled Then
            objProvider = objTier.CurrentProvider
            objOldDiallingType = DirectCast(objProvider, Types.IPartitionReader).Items(67)

            objItem = objOldDiallingType.Fields("DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE")
            objItem.ValueString(lngRec) = objItem.DefaultValueString
            objItem = Nothing

            objItem = objOldDiallingType.Fields("DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE")
            objItem.ValueString(lngRec) = objItem.DefaultValueString
            objItem = Nothing

            objDiallingType = objOldDiallingType.Fields("DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE")
            objDiallingType.ValueLong(lngRec) = objDiallingType.DefaultValueLong
            objDiallingType = Nothing
            objOldDiallingType = Nothing

            ' Item 72 is indexed by the same record number as the dialling table.
            objOverdialEnabled = DirectCast(objProvider, Types.IPartitionReader).Items(72).Fields("DSDBM_DTMF_PATCH_INTERTONE_TX_HOLD_TIME")
            objOverdialEnabled.ValueLong(lngRec) = objOverdialEnabled.DefaultValueLong
            objOverdialEnabled = Nothing
            objProvider = Nothing
        End If

        Return True

    End Function

    Private Function GetNetworkRec(ByVal objTier As Types.Itier, _
                                           ByVal lngNetId As Integer) As Integer


        ' Returns the record number in item 21 of the first network whose NetworkIdTracker
        ' equals lngNetId, or -1 when none matches.
        Dim lngLoop As Integer
        Dim objNetwork As Types.IdbItem

        GetNetworkRec = -1

        objNetwork = DirectCast(objTier.CurrentProvider, Types.IPartitionReader).Items(21)

        For lngLoop = 1 To objNetwork.RecordCount
            If objNetwork.Fields("NetworkIdTracker").ValueLong(lngLoop) = lngNetId Then
                Return lngLoop
            End If
        Next lngLoop

        objNetwork = Nothing

    End Function

    '***************************************************
    ' SwapIds - BP11525
    '***************************************************
    Public Function SwapIds(ByVal objTier As Types.Itier, _
                            ByVal strUIID As String, _
                            ByVal lngRec As Integer, _
                            ByVal vntValue As Object) As Boolean

        ' If another row already holds the new ID, asks whether to trade values and returns
        ' True only when the swap was made. A non-numeric entry, no clash or a No answer
        ' returns False and changes nothing.
        Dim strMessageToTranslate As String = String.Empty
        Dim lngCount As Integer
        Dim lngOldIDValue As Integer
        Dim lngNewIDValue As Integer
        Dim lngNewMatchRecNum As Integer = -1
        Dim objField As Types.IdbField

        'Return Value defaulted to False
        SwapIds = False

        ' Check that a value has been entered in the box
        If Not IsNumeric(vntValue) Then
            Exit Function
        End If

        ' Assigned value to Variable
        lngNewIDValue = CInt(vntValue)

        ' Retrieve current object from provider and assign relevant values to variables.
        objField = DirectCast(objTier.CurrentProvider, Types.IPartitionReader).Field(strUIID)

        lngOldIDValue = objField.ValueLong(lngRec)

        ' For the length of the database table, search for the new ID Value 
        For lngCount = 1 To objField.RecordCount
            ' If id values match and are not the same record, assign variable values
            ' and exit the loop
            If lngCount <> lngRec Then
                ' Only the first other row holding the value is swapped. The current row is
                ' skipped, so it never clashes with itself.
                If objField.ValueLong(lngCount) = lngNewIDValue Then
                    lngNewMatchRecNum = lngCount
                    Exit For
                End If
            End If
        Next lngCount

        ' If Id already exists (i.e. lngNewMatchRecNum <> -1), inform the user and ask them 
        ' if they want to swap IDs (i.e. where the current record gets the ID value of the original
        ' record and vice versa). Otherwise, do nothing
        If lngNewMatchRecNum <> -1 Then
            ' Inform the user and ask if they want to swap Ids
            strMessageToTranslate = cpResources.IdValue_Tk0_IsInUseDoYouWishToSwapTheIdsForTheTwoRows

            If objTier.Messenger.MsgBox(strMessageToTranslate, _
                                        MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _
                                        CStr(lngNewIDValue)) = vbYes Then

                ' Assign old id value to originally matching record - swaps the Ids
                objField.ValueLong(lngNewMatchRecNum) = lngOldIDValue

                ' Assign new id value to current record
                objField.ValueLong(lngRec) = lngNewIDValue

                SwapIds = True

            End If
        End If

        objField = Nothing

    End Function

    Public Function OnDeleteNetwork(ByVal objTier As Types.Itier, ByVal lngRec As Integer) As Boolean
        ' Drops the calls of network record lngRec from item 1002 and loads a neighbouring
        ' network's calls into the view. The next network is used, or the previous one when
        ' lngRec is the last record. objAlphaLabel here is item 1002.
        Dim objPatchCall As Types.IdbItem
        Dim objAlphaLabel As Types.IdbItem
        Dim objProvider As Types.Iprovider
        Dim objNetworkIdTracker As Types.IdbField

        Dim lngNetId As Integer
        Dim lngNewRec As Integer

        objProvider = objTier.CurrentProvider
        objPatchCall = DirectCast(objProvider, Types.IPartitionReader).Items(1001)
        objAlphaLabel = DirectCast(objProvider, Types.IPartitionReader).Items(1002)
        objNetworkIdTracker = DirectCast(objProvider, Types.IPartitionReader).Items(21).Fields("NetworkIDTracker")

        lngNetId = objNetworkIdTracker.ValueLong(lngRec)

        If lngRec = objNetworkIdTracker.RecordCount Then
            lngNewRec = objNetworkIdTracker.ValueLong(lngRec - 1)
        Else
            ' lngNewRec holds a network ID, not a record number, as the filter below expects.
            lngNewRec = objNetworkIdTracker.ValueLong(lngRec + 1)
        End If

        objNetworkIdTracker = Nothing
        objProvider = Nothing

        objPatchCall.EmptyItem(True)
        objAlphaLabel.EmptyItemByFilterLong("DSDBM_DTMF_PATCH_SEQ_NETWORK_ID", lngNetId, True)
        objAlphaLabel.CopyToItemByFilterLong(objPatchCall, "DSDBM_DTMF_PATCH_SEQ_NETWORK_ID", lngNewRec)

    End Function

    Public Overridable Function IsDtmfOverdialEnabled(ByVal provider As Iprovider, ByVal recordNumber As Integer) As Boolean
        ' Returns True when dialling is enabled for the record, or when the optional
        ' dialling-with-PTT field exists and is 1. A missing PTT field counts as disabled.
        Debug.Assert(Not provider Is Nothing)
        Dim patchCall As IDbItem = DirectCast(provider, IPartitionReader).Items(67)

        If patchCall.Fields("DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED").ValueLong(recordNumber) <> 1 Then
            If patchCall.Fields.Exists("DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED") Then
                If patchCall.Fields("DSDBM_DTMF_PATCH_CALL_DIALLING_WITH_PTT_ENABLED").ValueLong(recordNumber) <> 1 Then
                    Return False
                End If

            Else
                Return False

            End If

        End If

        Return True

    End Function

End Class
