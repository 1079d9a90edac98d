Imports Types
Imports ComVectorLib1
Imports DorteTia.VB6Library

''' <summary>
''' Keeps MDC1200 system records (item 146) in step with their preset sequence records (item 147),
''' and with channel (item 5) and special call (item 1123) fields that hold a sequence followed by
''' the system's four-digit radio ID hex.
''' </summary>
Friend Class clsMDC1200
    ''' <summary>
    ''' Rebuilds item 147 from the hex fields of every MDC1200 record and stores each radio ID in
    ''' numeric form. Each sequence record carries the owning system ID and 101 for ANI or 106 for
    ''' emergency, the same codes GetSequences reads back.
    ''' </summary>
    Public Sub SetSequences(objTier As Itier)
        Const strDB As String = "DSDBM_"
        Dim strSequenceFields(1) As String
        strSequenceFields(0) = strDB & "MDC1200_ANI_SEQUENCE_HEX"
        strSequenceFields(1) = strDB & "MDC1200_EMERGENCY_SEQUENCE_HEX"
        Dim lngSequenceTypeEnums(1) As Integer
        lngSequenceTypeEnums(0) = 101
        lngSequenceTypeEnums(1) = 106

        Dim l As Integer
        Dim lngRec As Integer
        Dim idSeq As Integer
        Dim strSeq As String = String.Empty

        Dim objItemNsq As IdbItem
        Dim objItemMDC As IdbItem
        Dim objFieldNsqSigSysID As IdbField
        Dim objFieldMDCSigSysID As IdbField
        Dim objFieldNsqType As IdbField
        Dim objFieldNsqSeq As IdbField
        With objTier.CurrentProvider
            objItemNsq = .Items(147)
            objItemMDC = .Items(146)
        End With
        objFieldMDCSigSysID = objItemMDC.Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID")
        objFieldNsqSigSysID = objItemNsq.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID")
        objFieldNsqType = objItemNsq.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE")
        objFieldNsqSeq = objItemNsq.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE")
        'Empty the item to ensure there are no redundant records
        objItemNsq.EmptyItem(True)
        ' The leading record is added before any sequence, so sequence records come after it and
        ' FindMDC1200NetworkSequence subtracts one from the record it finds.
        objItemNsq.AddRecord()
        For lngRec = 1 To objItemMDC.RecordCount
            objItemMDC.Fields("DSDBM_MDC1200_RADIO_ID").ValueLong(lngRec) = CInt(ConvertHexToNumeric(objItemMDC.Fields("DSDBM_MDC1200_RADIO_ID_HEX").ValueString(lngRec)))
            For l = 0 To UBound6(strSequenceFields, 1)
                strSeq = objItemMDC.Fields(strSequenceFields(l)).ValueString(lngRec)
                ' An empty sequence gets no record, so a system with only an ANI sequence has one
                ' record here, not two.
                If Not String.IsNullOrEmpty(strSeq) Then
                    idSeq = objItemNsq.AddRecord
                    objFieldNsqSigSysID.ValueLong(idSeq) = objFieldMDCSigSysID.ValueLong(lngRec)
                    objFieldNsqType.ValueLong(idSeq) = lngSequenceTypeEnums(l)
                    objFieldNsqSeq.ValueLong(idSeq) = CInt(ConvertHexToNumeric(strSeq))
                End If
            Next
        Next lngRec
    End Sub

    Public Function GetSequences(objTier As Itier) As Boolean
        Dim objItemNsq As IdbItem
        Dim objItemMDC As IdbItem
        With objTier.CurrentProvider
            objItemNsq = .Items(147)
            objItemMDC = .Items(146)
        End With

        Dim l As Integer
        Dim lngRecMDC As Integer
        Dim ids As Integer

        Dim lngMatches() As Integer

        With objItemMDC
            For lngRecMDC = 1 To .RecordCount
                ' Four '0' characters are prefixed and the last four kept, so a hex result of "1A"
                ' becomes "001A"; a longer result loses its leading digits.
                .Fields("DSDBM_MDC1200_RADIO_ID_HEX").ValueString(lngRecMDC) = Strings.Right(String6(4, 48) & ConvertNumericToHex(CType(.Fields("DSDBM_MDC1200_RADIO_ID").ValueLong(lngRecMDC), String), True), 4)
                ' Both sequences are cleared first so a system without a matching preset record
                ' ends up empty instead of keeping an older value.
                .Fields("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(lngRecMDC) = vbNullString
                .Fields("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").ValueString(lngRecMDC) = vbNullString

                If objItemNsq.FindMatchesLong("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID", objItemMDC.Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(lngRecMDC), lngMatches) Then
                    For l = LBound6(lngMatches, 1) To UBound6(lngMatches, 1)
                        ids = lngMatches(l)
                        ' Types other than 101 and 106 are ignored; if several records share a
                        ' type, the last match wins.
                        Select Case objItemNsq.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE").ValueLong(ids)
                            Case 101
                                .Fields("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(lngRecMDC) = Strings.Right(String6(4, 48) & ConvertNumericToHex(CType(objItemNsq.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(ids), String), True), 4)
                            Case 106
                                .Fields("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").ValueString(lngRecMDC) = Strings.Right(String6(4, 48) & ConvertNumericToHex(CType(objItemNsq.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(ids), String), True), 4)
                        End Select
                    Next l
                End If
            Next lngRecMDC
        End With

        Return True
    End Function

    ''' <summary>
    ''' Runs after a record is appended: the new record is the last one, and all earlier records are
    ''' scanned for the IDs in use.
    ''' </summary>
    Public Function OnPostAddProcessing(objTier As Itier) As Boolean
        Dim lngSigSysIDNextValue As Integer = 1

        Dim lngSigSysIDs As New VLong
        lngSigSysIDs.Sorted = True
        lngSigSysIDs.OptionBase = CVOptBase.optBaseOne
        Dim objItemMDC As IdbItem = objTier.CurrentProvider.Items(146)
        Dim lngRec As Integer
        'Get the next first unused ID.
        lngSigSysIDs.Capacity = objItemMDC.RecordCount - 1
        ' With only the new record present the loop is skipped and the ID becomes 1.
        For lngRec = 1 To objItemMDC.RecordCount - 1
            lngSigSysIDs.Add(objItemMDC.Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(lngRec))
        Next lngRec

        ' The list is sorted ascending, so stepping the candidate each time it equals the current
        ' entry gives the smallest unused positive ID. For {1, 2, 4} the result is 3, for {2, 3}
        ' it is 1, duplicates such as {1, 1, 2} still give 3, and zero or negative IDs are passed
        ' over.
        For lngRec = 1 To lngSigSysIDs.Count
            If lngSigSysIDs(lngRec) = lngSigSysIDNextValue Then
                lngSigSysIDNextValue += 1
            End If
        Next lngRec

        'Set new radio's most appropriate SysID.
        objItemMDC.Fields("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(objItemMDC.RecordCount) = lngSigSysIDNextValue
        objItemMDC = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Returns False after a warning, which blocks the deletion, when any network of signalling
    ''' type 4 points at this system's ID.
    ''' </summary>
    Public Function DeleteMDC1200(objTier As Itier, RecordNr As Integer) As Boolean
        With objTier.CurrentProvider
            For iNr As Integer = 1 To .Field("NetworkID").RecordCount
                If .Field("21.SignallingType").ValueLong(iNr) = 4 Then
                    If .Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(RecordNr) = .Field("NetworkSignallingID").ValueLong(iNr) Then
                        objTier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThisMdc1200SystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
                        Return False
                    End If
                End If
            Next
        End With
        Return True
    End Function

    ''' <summary>
    ''' An empty ANI sequence is refused only while a type 4 network using this system has
    ''' EmCyclingANI set to 1. An accepted value is padded, written back through Value, and passed
    ''' on so channels and special calls holding the old sequence follow the change.
    ''' </summary>
    Public Function ValidateMDC1200ANISequence(objTier As Itier, RecordNr As Integer, ByRef Value As Object) As Boolean
        Dim sMsg As String = String.Empty
        Dim strNewANISequence As String = CType(Value, String)
        Dim lngSigSysId As Integer
        With objTier.CurrentProvider
            lngSigSysId = .Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(RecordNr)
            'If no ANI sequence was entered, check whether we require an ANI Sequence first.
            If String.IsNullOrEmpty(strNewANISequence) Then 'Warn the user that they need to disable the network's EmCyclingANI field before...
                For provNetID As Integer = 1 To .Field("NetworkID").RecordCount
                    If .Field("SignallingType").ValueLong(provNetID) = 4 AndAlso
                            .Field("NetworkSignallingID").ValueLong(provNetID) = lngSigSysId AndAlso
                            .Field("EmCyclingANI").ValueLong(provNetID) = 1 Then
                        sMsg = TerminalSupportSoftwareResources.Properties.Resources.IfYouWishToHaveAnEmptyAniSequenceYouMustFirstDisableEmergencyAni
                        objTier.Messenger.MsgBox(sMsg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
                        Return False
                    End If
                Next
            End If
        End With

        'Set to 0000 if empty String
        strNewANISequence = strNewANISequence.PadLeft(4, "0"c)
        ' "12" is stored as "0012" and an empty entry as "0000"; entries longer than four
        ' characters are kept as typed.
        Value = strNewANISequence
        ' A False result, such as the user declining to update other references, rejects the edit.
        Return UpdateChangedSequence(objTier, "DSDBM_MDC1200_ANI_SEQUENCE_HEX", RecordNr, strNewANISequence)
    End Function


    ''' <summary>
    ''' Same rules as the ANI check, except that an empty emergency sequence is refused while
    ''' EmCalloutType is anything other than 0.
    ''' </summary>
    Public Function ValidateMDC1200EmergencySequence(objTier As Itier, RecordNr As Integer, ByRef Value As Object) As Boolean
        Dim sMsg As String = String.Empty
        Dim strNewEmergencySequence As String = CType(Value, String)
        Dim lngSigSysId As Integer
        With objTier.CurrentProvider
            lngSigSysId = .Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").ValueLong(RecordNr)
            'If no Emergency sequence was entered, check whether we require an Emergency Sequence first.
            If String.IsNullOrEmpty(strNewEmergencySequence) Then 'Warn the user that they need to disable the network's EmCalloutType field before...
                For provNetID As Integer = 1 To .Field("NetworkID").RecordCount
                    If .Field("SignallingType").ValueLong(provNetID) = 4 AndAlso
                            .Field("NetworkSignallingID").ValueLong(provNetID) = lngSigSysId AndAlso
                            .Field("EmCalloutType").ValueLong(provNetID) <> 0 Then
                        sMsg = TerminalSupportSoftwareResources.Properties.Resources.IfYouWishToHaveAnEmptyEmergencySequenceYouMustFirstDisableEmergencyCalloutType
                        objTier.Messenger.MsgBox(sMsg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
                        Return False
                    End If
                Next
            End If
        End With

        'Set to 0000 if empty String
        strNewEmergencySequence = strNewEmergencySequence.PadLeft(4, "0"c)
        Value = strNewEmergencySequence
        Return UpdateChangedSequence(objTier, "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX", RecordNr, strNewEmergencySequence)
    End Function

    ''' <summary>
    ''' Returns the pointer a channel stores for a preset sequence: the matching item 147 record
    ''' number minus one, or -1 when the sequence is empty or not found for this system and type.
    ''' </summary>
    Public Function FindMDC1200NetworkSequence(objTier As Itier, strSequence As String, lngSigSysId As Integer, lngEnum As Integer) As Integer
        'Don't get pointer for dynamic sequences
        If strSequence = Nothing Then Return -1
        If StrComp(strSequence, "") = 0 Then Return -1

        Dim lngStartSequenceRange As Integer
        ' Only 101, 106 and 111 set a range; any other type leaves it at 0.
        Select Case lngEnum
            Case 101 : lngStartSequenceRange = 105
            Case 111 : lngStartSequenceRange = 120
            Case 106 : lngStartSequenceRange = 110
        End Select

        Dim iNsqRec As Integer
        Dim lngMatches() As Integer
        Dim lngNetSeqs As Integer
        Dim objItemNsq As IdbItem = objTier.CurrentProvider.Items("147")
        If objItemNsq.GetMatchingRecordsRangeLong("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQ_TYPE", lngEnum, lngStartSequenceRange, lngMatches) Then
            For l As Integer = LBound6(lngMatches, 1) To UBound6(lngMatches, 1)
                iNsqRec = lngMatches(l)
                If objItemNsq.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SIG_SYSTEM_ID").ValueLong(iNsqRec) = lngSigSysId Then
                    lngNetSeqs = objItemNsq.Fields("DSDBM_MDC1200_NETWORK_PRESET_SEQ_SEQUENCE").ValueLong(iNsqRec)
                    ' The comparison is numeric, so "000A" and "A" both match a stored 10.
                    If ConvertHexToNumericInteger(strSequence) = lngNetSeqs Then
                        Exit For
                    End If
                End If
                ' Reset on every non-matching pass, so after the loop iNsqRec is either the
                ' matching record or -1.
                iNsqRec = -1
            Next l
        End If
        ' With no records of the type iNsqRec is still 0 here and also ends as -1; record 5 gives
        ' pointer 4.
        If iNsqRec <> -1 Then iNsqRec -= 1
        Return iNsqRec
    End Function

    ''' <summary>
    ''' Recomputes the ANI and emergency pointers of every channel on a type 4 network; other
    ''' channels, and empty sequences, keep their current pointers.
    ''' </summary>
    Public Sub UpdateChannelPresetSequencesPointers(objTier As Itier)
        Dim iChannelNet As Integer
        Dim iSigSysId As Integer
        Dim iSigSysRec As Integer
        Dim sSequence As String = String.Empty

        Dim objItemChNw As IdbItem
        Dim objItemNw As IdbItem
        With objTier.CurrentProvider
            objItemChNw = .Items(5)
            objItemNw = .Items(21)
        End With

        With objItemChNw
            For iNr As Integer = 1 To .RecordCount
                ' ChannelNetworkId counts from 0 while records count from 1, so network ID 0 is
                ' record 1.
                iChannelNet = objItemChNw.Fields("ChannelNetworkId").ValueLong(iNr) + 1
                If objItemNw.Fields("SignallingType").ValueLong(iChannelNet) = 4 Then
                    iSigSysId = objItemNw.Fields("NetworkSignallingID").ValueLong(iChannelNet)
                    ' The sequences are read at the MDC1200 record whose signalling id this is.
                    iSigSysRec = objTier.CurrentProvider.Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").FindLong(iSigSysId)
                    'Ani Sequence
                    sSequence = objTier.CurrentProvider.Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(iSigSysRec)
                    If Len6(sSequence) > 0 Then
                        ' A sequence not found in item 147 writes -1.
                        .Fields("DSDBM_CHANNEL_ANI_CALL_POINTER").ValueLong(iNr) = FindMDC1200NetworkSequence(objTier, sSequence, iSigSysId, 101)
                    End If
                    'Emergency Sequence
                    sSequence = objTier.CurrentProvider.Field("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").ValueString(iSigSysRec)
                    If Len6(sSequence) > 0 Then
                        .Fields("DSDBM_CHANNEL_EMERGENCY_CALL_POINTER").ValueLong(iNr) = FindMDC1200NetworkSequence(objTier, sSequence, iSigSysId, 106)
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Adds the channel's selectable sequence as sequence followed by radio ID hex, e.g. "0012" and
    ''' "001A" give "0012001A", the form channel fields store.
    ''' </summary>
    Public Sub GetSequencesComboItems(objTier As Itier, strUIID As String, lngRec As Integer, xComboItems As Generic.List(Of String))
        Dim lngMatch As Integer
        Dim lngSigSysId As Integer = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngRec, 5, 0)
        Dim strField As String = String.Empty
        Dim strRadioIdHex As String = String.Empty
        Dim strNewCombo As String = String.Empty

        Select Case UCase(strUIID)
            Case "DSDBM_CHANNEL_ANI_SEQUENCE" : strField = "DSDBM_MDC1200_ANI_SEQUENCE_HEX"
            Case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE" : strField = "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX"
        End Select

        With objTier.CurrentProvider
            'Find the MDC1200 ID record for the specified Signalling System ID
            lngMatch = .Field("DSDBM_MDC1200_NETWORK_SIG_SYSTEM_ID").FindLong(lngSigSysId)
            strRadioIdHex = .Field("DSDBM_MDC1200_RADIO_ID_HEX").ValueString(lngMatch)
            If lngSigSysId > 0 Then
                strNewCombo = .Field(strField).ValueString(lngMatch)
                'Add the sequence to the list if it exists.
                If Not String.IsNullOrEmpty(strNewCombo) Then xComboItems.Add(strNewCombo & strRadioIdHex)
                ' The first entry is blanked whenever the system ID is positive, so the caller's
                ' list must already hold at least one item.
                xComboItems.Item(0) = String.Empty
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns True when nothing changed or every affected reference was updated, False when the
    ''' user declined.
    ''' </summary>
    Public Function UpdateChangedSequence(objTier As Itier, strUIID As String, lngRec As Integer, strNewVal As String) As Boolean
        Dim strOldVal As String = String.Empty
        Dim strField As String = String.Empty
        Dim lngCurrentMDC1200ID As Integer = objTier.CurrentProvider.Field("DSDBM_CURRENT_MDC1200_NR").ValueLong(1)
        Dim strRadioIdHex As String = objTier.CurrentProvider.Field("DSDBM_MDC1200_RADIO_ID_HEX").ValueString(lngRec)
        strOldVal = objTier.CurrentProvider.Field(strUIID).ValueString(lngRec)

        ' Empty and "0000" count as the same value, so clearing a "0000" sequence changes nothing.
        If strOldVal = vbNullString Then strOldVal = "0000"
        If strNewVal = vbNullString Then strNewVal = "0000"
        If Strings.StrComp(strOldVal, strNewVal) = 0 Then
            Return True ' Sequences haven't changed, so don't bother updating
        End If

        Select Case strUIID
            Case "DSDBM_MDC1200_ANI_SEQUENCE_HEX" : strField = "DSDBM_CHANNEL_ANI_SEQUENCE"
            Case "DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX" : strField = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
        End Select

        Dim blnConfirmation As Boolean = False
        Dim lngChannelMatches As Boolean
        Dim lngSpecialCallMatches As Boolean
        Dim lngChannels() As Integer
        Dim lngSpecialCalls() As Integer

        With objTier.CurrentProvider
            'Get matches in Channels for the Sequence field and the MDC1200 ID
            strOldVal = strOldVal & strRadioIdHex
            strNewVal = strNewVal & strRadioIdHex
            lngChannelMatches = .Items(5).FindMatchesString(strField, strOldVal, lngChannels)
            lngSpecialCallMatches = .Items(1123).FindMatchesString(strField, strOldVal, lngSpecialCalls)

            'Overwrite sequences in channels if changed
            'If channels have matches, show warning. If the user wants to continue, or there are no matches, update sequences.
            If lngChannelMatches AndAlso Not UpdateChannelSequences(objTier, .Items(5).Fields(strField), lngChannels, strNewVal, lngCurrentMDC1200ID, blnConfirmation, strOldVal) Then Return False
            If lngSpecialCallMatches AndAlso Not UpdateChannelSequences(objTier, .Items(1123).Fields(strField), lngSpecialCalls, strNewVal, lngCurrentMDC1200ID, blnConfirmation, strOldVal) Then Return False
        End With

        Return True
    End Function

    ''' <summary>
    ''' Writes strNewVal into each matched row whose signalling system is the current MDC1200 number
    ''' with type 4; other rows are skipped. Once the user declines, nothing is written and False is
    ''' returned.
    ''' </summary>
    Private Function UpdateChannelSequences(objTier As Itier, objField As IdbField, lngMatches() As Integer, strNewVal As String, lngCurrentMDC1200ID As Integer, ByRef blnUserHasConfirmed As Boolean, strOldVal As String) As Boolean
        Dim sMsg As String = String.Empty
        Dim lngChannelSigSysID As Integer
        Dim lngChannelSigSysType As Integer
        Dim blnUpdateSequences As Boolean = True
        For l As Integer = LBound6(lngMatches, 1) To UBound6(lngMatches, 1)
            'Get the channel field's Signalling System ID that select field is Chosen from.
            lngChannelSigSysID = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngMatches(l), objField.ItemID, lngChannelSigSysType)
            'Verify that sigsysid is correct and the sequence is in the MDC1200 radio's scope
            If lngChannelSigSysID = lngCurrentMDC1200ID And lngChannelSigSysType = 4 Then
                'If there is an old sequence and the user hasn't confirmed yet...
                If strOldVal <> vbNullString AndAlso Not blnUserHasConfirmed Then
                    'Ask user if they actually want to change the sequence for other channels...
                    sMsg = TerminalSupportSoftwareResources.Properties.Resources.UpdatingThisSequenceWillAlsoUpdateAllReferencesToThisSequenceDoYouWishToContinue
                    ' As called from UpdateChangedSequence strOldVal is never empty, since an
                    ' empty sequence became "0000" before the radio ID was appended, so the prompt
                    ' appears at the first in-scope row unless already answered.
                    blnUserHasConfirmed = objTier.Messenger.MsgBox(sMsg, vbYesNo Or vbInformation) = vbYes
                End If

                'If we don't have permission, or the user hasn't responded yet, return.
                If strOldVal <> vbNullString AndAlso Not blnUserHasConfirmed Then
                    blnUpdateSequences = False
                    Exit For
                End If

                If blnUpdateSequences Then objField.ValueString(lngMatches(l)) = strNewVal
            End If
        Next l
        Return blnUpdateSequences
    End Function

    ''' <summary>
    ''' Rows are found by matching the network's NetworkIDTracker value against ChannelNetworkIdUI.
    ''' Always returns True.
    ''' </summary>
    Public Function DeletePresetsForNetwork(objTier As Itier, lngNetworkRec As Integer) As Boolean 'Clears the MDC1200 sequences of all channels and special calls that use the network
        Const strDB As String = "DSDBM_"
        Dim iNetIdTracker As Integer
        Dim lngMatchesChannel() As Integer
        Dim lngTiers() As Integer = {5, 1123}
        With objTier.CurrentProvider
            iNetIdTracker = .Items(21).Fields("NetworkIDTracker").ValueLong(lngNetworkRec)
            For iTier As Integer = 0 To UBound6(lngTiers, 1)
                Dim objItem As IdbItem = .Items(lngTiers(iTier))
                If objItem.FindMatchesLong("ChannelNetworkIdUI", iNetIdTracker, lngMatchesChannel) Then
                    For item As Integer = 0 To UBound6(lngMatchesChannel, 1)
                        objItem.Fields(strDB & "CHANNEL_ANI_SEQUENCE").ValueString(lngMatchesChannel(item)) = String.Empty
                        objItem.Fields(strDB & "CHANNEL_EMERGENCY_SEQUENCE").ValueString(lngMatchesChannel(item)) = String.Empty
                    Next item
                End If
                objItem = Nothing
            Next
        End With
        Return True
    End Function

    ''' <summary>
    ''' Rejects an empty radio ID. Otherwise, if the four-digit ID differs from the stored hex,
    ''' every channel and special call of the current MDC1200 system holding an old sequence plus
    ''' the old ID gets the same sequence plus the new ID, without asking the user.
    ''' </summary>
    Public Function OnChangeMDC1200RadioUnitId(objTier As Itier, RecordNr As Integer, ByRef Value As Object) As Boolean
        Const strDB As String = "DSDBM_"
        If Len6(Value) = 0 Then
            Dim sMsg = TerminalSupportSoftwareResources.Properties.Resources.The_Tk0_MustHaveAValue
            Dim sTk0 As String = objTier.Messenger.GetFieldLabel(strDB & "MDC1200_RADIO_ID_HEX")
            objTier.Messenger.MsgBox(sMsg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, sTk0)
            Return False
        End If

        Dim strNewVal As String = String.Empty
        Dim strOldhex As String = String.Empty
        Dim strOldAniSeq As String = String.Empty
        Dim strOldEmergencySeq As String = String.Empty
        Dim strOldVal As String = String.Empty
        Dim lngCurrentMDC1200ID As Integer
        Dim lngChannel() As Integer
        Dim lngSpecialCall() As Integer

        ' Keeps the last four characters after zero-padding: "1A" becomes "001A", "12345" becomes
        ' "2345".
        strNewVal = Strings.Right(String6(4, 48) & CType(Value, String), 4)
        ' Read before Value is replaced, since both the change test and the search strings need
        ' the old ID.
        strOldhex = objTier.CurrentProvider.Field("DSDBM_MDC1200_RADIO_ID_HEX").ValueString(RecordNr)

        'Only try to update the channel if the hex has changed
        If Strings.StrComp(strOldhex, strNewVal) <> 0 Then
            With objTier.CurrentProvider
                lngCurrentMDC1200ID = .Field("DSDBM_CURRENT_MDC1200_NR").ValueLong(1)
                '---------------------------
                'Update Channel ANI Sequence
                strOldAniSeq = .Field("DSDBM_MDC1200_ANI_SEQUENCE_HEX").ValueString(RecordNr)
                ' The search uses sequence plus old ID, and the rewrite keeps the sequence part
                ' and swaps in the new ID.
                strOldVal = strOldAniSeq & strOldhex
                Dim lngChannelMatchesAni As Boolean = .Items(5).FindMatchesString("DSDBM_CHANNEL_ANI_SEQUENCE", strOldVal, lngChannel)
                Dim lngSpecialCallMatchesAni As Boolean = .Items(1123).FindMatchesString("DSDBM_CHANNEL_ANI_SEQUENCE", strOldVal, lngSpecialCall)

                'Check whether the Ani Sequence exists in channels
                If lngChannelMatchesAni Then
                    For x As Integer = LBound6(lngChannel, 1) To UBound6(lngChannel, 1)
                        ' Only the system ID is compared here; sequence edits also require
                        ' signalling type 4.
                        Dim iChanSigSysId = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngChannel(x), 5, 0)
                        'Verify that sigsysid is correct and the sequence is in the MDC1200 radio's scope
                        If lngCurrentMDC1200ID = iChanSigSysId Then
                            'Overwrite the channel sequence...
                            .Items(5).Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(lngChannel(x)) = strOldAniSeq & strNewVal
                        End If
                    Next x
                End If
                'Check whether the Ani Sequence exists in special calls, and verify that sigsysid is correct and the sequence is in the MDC1200 radio's scope
                If lngSpecialCallMatchesAni Then
                    For x As Integer = LBound6(lngSpecialCall, 1) To UBound6(lngSpecialCall, 1)
                        'If the sequence is registered as MDC1200 in a special call...
                        If lngCurrentMDC1200ID = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngSpecialCall(x), 1123, 0) Then
                            'Overwrite the special call sequence...
                            .Items(1123).Fields("DSDBM_CHANNEL_ANI_SEQUENCE").ValueString(lngSpecialCall(x)) = strOldAniSeq & strNewVal
                        End If
                    Next x
                End If
                '------------------------------
                'Update Channel Emergency Sequence
                strOldEmergencySeq = .Field("DSDBM_MDC1200_EMERGENCY_SEQUENCE_HEX").ValueString(RecordNr)
                strOldVal = strOldEmergencySeq & strOldhex
                Dim lngChannelMatchesEmergency As Boolean = .Items(5).FindMatchesString("DSDBM_CHANNEL_EMERGENCY_SEQUENCE", strOldVal, lngChannel)
                Dim lngSpecialCallMatchesEmergency As Boolean = .Items(1123).FindMatchesString("DSDBM_CHANNEL_EMERGENCY_SEQUENCE", strOldVal, lngSpecialCall)

                'Check whether the Emergency Sequence exists in channels, and verify that sigsysid is correct and the sequence is in the MDC1200 radio's scope
                If lngChannelMatchesEmergency Then
                    For x As Integer = LBound6(lngChannel, 1) To UBound6(lngChannel, 1)
                        Dim iChanSigSysId = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngChannel(x), 5, 0)
                        'If the sequence is registered as MDC1200 in a channel...
                        If lngCurrentMDC1200ID = iChanSigSysId Then
                            'Overwrite the channel sequence...
                            .Items(5).Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(lngChannel(x)) = strOldEmergencySeq & Strings.Right(String6(4, 48) & CType(Value, String), 4)
                        End If
                    Next x
                End If
                'Check whether the Emergency Sequence exists in special calls, and verify that sigsysid is correct and the sequence is in the MDC1200 radio's scope
                If lngSpecialCallMatchesEmergency Then
                    For x As Integer = LBound6(lngSpecialCall, 1) To UBound6(lngSpecialCall, 1)
                        'If the sequence is registered as MDC1200 in a special call...
                        If lngCurrentMDC1200ID = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngSpecialCall(x), 1123, 0) Then
                            'Overwrite the special call sequence...
                            .Items(1123).Fields("DSDBM_CHANNEL_EMERGENCY_SEQUENCE").ValueString(lngSpecialCall(x)) = strOldEmergencySeq & strNewVal
                        End If
                    Next x
                End If
            End With
        End If

        ' Written back even when the ID is unchanged, so the field always holds the four-character
        ' form.
        Value = strNewVal
        Return True

    End Function

End Class
