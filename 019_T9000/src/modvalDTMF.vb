Imports System

Imports DorteTia.VB6Library

''' <summary>
''' 65 is the DTMF Preset filtered grid, tagged per DTMF system by DTMFChannelPresetSeqSigSysID.
''' 1098 is the intermediate table holding the selected system's sequences. Record 1 of 65 is never
''' copied or deleted here.
''' </summary>
Module modvalDTMF

#Region "SetPresetFilteredGrid"

    ''' <summary>
    ''' Writes the 1098 sequences of the selected DTMF system back into 65. When CurrentDTMFNr is 0
    ''' or past the last DTMF record, nothing is changed and True is returned.
    ''' </summary>
    Public Function SetPresetFilteredGrid(ByRef objTier As Types.Itier) As Boolean
        Dim lngDeleteRecNr As Integer
        Dim lngInsertRecNr As Integer
        Dim lngRecNr As Integer
        Dim lngCurrentDTMFID As Integer
        Dim lngCurrentSelectedDTMFRcrd As Integer
        Dim objPresetItem As Types.IdbItem
        Dim objSequenceItem As Types.IdbItem
        Dim sq As String = String.Empty
        Dim strMsg As String = String.Empty
        Dim blnRslt As Boolean
        Dim blnOverWrite As Boolean
        blnRslt = True

        With objTier.CurrentProvider
            objPresetItem = .Items(65)
            objSequenceItem = .Items(1098)

            'Loop thru to delete existing sequences
            lngCurrentSelectedDTMFRcrd = .Field("CurrentDTMFNr").ValueLong(1)
            If lngCurrentSelectedDTMFRcrd > 0 And lngCurrentSelectedDTMFRcrd <= .Field("DTMFNetworkSigSystemID").RecordCount Then
                lngCurrentDTMFID = .Field("DTMFNetworkSigSystemID").ValueLong(lngCurrentSelectedDTMFRcrd)
                ' Ask about blank or "Undefined" sequences before any existing preset is deleted.
                For lngRecNr = objSequenceItem.RecordCount To 1 Step -1
                    sq = objSequenceItem.Fields("DTMFPresetSequence").ValueString(lngRecNr)
                    If Not blnOverWrite AndAlso (sq = vbNullString OrElse StrComp(sq, "Undefined") = 0) Then
                        strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThereIsAtLeastOneBlankOrUndefinedPresetSequenceContinuingWillDeleteAnyBlankOrUndefinedSequencesDoYou
                        blnOverWrite = objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.Yes
                        If Not blnOverWrite Then Return False
                    End If
                Next lngRecNr
                ' Loop through all existing Preset Dtmf sequences having DTMFNetworkSigSystemID as current selected
                ' in DTMF Preset filtered grid. 
                For lngDeleteRecNr = objPresetItem.RecordCount To 2 Step -1
                    ' If this item record's DTMFNetworkSigSystemID is equal to current selected
                    ' then delete this record.
                    If objPresetItem.Fields("DTMFChannelPresetSeqSigSysID").ValueLong(lngDeleteRecNr) = lngCurrentDTMFID Then
                        ' The loop stops at 2 so record 1 survives, and it runs backwards so
                        ' deletions do not shift unvisited records.
                        objPresetItem.DeleteRecord(lngDeleteRecNr)
                    End If
                Next lngDeleteRecNr

                ' The loop runs backwards because blank sequences are deleted from 1098 inside it.
                ' Each sequence is therefore inserted ahead of those already copied, so 65 keeps
                ' their 1098 order.
                lngInsertRecNr = objPresetItem.RecordCount + 1
                For lngRecNr = objSequenceItem.RecordCount To 1 Step -1
                    sq = objSequenceItem.Fields("DTMFPresetSequence").ValueString(lngRecNr)
                    ' Defined sequences are copied to the Preset filtered grid; empty or "Undefined"
                    ' sequences are deleted once the user agrees.
                    If sq <> vbNullString And StrComp(sq, "Undefined") <> 0 Then
                        objPresetItem.InsertRecord(lngInsertRecNr)
                        lngDeleteRecNr = lngInsertRecNr
                        objPresetItem.Fields("DTMFChannelPresetSequenceUI").ValueString(lngDeleteRecNr) = objSequenceItem.Fields("DTMFPresetSequence").ValueString(lngRecNr)
                        objPresetItem.Fields("DTMFChannelPresetSeqSigSysID").ValueLong(lngDeleteRecNr) = lngCurrentDTMFID
                    Else
                        ' The user is asked only once. After a Yes, every further blank sequence
                        ' is deleted without asking.
                        If Not blnOverWrite Then
                            strMsg = TerminalSupportSoftwareResources.Properties.Resources.ThereIsAtLeastOneBlankOrUndefinedPresetSequenceContinuingWillDeleteAnyBlankOrUndefinedSequencesDoYou
                            blnOverWrite = objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Information) = MsgBoxResult.Yes
                        End If
                        ' The user was asked before 65 was cleared, so a No has returned
                        ' already and does not reach here.
                        If Not blnOverWrite Then
                            blnRslt = False
                            Exit For
                        End If
                        objSequenceItem.DeleteRecord(lngRecNr)
                    End If
                Next lngRecNr
            End If
        End With

        Return blnRslt

    End Function

#End Region

#Region "GetPresetFilteredGrid"

    ''' <summary>
    ''' Inverse of SetPresetFilteredGrid: clears 1098 and fills it with the 65 sequences of
    ''' lngDTMFID in 65's order, skipping record 1. Always returns True.
    ''' </summary>
    Public Function GetPresetFilteredGrid(ByRef objTier As Types.Itier, ByRef lngDTMFID As Integer) As Boolean
        Dim sqlDTMFSeq As String = String.Empty
        Dim lngLoopNumFilterRecords As Integer
        Dim blnOrig As Boolean
        Dim blnRslt As Boolean
        blnRslt = True
        With objTier.CurrentProvider
            blnOrig = .UpdateUIOnFieldChange
            Try
                .UpdateUIOnFieldChange = False
                .ClearItemValues("1098", True)
                '"Undefined" sequence is not visible in DTMF Preset Filtered Grid
                For lngLoopNumFilterRecords = 2 To .Items("65").RecordCount
                    sqlDTMFSeq = .Field("65.DTMFChannelPresetSequenceUI").ValueString(lngLoopNumFilterRecords)
                    ' If Preset filtered grid record has current selected DTMFNetworkSigSystemID
                    ' then Preset filtered grid record's sequence value must be present in the
                    ' Intermediate table after copying.
                    If .Field("65.DTMFChannelPresetSeqSigSysID").ValueLong(lngLoopNumFilterRecords) = lngDTMFID Then
                        ' Intermediate table record sequence value must be stored as it is, when
                        ' copying from Preset filtered grid
                        .Items("1098").AddRecord()
                        .Field("1098.DTMFPresetSequence").ValueString(.Items("1098").RecordCount) = sqlDTMFSeq
                    End If
                Next lngLoopNumFilterRecords

            Finally
                objTier.CurrentProvider.UpdateUIOnFieldChange = blnOrig
            End Try

            objTier.Messenger.RefreshGridByUIID("DTMFPresetSequence")

        End With
        Return blnRslt

    End Function

#End Region

#Region "DeleteDTMF"

    ''' <summary>
    ''' If a network with SignallingType 2 references this DTMF system, shows a message and returns
    ''' False. Otherwise removes the system's presets from 65 and loads 1098 with the presets of the
    ''' system shown next. The record in 64 itself is not deleted here.
    ''' </summary>
    Public Function DeleteDTMF(ByRef objTier As Types.Itier, ByRef RecordNr As Integer) As Boolean
        Dim sqlDTMFNetworkSigSystemID As String = String.Empty
        Dim lngRecNr As Integer
        Dim lngDTMFNetworkSigSystemID As Integer
        Dim lngCntNetwork As Integer
        Dim blnRslt As Boolean
        Dim riguiupd As Boolean
        blnRslt = True
        With objTier.CurrentProvider
            riguiupd = .UpdateUIOnFieldChange
            Try
                .UpdateUIOnFieldChange = False

                lngDTMFNetworkSigSystemID = .Field("DTMFNetworkSigSystemID").ValueLong(RecordNr)
                'Does DTMF Sigsys being used at Network Level
                ' a user can't delete the current selected DTMF at DTMF side if the
                ' current selected DTMF is being used at Network side
                For lngCntNetwork = 1 To .Field("NetworkID").RecordCount
                    If .Field("21.SignallingType").ValueLong(lngCntNetwork) = 2 Then
                        If .Field("DTMFNetworkSigSystemID").ValueLong(RecordNr) = .Field("NetworkSignallingID").ValueLong(lngCntNetwork) Then

                            sqlDTMFNetworkSigSystemID = TerminalSupportSoftwareResources.Properties.Resources.ThisDtmfSystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted
                            objTier.Messenger.MsgBox(sqlDTMFNetworkSigSystemID, MsgBoxStyle.Exclamation)
                            objTier.CurrentProvider.UpdateUIOnFieldChange = riguiupd
                            blnRslt = False
                            Return blnRslt
                        End If
                    End If
                Next

                lngRecNr = 2
                ' The index advances only when nothing is deleted, because a deletion moves the
                ' next record into the same position. RecordCount is read again on every pass.
                ' Record 1 is skipped.
                Do While lngRecNr <= .Items("65").RecordCount
                    'If the DTMFNetworkID exist then remove numbers
                    If .Field("65.DTMFChannelPresetSeqSigSysID").ValueLong(lngRecNr) = lngDTMFNetworkSigSystemID Then
                        .Items("65").DeleteRecord(lngRecNr)
                    Else
                        lngRecNr = lngRecNr + 1
                    End If
                Loop
                If blnRslt Then
                    ' The next system shown is the following record if there is one, else the
                    ' previous one, else 0 when this is the only record. Example: removing record
                    ' 3 of 5 loads record 4's presets, and removing record 5 of 5 loads record 4's
                    ' too.
                    If RecordNr < .Items("64").RecordCount Then
                        lngDTMFNetworkSigSystemID = .Field("DTMFNetworkSigSystemID").ValueLong(RecordNr + 1)
                    Else
                        If RecordNr = 1 Then
                            lngDTMFNetworkSigSystemID = 0
                        Else
                            lngDTMFNetworkSigSystemID = .Field("DTMFNetworkSigSystemID").ValueLong(RecordNr - 1)
                        End If
                    End If
                    GetPresetFilteredGrid(objTier, lngDTMFNetworkSigSystemID)
                End If
            Finally
                .UpdateUIOnFieldChange = riguiupd
            End Try

        End With

        Return blnRslt

    End Function

#End Region

#Region "ValidateDTMFForm"

    ''' <summary>
    ''' SetPresetFilteredGrid must run before the sort so that the edited sequences are in 65. If
    ''' the user refuses to drop blank sequences, no sort is done, but both grids are still
    ''' refreshed and False is returned.
    ''' </summary>
    Public Function ValidateDTMFForm(ByRef objTier As Types.Itier) As Boolean
        Dim blnRslt As Boolean
        blnRslt = True
        'Copy From DTMF Preset Filtered Grid
        'To Preset Sequence Intermediate Table
        If SetPresetFilteredGrid(objTier) Then
            'sort the filtered grid
            objTier.CurrentProvider.SortByUIID("DTMFNetworkSigSystemID", -1)
        Else
            blnRslt = False
        End If

        objTier.Messenger.RefreshGridByUIID("DTMFPresetSequence")
        'refresh with values out of filtered grid
        objTier.Messenger.RefreshGridByUIID("DTMFNetworkSigSystemID")
        Return blnRslt

    End Function

#End Region

#Region "ValidateDTMFSequence"

    ''' <summary>
    ''' An empty sequence is refused only when a network with SignallingType 2 uses this DTMF system
    ''' and has EmCyclingANI set to 1. A "-" gap may appear inside a sequence but not at either end:
    ''' "12-34" passes, while "-1234" and "1234-" are refused.
    ''' </summary>
    Public Function ValidateDTMFSequence( _
                                        ByRef objTier As Types.Itier, _
                                        ByRef UIID As String, _
                                        ByRef RecordNr As Integer, _
                                        ByRef Value As Object _
                                        ) As Boolean

        Dim blnRslt As Boolean
        Dim sqlOut As String = String.Empty
        Dim lngRecordNo As Integer
        Dim lngNetwrkSigSysId As Integer

        blnRslt = True

        lngNetwrkSigSysId = objTier.CurrentProvider.Items(64).Fields("DTMFNetworkSigSystemID").ValueLong(RecordNr)
        If Len6(Value) = 0 Then
            With objTier.CurrentProvider
                For lngRecordNo = 1 To .Field("NetworkID").RecordCount
                    If .Field("SignallingType").ValueLong(lngRecordNo) = 2 And _
                            .Field("NetworkSignallingID").ValueLong(lngRecordNo) = lngNetwrkSigSysId And _
                            .Field("EmCyclingANI").ValueLong(lngRecordNo) = 1 Then
                        sqlOut = TerminalSupportSoftwareResources.Properties.Resources.IfYouWishToHaveAnEmptyAniSequenceYouMustFirstDisableEmergencyAni
                        objTier.Messenger.MsgBox(sqlOut, MsgBoxStyle.Exclamation)
                        blnRslt = False
                        Exit For
                    End If
                Next lngRecordNo
            End With

            'A "Gap" is allowed in the sequence,
            'but not at the beginning or at the end of the digits
        ElseIf Left(CStr(Value), 1) = "-" Or Right(CStr(Value), 1) = "-" Then
            sqlOut = TerminalSupportSoftwareResources.Properties.Resources.TheDtmfSequenceCanNotStartOrEndWithAGap
            objTier.Messenger.MsgBox(sqlOut, MsgBoxStyle.Exclamation)
            blnRslt = False
        End If

        Return blnRslt
    End Function
#End Region


End Module
