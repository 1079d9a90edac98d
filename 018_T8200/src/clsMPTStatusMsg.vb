Imports DorteTia.VB6Library

''' <summary>
''' Keeps the status messages of the current trunked network in item 1226, working beside item 126,
''' and converts them to and from linked alpha labels in item 73 around saving.
''' </summary>
Public Class clsMPTStatusMsg

    ''' <summary>
    ''' Returns the highest status number for the current network type. It is 127 for custom-map and
    ''' PPCH networks, otherwise 31.
    ''' </summary>
    Public Function GetMaxStatusMessageId(ByVal objProvider As Types.Iprovider) As Short

        Dim sMaxStatusId As Short = 31
        Dim eMPTNetworkType As dsdbm_dmrNetworkType_t

        eMPTNetworkType = gobjLocalTier.MPT.GetCurrentNetworkType(objProvider)

        If (eMPTNetworkType = DSDBM_MPT_NW_TYPE_CUSTOM_MAP) Or (eMPTNetworkType = DSDBM_MPT_PPCH) Then
            Return 127
        End If

        Return sMaxStatusId

    End Function

    ''' <summary>
    ''' Counts every record in item 126 against MaxMessages. A count equal to MaxMessages still
    ''' passes.
    ''' </summary>
    Public Overridable Function ValidateNetworksStatusMessageCount(ByVal provider As Types.Iprovider, ByVal messenger As Types.ITransMessage, ByVal MaxMessages As Integer) As Boolean
        Dim statusItem As Types.IdbItem
        statusItem = provider.Items(126)

        If statusItem.RecordCount > MaxMessages Then
            messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.MptTooManyStatusMessagesForTargetDatabaseVersion, MsgBoxStyle.Information)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Returns False only when the user declines to delete status messages above the new limit.
    ''' Otherwise it returns True, even after deleting them.
    ''' </summary>
    Public Function NetworkTypeChange(ByVal objTier As Types.Itier, ByVal newValue As dsdbm_dmrNetworkType_t, ByVal lngRecordNr As Integer) As Boolean

        Dim uniqueField(0) As Types.IdbField

        Dim i As Integer
        Dim newMaxStatusMsg As Integer
        Dim sMsg As String = String.Empty

        NetworkTypeChange = True

        With objTier.CurrentProvider

            ' E-paging allows 31 statuses when dispatcher queue requests count as status, and 30
            ' when they do not.
            If newValue = DSDBM_MPT_CONV_EPAGING Then

                If .Items(130).Fields("DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS").ValueLong(lngRecordNr) = 1 Then

                    newMaxStatusMsg = 31

                Else

                    newMaxStatusMsg = 30

                End If

                With .Items(1226)

                    uniqueField(0) = .Fields("DSDBM_MPT_STATUS_IDTRACKER")
                    ' Sorting on the tracker puts the highest status number in the last record.
                    ' The check below and the backward delete both rely on that order.
                    .SortValuesByField(uniqueField, -1)

                    If .Fields("DSDBM_MPT_STATUS_IDTRACKER").ValueLong(.RecordCount) > newMaxStatusMsg Then

                        sMsg = TerminalSupportSoftwareResources.Properties.Resources.IfYouProceedAnyStatusMessagesAbove_Tk0_WillBeDeletedFromTheStatusMessagesGridDoYouWishToProceed

                        If objTier.Messenger.MsgBox(sMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, newMaxStatusMsg) = MsgBoxResult.Yes Then

                            ' Deletes from the end and stops at the first record within the limit.
                            ' Because of the sort, no lower record can be over the limit.
                            For i = .RecordCount To 1 Step -1

                                If .Fields("DSDBM_MPT_STATUS_IDTRACKER").ValueLong(i) <= newMaxStatusMsg Then Exit For
                                .DeleteRecord(i)

                            Next

                        Else

                            Return False

                        End If

                    End If

                End With

                ' The GPS status value must stay within the new limit. It is reset to its default
                ' rather than rejected.
                With .Items(125).Fields("DSDBM_MPT_AVL_STATUS_VALUE")

                    If .ValueLong(lngRecordNr) > newMaxStatusMsg Then

                        .ValueLong(lngRecordNr) = .DefaultValueLong
                        sMsg = TerminalSupportSoftwareResources.Properties.Resources.TheStatusValueOnTheGpsTabOfTheDataParametersFormHasBeenResetToItsDefaultValue_Tk0_AsItWasOutsideOfTh

                        objTier.Messenger.MsgBox(sMsg, MsgBoxStyle.Information, .DefaultValueLong)

                    End If

                End With

            Else

                With .Items(1226).Fields("DSDBM_MPT_STATUS_IDTRACKER")

                    ' Puts status 31 back on the free list for other network types, but only if it
                    ' is neither used nor already free. This avoids duplicates.
                    If (.UsedIDs.Find(31) = -1) AndAlso (.UnusedIDs.Find(31) = -1) Then

                        .UnusedIDs.Add(31)

                    End If

                End With

            End If

        End With

    End Function

    ''' <summary>
    ''' Fills the last record of item 1226, so the caller must already have appended that row.
    ''' </summary>
    Public Function AddMPTStatusValue(ByVal objTier As Types.Itier) As Boolean

        Dim intRecToAdd As Integer
        Dim item As Types.IdbItem
        Dim sNewStatusLabel As String = String.Empty
        Dim iCurrentNetworkId As Integer
        Dim iMPTNetworkId As Integer
        Dim compressStatusList As Boolean

        With objTier.CurrentProvider
            iCurrentNetworkId = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1) 'AddStatusMessage
            iMPTNetworkId = .Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(iCurrentNetworkId) 'AddStatusMessage
            compressStatusList = (.Items(130).Fields("DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS").ValueLong(iCurrentNetworkId) = 1)
        End With

        item = objTier.CurrentProvider.Items(1226)

        With item

            intRecToAdd = .RecordCount

            .Fields("DSDBM_MPT_STATUS_MSGS_NETWORK_ID").ValueLong(intRecToAdd) = iMPTNetworkId

            'Allocate the next available IDTracker for the new record
            With .Fields("DSDBM_MPT_STATUS_IDTRACKER")
                ' The plain call is used only when queue requests count as status. The other
                ' branch passes False as the second argument.
                If compressStatusList Then
                    .ValueLong(intRecToAdd) = objTier.CurrentProvider.Field("DSDBM_MPT_STATUS_IDTRACKER").GetNextAvailableId
                Else
                    .ValueLong(intRecToAdd) = objTier.CurrentProvider.Field("DSDBM_MPT_STATUS_IDTRACKER").GetNextAvailableId(, False)
                End If
                ' Pads the status number to three digits for the default label. For example, 5
                ' becomes "005", 12 becomes "012" and 127 stays "127".
                sNewStatusLabel = String.Format(TerminalSupportSoftwareResources.Properties.Resources.Status_Tk0_, Right$("00" & .ValueLong(intRecToAdd), 3))
            End With

            .Fields("DSDBM_MPT_STATUS_MSG").ValueString(intRecToAdd) = sNewStatusLabel

        End With
        Return True

    End Function

    ''' <summary>
    ''' Fills xComboItems with the free status numbers up to the network maximum. An empty free list
    ''' yields a single blank entry.
    ''' </summary>
    Public Sub GetMPTStatuses(ByVal objProvider As Types.Iprovider, ByVal lngRec As Integer, ByVal xComboItems As List(Of String))

        Dim intRec As Integer
        Dim lngIndx As Integer

        Dim iCurrentNetworkId As Integer = objProvider.Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1) 'GetMPTStatuses
        Dim compressStatusList As Boolean = (objProvider.Items(130).Fields("DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS").ValueLong(iCurrentNetworkId) = 1)

        Dim UnusedIds As ComVectorLib1.VLong = objProvider.Items(1226).Fields("DSDBM_MPT_STATUS_IDTRACKER").UnusedIDs

        ' When queue requests are not status, 0 and the maximum are removed from the free list
        ' returned by UnusedIDs.
        If Not compressStatusList Then
            intRec = UnusedIds.Find(0)
            If intRec <> -1 Then UnusedIds.Remove(intRec)
            intRec = UnusedIds.Find(GetMaxStatusMessageId(objProvider))
            If intRec <> -1 Then UnusedIds.Remove(intRec)
        End If

        Dim QueueStiems As ComVectorLib1.VLong = UnusedIds

        xComboItems.Clear()

        If QueueStiems.Count > 0 Then
            For lngIndx = 0 To QueueStiems.Count - 1
                ' Stops at the first value above the maximum, so any later values in the list are
                ' never offered.
                If QueueStiems(lngIndx) > GetMaxStatusMessageId(objProvider) Then Exit For
                xComboItems.Add(QueueStiems(lngIndx).ToString)
            Next
        Else
            'Assign an empty string
            xComboItems.Add(String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Converts each status message into an alpha label record before writing. It also turns
    ''' 1-based network ids and record numbers into 0-based references.
    ''' </summary>
    Public Sub OnPreWrite(ByVal objTier As Types.Itier)

        Dim iAbsRecNo As Integer
        Dim iBaseRecNo As Integer
        Dim newRecNr As Integer
        Dim recNo As Integer
        Dim prevRecNo As Integer
        Dim nextRecNo As Integer
        Dim unique(1) As Types.IdbField
        Dim messageText As Types.IdbField
        Dim networkLabel As Types.IdbField
        Dim statusMsgCallLabelRef As Types.IdbField
        Dim statusMsgValue As Types.IdbField
        Dim statusMsgNetworkId As Types.IdbField
        Dim statusLabelLabel As Types.IdbField
        Dim statusLabelRefItem As Types.IdbField
        Dim statusLabelCurrentNw As Types.IdbField
        Dim statusLabelNextItem As Types.IdbField
        Dim statusLabelPrevItem As Types.IdbField
        Dim statusLabelType As Types.IdbField

        Dim alphaLabelItem As Types.IdbItem

        With objTier.CurrentProvider

            alphaLabelItem = .Items(73)

            With .Items(106)
                networkLabel = .Fields("DSDBM_MPT_NETWORKS_STATUS_LABEL_REF")
                statusLabelCurrentNw = .Fields("DSDBM_MPT_NETWORKS_ID")
            End With

            With .Items(126)
                messageText = .Fields("DSDBM_MPT_STATUS_MSG")
                statusMsgCallLabelRef = .Fields("DSDBM_MPT_STATUS_CALL_LABEL_REF")
                statusMsgValue = .Fields("DSDBM_MPT_STATUS_VALUE")
                statusMsgNetworkId = .Fields("DSDBM_MPT_STATUS_MSGS_NETWORK_ID")
                unique(0) = statusMsgNetworkId
                unique(1) = .Fields("DSDBM_MPT_STATUS_IDTRACKER")
                ' Sorting by network id, then tracker, keeps each network's messages together. The
                ' network-boundary test and the ring linking below depend on that.
                .SortValuesByField(unique, -1)
            End With


            With alphaLabelItem.Fields
                statusLabelLabel = .Item("DSDBM_ALPHA_LABEL_LABEL")
                statusLabelNextItem = .Item("DSDBM_ALPHA_LABEL_NEXT_ITEM")
                statusLabelPrevItem = .Item("DSDBM_ALPHA_LABEL_PREV_ITEM")
                statusLabelType = .Item("DSDBM_ALPHA_LABEL_TYPE")
                statusLabelRefItem = .Item("DSDBM_ALPHA_LABEL_REF_ITEM_ID")
            End With

            ' Clears every network's label reference first. A network with no messages then keeps
            ' 0.
            For iAbsRecNo = 1 To networkLabel.RecordCount
                networkLabel.ValueLong(iAbsRecNo) = 0
            Next

            prevRecNo = -1

            'First record is start of a network
            recNo = -1

            For iAbsRecNo = 1 To messageText.RecordCount

                ' The current record is shifted to 0-based here. The next record is still 1-based,
                ' so the comparison with iBaseRecNo + 1 compares both records' original ids.
                iBaseRecNo = statusMsgNetworkId.ValueLong(iAbsRecNo) - 1

                statusMsgNetworkId.ValueLong(iAbsRecNo) = iBaseRecNo

                newRecNr = alphaLabelItem.AddRecord

                ' The first message of each network becomes the head of its ring. The network row
                ' whose id matches is pointed at that head.
                If recNo = -1 Then

                    recNo = newRecNr

                    nextRecNo = statusLabelCurrentNw.FindLong(iBaseRecNo)

                    If nextRecNo <> -1 Then

                        networkLabel.ValueLong(nextRecNo) = newRecNr - 1

                    End If

                End If

                ' Label references are stored 0-based. For example, label record 5 is written as
                ' 4.
                statusMsgCallLabelRef.ValueLong(iAbsRecNo) = newRecNr - 1

                statusMsgValue.ValueLong(iAbsRecNo) = objTier.CurrentProvider.Items(126).Fields("DSDBM_MPT_STATUS_IDTRACKER").ValueLong(iAbsRecNo)

                statusLabelLabel.ValueString(newRecNr) = messageText.ValueString(iAbsRecNo)

                statusLabelRefItem.ValueLong(newRecNr) = iAbsRecNo - 1

                statusLabelType.ValueLong(newRecNr) = 19 'mpt item - status message label

                ' Links each label to the previous label of the same network, storing both
                ' references 0-based.
                If prevRecNo <> -1 Then

                    statusLabelPrevItem.ValueLong(newRecNr) = prevRecNo - 1
                    statusLabelNextItem.ValueLong(prevRecNo) = newRecNr - 1

                End If

                ' Closes the ring when the network ends. The last label's next points to the head,
                ' and the head's prev points to the last label. Example: labels 5, 6 and 7 give 7
                ' a next of 4 and 5 a prev of 6. A single message points to itself both ways.
                If iAbsRecNo = messageText.RecordCount Then

                    statusLabelPrevItem.ValueLong(recNo) = newRecNr - 1
                    statusLabelNextItem.ValueLong(newRecNr) = recNo - 1

                ElseIf statusMsgNetworkId.ValueLong(iAbsRecNo + 1) <> (iBaseRecNo + 1) Then

                    statusLabelPrevItem.ValueLong(recNo) = newRecNr - 1
                    statusLabelNextItem.ValueLong(newRecNr) = recNo - 1

                    ' Resetting both markers starts a fresh ring for the next network.
                    recNo = -1
                    prevRecNo = -1

                Else

                    prevRecNo = newRecNr

                End If

            Next

        End With

    End Sub

    ''' <summary>
    ''' Reverses the save conversion: label text comes back through the 0-based call label
    ''' reference, and network ids return to 1-based. It assumes this conversion runs once for each
    ''' save conversion, because each pass shifts the ids by one.
    ''' </summary>
    Public Sub OnPostRead(ByVal objTier As Types.Itier)

        'Exit sub when VG not compiled with Trunked feature
        If Not (gobjLocalTier.MPT.TrunkedNetworkExists(objTier.CurrentProvider)) Then Exit Sub

        Dim iAbsRecNo As Integer
        Dim messageText As Types.IdbField
        Dim statusMsgCallLabelRef As Types.IdbField
        Dim statusMsgValue As Types.IdbField
        Dim statusMsgNetworkId As Types.IdbField
        Dim alphaLabels As Types.IdbItem
        Dim statusMsg As Types.IdbItem
        Dim statusLabelLabel As Types.IdbField
        Dim iCurrentNetworkId As Integer

        With objTier.CurrentProvider
            statusMsg = .Items(126)
            alphaLabels = .Items(1226)
            statusLabelLabel = .Items(73).Fields("DSDBM_ALPHA_LABEL_LABEL")
            iCurrentNetworkId = .Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(1)
        End With

        With statusMsg

            messageText = .Fields("DSDBM_MPT_STATUS_MSG")
            statusMsgCallLabelRef = .Fields("DSDBM_MPT_STATUS_CALL_LABEL_REF")
            statusMsgValue = .Fields("DSDBM_MPT_STATUS_IDTRACKER")
            statusMsgNetworkId = .Fields("DSDBM_MPT_STATUS_MSGS_NETWORK_ID")

            For iAbsRecNo = 1 To .RecordCount

                ' Adds 1 because the stored label reference is 0-based and the field is read by
                ' 1-based record number.
                messageText.ValueString(iAbsRecNo) = statusLabelLabel.ValueString(statusMsgCallLabelRef.ValueLong(iAbsRecNo) + 1)

                statusMsgValue.ValueLong(iAbsRecNo) = .Fields("DSDBM_MPT_STATUS_VALUE").ValueLong(iAbsRecNo)

                statusMsgNetworkId.ValueLong(iAbsRecNo) = statusMsgNetworkId.ValueLong(iAbsRecNo) + 1

            Next

        End With

        'Empty the statusMessage list
        alphaLabels.EmptyItem(True)

        ' After the conversion, item 1226 holds only the rows whose network id matches the tracker
        ' of the first network record in item 106.
        statusMsg.CopyToItemByFilterLong(alphaLabels, "DSDBM_MPT_STATUS_MSGS_NETWORK_ID", iCurrentNetworkId)

    End Sub

    ''' <summary>
    ''' Makes 0 and the network maximum free when queue requests count as status, and removes them
    ''' from the free list otherwise.
    ''' </summary>
    Private Sub SetupUnusedStatusId(ByVal provider As Types.Iprovider, ByVal networkId As Integer)

        Dim networkItem As Types.IdbItem
        Dim configItem As Types.IdbItem

        networkItem = provider.Items(106)
        ' The record number found in item 106 is also used as the record number in item 130 below.
        Dim index As Integer = networkItem.FindMatch("DSDBM_MPT_NETWORK_IDTRACKER", networkId, Types.MatchType.mtFirst)

        Dim trackerField As Types.IdbField = provider.Items(1226).Fields("DSDBM_MPT_STATUS_IDTRACKER")
        Dim unusedIDs As ComVectorLib1.VLong = trackerField.UnusedIDs
        Dim usedIDs As ComVectorLib1.VLong = trackerField.UsedIDs

        Dim specialIds As Integer() = {0, CInt(GetMaxStatusMessageId(provider))}

        Dim i As Integer
        Dim elementIdx As Integer

        configItem = provider.Items(130)
        If configItem.Fields("DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS").ValueLong(index) = 1 Then

            For i = 0 To specialIds.Length - 1
                ' Adds a special id only when it is neither used nor already free, so the free
                ' list never holds duplicates.
                If (usedIDs.Find(specialIds(i)) = -1) And (unusedIDs.Find(specialIds(i)) = -1) Then

                    unusedIDs.Add(specialIds(i))

                End If
            Next

        Else
            For i = 0 To specialIds.Length - 1
                elementIdx = unusedIDs.Find(specialIds(i))
                If elementIdx <> -1 Then
                    unusedIDs.Remove(elementIdx)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns False and warns the user when strValue duplicates another status message in item
    ''' 1226.
    ''' </summary>
    Public Function OnChangeStatusMsg(ByVal objTier As Types.Itier, ByVal strValue As String, ByVal lngRec As Integer) As Boolean
        Dim bRetVal As Boolean
        Dim sMsg As String
        sMsg = String.Empty
        bRetVal = gobjLocalTier.AlphaLabelUtil.IsLabelUnique(objTier.CurrentProvider.Items(1226), "DSDBM_MPT_STATUS_MSG", strValue, lngRec)
        If Not bRetVal Then
            sMsg = TerminalSupportSoftwareResources.Properties.Resources.TheStatusMessageMustBeUniqueWithinTheSetOfStatusMessagesForThisMptNetworkPleaseEnterADifferentMessag
            objTier.Messenger.MsgBox(sMsg, MsgBoxStyle.Exclamation)
        End If
        Return bRetVal
    End Function

    Public Function OnChangeDispQueueReqStatus(ByVal objTier As Types.Itier, ByVal lngNewValue As Integer, ByVal lngRecordNr As Integer) As Boolean
        Dim lngRowIndx As Integer
        Dim vMatchingValuesRowIndxArray() As Integer
        Dim msgBoxAnswer As MsgBoxResult
        Dim deleteConfirmed As Boolean
        Dim sMsg As String = String.Empty
        Dim specialIds(1) As Integer
        Dim strNetworkLable As String = String.Empty
        Dim strAvlStatusLabel As String = String.Empty
        Dim tb0ValueLimit As Integer
        Dim compressStatusListValue As Integer
        Dim unusedIdPos As Integer

        tb0ValueLimit = GetMaxStatusMessageId(objTier.CurrentProvider)


        deleteConfirmed = True

        ' Unchecking is refused while GPS polling uses status 0 or the maximum, because those two
        ' values stop being available.
        If lngNewValue = 0 Then

            'It is about to be unchecked.
            'Then we must check whether 0 is AVL_STATUS_POLL or AVL_STATUS_VLAUE
            With objTier.CurrentProvider

                ' Despite its name, compressStatusListValue holds the current network record
                ' number from item 1107, and is used to index item 125.
                compressStatusListValue = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)

                If .Items(125).Fields("DSDBM_MPT_AVL_STATUS_POLL").ValueLong(compressStatusListValue) = 1 _
                    AndAlso (.Items(125).Fields("DSDBM_MPT_AVL_STATUS_VALUE").ValueLong(compressStatusListValue) = 0 _
                    Or .Items(125).Fields("DSDBM_MPT_AVL_STATUS_VALUE").ValueLong(compressStatusListValue) = tb0ValueLimit) Then

                    sMsg = TerminalSupportSoftwareResources.Properties.Resources.CannotUncheck_Tk0_If_Tk1_GpsHasValueOf0Or_Tk2_
                    strNetworkLable = objTier.Messenger.GetFieldLabel("DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS")
                    strAvlStatusLabel = objTier.Messenger.GetFieldLabel("DSDBM_MPT_AVL_STATUS_VALUE")
                    objTier.Messenger.MsgBox(sMsg, MsgBoxStyle.Exclamation, strNetworkLable, strAvlStatusLabel, tb0ValueLimit.ToString)
                    Return False

                End If

            End With

        End If

        Dim trackerField As Types.IdbField = objTier.CurrentProvider.Items(1226).Fields("DSDBM_MPT_STATUS_IDTRACKER")
        Dim usedIDs As ComVectorLib1.VLong = trackerField.UsedIDs
        Dim unusedIDs As ComVectorLib1.VLong = trackerField.UnusedIDs

        specialIds(0) = 0
        specialIds(1) = CInt(GetMaxStatusMessageId(objTier.CurrentProvider))

        If (lngNewValue = 0) Then ' Unchecking Disp Queue Reqs Treated As Status

            If objTier.CurrentProvider.Items(1226).GetMatchingValuesListLong("DSDBM_MPT_STATUS_IDTRACKER", specialIds, vMatchingValuesRowIndxArray) = True Then

                'Warn about changes
                sMsg = TerminalSupportSoftwareResources.Properties.Resources.IfYouProceedTheStatusValues0And_Tk0_WillBeDeletedFromTheStatusMessagesGridDoYouWishToProceed
                msgBoxAnswer = (objTier.Messenger.MsgBox(sMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, GetMaxStatusMessageId(objTier.CurrentProvider).ToString))

                If msgBoxAnswer = MsgBoxResult.Yes Then

                    ' Deleting from the highest matched index down means each earlier index still
                    ' points at its original row.
                    For lngRowIndx = VB6ArrayMethods.UBound6(vMatchingValuesRowIndxArray, 1) To VB6ArrayMethods.LBound6(vMatchingValuesRowIndxArray, 1) Step -1
                        objTier.CurrentProvider.Items(1226).DeleteRecord(vMatchingValuesRowIndxArray(lngRowIndx))
                    Next

                    objTier.Messenger.RefreshGridByUIID("DSDBM_MPT_STATUS_IDTRACKER")

                Else

                    ' If the user declines, the rows are kept, 0 and the maximum stay free, and
                    ' False is returned.
                    deleteConfirmed = False

                End If

            End If

            ' 0 and the maximum leave the free list only after any rows using them are gone.
            If deleteConfirmed Then

                For lngRowIndx = VB6ArrayMethods.LBound6(specialIds, 1) To VB6ArrayMethods.UBound6(specialIds, 1)
                    unusedIdPos = unusedIDs.Find(specialIds(lngRowIndx))
                    If unusedIdPos <> -1 Then
                        unusedIDs.Remove(unusedIdPos)
                    End If
                Next

            End If
        Else

            ' ReChecking Disp Queue Req as Status

            For lngRowIndx = VB6ArrayMethods.LBound6(specialIds, 1) To VB6ArrayMethods.UBound6(specialIds, 1)

                If (usedIDs.Find(specialIds(lngRowIndx)) = -1) And (unusedIDs.Find(specialIds(lngRowIndx)) = -1) Then

                    unusedIDs.Add(specialIds(lngRowIndx))

                End If

            Next lngRowIndx

        End If

        Return deleteConfirmed

    End Function

    ''' <summary>
    ''' Returns whether one more status message fits, and warns the user when it does not.
    ''' </summary>
    Public Function CanAddStatusMsg(ByVal objTier As Types.Itier) As Boolean

        Dim compressStatusListValue As Integer
        Dim maxCount As Integer
        Dim sMsg As String = String.Empty
        Dim sFieldLabel As String = String.Empty
        Dim bRetVal As Boolean = True
        Dim maxMessage As Integer

        ' Determine if another line of status messages can be added.
        With objTier.CurrentProvider
            compressStatusListValue = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            ' With a maximum of 31, up to 31 existing rows allow a 32nd, matching ids 0 to 31. The
            ' message therefore shows max + 1.
            bRetVal = (objTier.CurrentProvider.Items(1226).RecordCount <= GetMaxStatusMessageId(objTier.CurrentProvider))
            If bRetVal Then 'Only 1 more line can be added
                If .Items(130).Fields("DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS").ValueLong(compressStatusListValue) = 0 Then
                    ' Without queue requests as status, 0 and the maximum are excluded. With a
                    ' maximum of 31, up to 29 existing rows allow a 30th, matching ids 1 to 30.
                    bRetVal = (objTier.CurrentProvider.Items(1226).RecordCount < (GetMaxStatusMessageId(objTier.CurrentProvider) - 1))
                    If Not bRetVal Then
                        sMsg = TerminalSupportSoftwareResources.Properties.Resources.If_Tk0_IsUncheckedThenOnly_Tk1_StatusMessagesAreAllowed
                        sFieldLabel = objTier.Messenger.GetFieldLabel("DSDBM_MPT_DESP_QUEUE_REQUESTS_TREATED_AS_STATUS")
                        maxMessage = GetMaxStatusMessageId(objTier.CurrentProvider) - 1
                        objTier.Messenger.MsgBox(sMsg, MsgBoxStyle.Exclamation, sFieldLabel, maxMessage.ToString)
                    End If
                End If
            Else
                sMsg = TerminalSupportSoftwareResources.Properties.Resources.Only_Tk0_StatusMessagesAreAllowed
                maxCount = GetMaxStatusMessageId(objTier.CurrentProvider) + 1
                objTier.Messenger.MsgBox(sMsg, MsgBoxStyle.Exclamation, maxCount.ToString)
            End If
        End With
        Return bRetVal

    End Function

    ''' <summary>
    ''' Reloads item 1226 with the new network's rows from item 126. Only after the copy does it
    ''' adjust the special ids and refresh the grid.
    ''' </summary>
    Public Sub OnChangeMPTNetwork(ByVal tier As Types.Itier, ByVal newMPTNetworkID As Integer)

        Dim statusMsgItem As Types.IdbItem
        Dim configItem As Types.IdbItem

        configItem = tier.CurrentProvider.Items(1226)
        'clear status message screen item
        configItem.EmptyItem(True)

        statusMsgItem = tier.CurrentProvider.Items(126)
        statusMsgItem.CopyToItemByFilterLong(configItem, "DSDBM_MPT_STATUS_MSGS_NETWORK_ID", newMPTNetworkID)

        SetupUnusedStatusId(tier.CurrentProvider, newMPTNetworkID)

        tier.Messenger.RefreshGridByUIID("DSDBM_MPT_STATUS_MSG")
    End Sub
    ''' <summary>
    ''' Writes the edited rows back to item 126 and always returns True.
    ''' </summary>
    Public Function IsformValid(ByVal objTier As Types.Itier) As Boolean
        Dim statusMsgItem As Types.IdbItem
        Dim statusMsgFieldItem As Types.IdbItem

        Dim iCurrentNetworkId As Integer
        Dim iMPTNetworkId As Integer

        IsformValid = True

        With objTier.CurrentProvider

            iCurrentNetworkId = .Items(1107).Fields("DSDBM_CURRENT_MPT_NETWORK_ID").ValueLong(1)
            iMPTNetworkId = .Items(106).Fields("DSDBM_MPT_NETWORK_IDTRACKER").ValueLong(iCurrentNetworkId)

            statusMsgItem = .Items(126)
            statusMsgFieldItem = .Items(1226)

            ' Removing the network's old rows first means the copy below replaces them instead of
            ' adding duplicates.
            statusMsgItem.EmptyItemByFilterLong("DSDBM_MPT_STATUS_MSGS_NETWORK_ID", iMPTNetworkId, True)

            statusMsgFieldItem.CopyToItem(statusMsgItem)

        End With
    End Function
End Class
