Option Strict Off
Option Explicit On

Imports XpaCore

Public Class clsExternalAlerts : Inherits CommonTier.Alerts
    Friend Enum eAlertTypes
        atIndCall1 = 1
        atIndCall2 = 2
        atGroupCall = 3
        atSuperGroupCall = 4
        atPriorityCall = 5
        atEmergencyAlert = 6
        ''' <summary>
        ''' This has the same value as atEmergencyAlert. It is used as the block size per Selcall
        ''' record, so adding an alert type means changing both the loops and this count.
        ''' </summary>
        atNumAlerts = 6
    End Enum

#Region "Public methods"
    ''' <summary>
    ''' This copies delay and duration from the per-record table into the numbered global fields,
    ''' then writes default IDs and priorities on first use.
    ''' </summary>
    Public Function GetExternalAlerts(ByVal objTier As Types.Itier) As Boolean
        Dim idbstData As Types.IdbItem
        Dim idbstExAlertTimes As Types.IdbItem
        Dim idbstExAlert As Types.IdbItem
        Dim lngRec As Integer
        Dim lngDelay As Integer
        Dim lngDuration As Integer

        With objTier.CurrentProvider
            idbstData = .Items(eItemNumbers.ExternalAlertsData)
            idbstExAlertTimes = .Items(eItemNumbers.ExternalAlertDelay)
            idbstExAlert = .Items(eItemNumbers.G_Global)
        End With

        For lngRec = 1 To idbstExAlertTimes.RecordCount
            lngDelay = idbstExAlertTimes.Fields("ExternalAlertDelay").ValueLong(lngRec)
            lngDuration = idbstExAlertTimes.Fields("ExternalAlertDuration").ValueLong(lngRec)
            ' The global item holds the values as numbered fields, such as ExternalAlertDelay1,
            ' with record n mapping to the fields ending in n.
            idbstExAlert.Fields("ExternalAlertDelay" & lngRec).ValueLong(1) = lngDelay
            idbstExAlert.Fields("ExternalAlertDuration" & lngRec).ValueLong(1) = lngDuration
        Next

        With idbstData
            ' A priority of 0 in the first record marks the data as uninitialised, so defaults are
            ' written only once and later edits are kept.
            If .Fields("DSDBM_EXTERNAL_ALERT_PRIORITY").ValueLong(1) = 0 Then
                For lngRec = 1 To .RecordCount
                    ' Records 1 to 5 get ID 0 and records 6 to 10 get ID 1. Fix truncates, so
                    ' record 5 gives 4 / 5 = 0 and record 6 gives 5 / 5 = 1.
                    .Fields("DSDBM_EXTERNAL_ALERT_ID").ValueLong(lngRec) = _
                        CInt(Fix((lngRec - 1) / 5))
                    ' Priorities run 1 to 5 within each ID. For example, record 7 gets ID 1 and
                    ' priority 2.
                    .Fields("DSDBM_EXTERNAL_ALERT_PRIORITY").ValueLong(lngRec) = _
                        If(lngRec > 5, lngRec - 5, lngRec)
                    ' Only the first ten records are defaulted, and any further records keep their
                    ' values.
                    If lngRec = 10 Then
                        Exit For
                    End If
                Next
            Else
                'This data has already been initialised
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' This is the reverse of GetExternalAlerts for the delay and duration values. It always writes
    ''' exactly two records.
    ''' </summary>
    Public Function SetExternalAlerts(ByVal objTier As Types.Itier) As Boolean
        Dim idbstExAlertTimes As Types.IdbItem
        Dim idbstExAlert As Types.IdbItem
        Dim lngRec As Integer
        Dim lngRecCount As Integer

        With objTier.CurrentProvider
            idbstExAlertTimes = .Items(eItemNumbers.ExternalAlertDelay)
            idbstExAlert = .Items(eItemNumbers.G_Global)
        End With
        With idbstExAlertTimes
            lngRecCount = .RecordCount
            ' This pads the table up to two records. When it already has two or more, the loop
            ' does not run and nothing is added.
            For lngRec = lngRecCount + 1 To 2
                .AddRecord()
            Next lngRec
            ' Only records 1 and 2 are written, and any further records are left as they are.
            For lngRec = 1 To 2
                .Fields("ExternalAlertDelay").ValueLong(lngRec) = _
                        idbstExAlert.Fields("ExternalAlertDelay" & lngRec).ValueLong(1)
                .Fields("ExternalAlertDuration").ValueLong(lngRec) = _
                        idbstExAlert.Fields("ExternalAlertDuration" & lngRec).ValueLong(1)

                ' IDs are zero-based, so record 1 gets 0 and record 2 gets 1.
                .Fields("ExternalAlertID").ValueLong(lngRec) = lngRec - 1
            Next lngRec
        End With
        Return True
    End Function

    Public Function GetAlerts(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal lngRec As Integer) As Boolean
        Dim idbstSelcall As Types.IdbItem
        Dim idbstAlerts As Types.IdbItem
        Dim eAlertType As eAlertTypes
        Dim strAlert1ID As String = String.Empty
        Dim lngExInstance As Integer
        Dim strAlert2ID As String = String.Empty

        'Called from the External Alert 1 & 2 UI
        'Define what External Alert Virtual Fields should show the data contained by GlobalIAction
        'The virtual fields are in the EE table in multiples of 6 influenced by the Selcall Ind table
        CreateCallAlertRecords(objTier, lngRec)
        With objTier.CurrentProvider
            'Read the data from the EE table to the Selcall Instance table     
            idbstSelcall = .Items(eItemNumbers.SelcallIndividualAction)
            idbstAlerts = .Items(eItemNumbers.DSDBM_CallAlertData)
        End With

        'IND1,IND2,GRPCALL,ALLCALL,PTYCALL,EMERG
        For eAlertType = eAlertTypes.atIndCall1 To eAlertTypes.atEmergencyAlert
            'For each instance of the Selcall table, there are atNumAlerts
            lngExInstance = (lngRec - 1) * eAlertTypes.atNumAlerts + eAlertType
            'Read the VirtualFields the data to the EE table.
            GetVirtualFieldNames(eAlertType, strAlert1ID, strAlert2ID)
            idbstSelcall.Fields(strAlert1ID).ValueLong(lngRec) = idbstAlerts.Fields("DSDBM_CALL_ALERT_EXTERNAL_ALERT1_PRIORITY").ValueLong(lngExInstance)
            idbstSelcall.Fields(strAlert2ID).ValueLong(lngRec) = idbstAlerts.Fields("DSDBM_CALL_ALERT_EXTERNAL_ALERT2_PRIORITY").ValueLong(lngExInstance)
        Next eAlertType
        Return True
    End Function

    ''' <summary>
    ''' This writes the Selcall record's priority fields into its block of six call alert records
    ''' and points each alert type at its record.
    ''' </summary>
    Public Function SetAlerts(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal lngRec As Integer) As Boolean
        Dim idbstSelcall As Types.IdbItem
        Dim idbstAlerts As Types.IdbItem
        Dim strPointer As String = String.Empty
        Dim strAlert1 As String = String.Empty
        Dim strAlert2 As String = String.Empty
        Dim eAlertType As eAlertTypes
        Dim lngExInstance As Integer

        'Add 1 call alert record for each Alert Type for each External Alert instance
        CreateCallAlertRecords(objTier, lngRec)
        With objTier.CurrentProvider
            'Read the data from the virtual fields to the EE table
            idbstSelcall = .Items(eItemNumbers.SelcallIndividualAction)
            idbstAlerts = .Items(eItemNumbers.DSDBM_CallAlertData)
        End With
        'IND1,IND2,GRPCALL,ALLCALL,PTYCALL,EMERG
        For eAlertType = eAlertTypes.atIndCall1 To eAlertTypes.atEmergencyAlert
            strPointer = GetPointerFieldName(eAlertType)
            lngExInstance = (lngRec - 1) * eAlertTypes.atNumAlerts + eAlertType
            GetVirtualFieldNames(eAlertType, strAlert1, strAlert2)
            'Read the data from the Selcall Instance table to the EE table         
            idbstAlerts.Fields("DSDBM_CALL_ALERT_EXTERNAL_ALERT1_PRIORITY").ValueLong(lngExInstance) = idbstSelcall.Fields(strAlert1).ValueLong(lngRec)
            idbstAlerts.Fields("DSDBM_CALL_ALERT_EXTERNAL_ALERT2_PRIORITY").ValueLong(lngExInstance) = idbstSelcall.Fields(strAlert2).ValueLong(lngRec)
            'Set the pointers in the Selcall Instance table
            idbstSelcall.Fields(strPointer).ValueLong(lngRec) = lngExInstance - 1
        Next eAlertType

        Return True
    End Function

    Public Function GetEnabledStateAlertPriority(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal lngRec As Integer) As Boolean
        Dim idbstSelcall As Types.IdbItem
        Dim eSignallingType As Integer

        With objTier.CurrentProvider
            idbstSelcall = .Items(eItemNumbers.SelcallIndividualAction)
        End With

        eSignallingType = idbstSelcall.Fields("SignallingType").ValueLong(lngRec)

        ' A False result disables the priority field named by strUIID for this record. Any
        ' signalling type not listed also gives False.
        Select Case eSignallingType
            Case 0 'No Signalling
                Return False

            Case 1 'FMS
                'Acknowledge All  and  Acknowledge Next Available
                If StrComp(strUIID, "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL") = 0 _
                    Or StrComp(strUIID, "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL") = 0 Then
                    Return False
                Else
                    Return True
                End If

            Case 2 'SClm only
                Return False

            Case 3 'Combined
                ' Combined signalling enables only the decode 1, group and all-call fields.
                If StrComp(strUIID, "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1") = 0 _
                    Or StrComp(strUIID, "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1") = 0 _
                    Or StrComp(strUIID, "DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP") = 0 _
                    Or StrComp(strUIID, "DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP") = 0 _
                    Or StrComp(strUIID, "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL") = 0 _
                    Or StrComp(strUIID, "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL") = 0 Then
                    Return True
                Else
                    Return False
                End If

            Case 4 'Call Guard
                Return False
        End Select
        'Default Case
        Return False
    End Function
#End Region

#Region "Private methods"
    Private Function GetPointerFieldName(ByVal atType As eAlertTypes) As String
        Select Case atType
            Case eAlertTypes.atIndCall1
                Return "Ind1CallAlertPtr"
            Case eAlertTypes.atIndCall2
                Return "Ind2CallAlertPtr"
            Case eAlertTypes.atGroupCall
                Return "GroupCallAlertPtr"
            Case eAlertTypes.atSuperGroupCall
                Return "AllCallAlertPtr"
            Case eAlertTypes.atPriorityCall
                Return "PriorityCallAlertPtr"
            Case eAlertTypes.atEmergencyAlert
                Return "EmergencyCallAlertPtr"
        End Select
        ' Any value outside the six alert types gives an empty field name.
        Return String.Empty
    End Function
    ''' <summary>
    ''' The names are returned through the ByRef arguments. Any value outside the six alert types
    ''' leaves them unchanged.
    ''' </summary>
    Private Sub GetVirtualFieldNames(ByVal atType As eAlertTypes, ByRef strPri1 As String, ByRef strPri2 As String)
        Select Case atType
            Case eAlertTypes.atIndCall1
                strPri1 = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_1"
                strPri2 = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_1"
            Case eAlertTypes.atIndCall2
                strPri1 = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_DECODE_2"
                strPri2 = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_DECODE_2"
            Case eAlertTypes.atGroupCall
                strPri1 = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_GROUP"
                strPri2 = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_GROUP"
            Case eAlertTypes.atSuperGroupCall
                strPri1 = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_ALL"
                strPri2 = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_ALL"
            Case eAlertTypes.atPriorityCall
                strPri1 = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_PRIORITY"
                strPri2 = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_PRIORITY"
            Case eAlertTypes.atEmergencyAlert
                strPri1 = "DSDBM_EXTERNAL_ALERT_1_PRIORITY_EMERGENCY"
                strPri2 = "DSDBM_EXTERNAL_ALERT_2_PRIORITY_EMERGENCY"
        End Select
    End Sub
    Private Sub CreateCallAlertRecords(ByVal objTier As Types.Itier, ByVal lngRec As Integer)
        Dim idbstAlerts As Types.IdbItem
        Dim lngRecCount As Integer
        Dim lngNewRec As Integer

        With objTier.CurrentProvider
            idbstAlerts = .Items(eItemNumbers.DSDBM_CallAlertData)
        End With
        With idbstAlerts
            lngRecCount = .RecordCount
            'Create 6 new records for each Selcall Instance
            For lngNewRec = lngRecCount + 1 To lngRec * eAlertTypes.atNumAlerts
                .AddRecord()
            Next lngNewRec
        End With
    End Sub
    Public Function ValidateCadenceTable(ByVal objTier As Types.Itier) As Boolean
        Dim lngRec As Integer
        Dim strLabel1 As String = String.Empty
        Dim strLabel2 As String = String.Empty
        Dim strMessage As String = String.Empty

        'DSDBM_EXTERNAL_ALERT_ON_TIME_MS
        'DSDBM_EXTERNAL_ALERT_OFF_TIME_MS
        'An cadence on & off times of 0 is not allowed (when set)

        With objTier.CurrentProvider.Items(eItemNumbers.EAAlarmTable)
            ' This stops at the first record whose on and off times are both 0. It shows that
            ' record number and returns False.
            For lngRec = 1 To .RecordCount
                If .Fields("DSDBM_EXTERNAL_ALERT_ON_TIME_MS").ValueLong(lngRec) = 0 And .Fields("DSDBM_EXTERNAL_ALERT_OFF_TIME_MS").ValueLong(lngRec) = 0 Then
                    strLabel1 = objTier.Messenger.GetFieldLabel("DSDBM_EXTERNAL_ALERT_ON_TIME_MS")
                    strLabel2 = objTier.Messenger.GetFieldLabel("DSDBM_EXTERNAL_ALERT_OFF_TIME_MS")
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.Both_Tk0_And_Tk1_AreSetToZeroForExternalAlert_Tk2_OneOf_Tk0_And_Tk1_MustBeANonzeroValue
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, strLabel1, strLabel2, lngRec.ToString)
                    Return False
                End If
            Next lngRec
        End With
        Return True
    End Function
    Public Function ValidateCadenceTime(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal lngRec As Integer, ByVal value As Integer) As Boolean
        Dim strLabel1 As String = String.Empty
        Dim strLabel2 As String = String.Empty
        Dim strMessage As String = String.Empty
        Dim strFieldUID As String = String.Empty

        'DSDBM_EXTERNAL_ALERT_ON_TIME_MS
        'DSDBM_EXTERNAL_ALERT_OFF_TIME_MS
        'An cadence on & off times of 0 is not allowed (when set)

        If value <> 0 Then
            Return True 'no point in going any further
        End If

        If StrComp(strUIID, "DSDBM_EXTERNAL_ALERT_ON_TIME_MS") = 0 Then
            strFieldUID = "DSDBM_EXTERNAL_ALERT_OFF_TIME_MS"
        End If
        If StrComp(strUIID, "DSDBM_EXTERNAL_ALERT_OFF_TIME_MS") = 0 Then
            strFieldUID = "DSDBM_EXTERNAL_ALERT_ON_TIME_MS"
        End If

        If objTier.CurrentProvider.Field(strFieldUID).ValueLong(lngRec) = 0 Then
            strLabel1 = objTier.Messenger.GetFieldLabel(strUIID)
            strLabel2 = objTier.Messenger.GetFieldLabel(strFieldUID)
            strMessage = TerminalSupportSoftwareResources.Properties.Resources.SettingBoth_Tk0_And_Tk1_ToZeroIsNotAllowedPleaseSetANonzeroValueForEither_Tk0_Or_Tk1_ForThisAlert
            ' The message only informs the user. The function still returns True, so the zero
            ' value is accepted.
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information, strLabel1, strLabel2)
        End If

        Return True
    End Function
    Public Function ValidateAutoAck(ByVal objTier As Types.Itier, ByVal strUIID As String, ByVal lngRec As Integer, ByVal vntValue As Object) As Boolean
        Dim eOtherInstance As dsdbm_enable_t
        Dim eOtherPriority As dsdbm_enable_t
        Dim strMessage As String = String.Empty
        Dim idbstSignalling As Types.IdbItem

        'An autoack will be given as a ON/OFF
        'Compare the autoack value against all other autoacks of other instances and priorities
        'At least one autoack of another priority/instance must be on otherwise ask the customer if they
        'would like to change the AutoAckType for this instance to NONE
        With objTier.CurrentProvider
            idbstSignalling = .Items(eItemNumbers.SelcallIndividualAction)
        End With

        ' Values other than 0 or 1 skip every check and are accepted.
        Select Case CInt(vntValue) 'The requested value of this AutoAck
            Case 1
                ' Enabling an auto-acknowledge is refused while the record's AutoAckType is 0, and
                ' the network name is shown in the message.
                If idbstSignalling.Fields("AutoAckType").ValueLong(lngRec) = 0 Then
                    strMessage = TerminalSupportSoftwareResources.Properties.Resources.YouCannotEnableAutoAcknowledgeForThisAlertAsAutoAcknowledgeTypeFor_Tk0_IsSetToNonePleaseSetAu
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, idbstSignalling.Fields("DSDBM_NETWORK_NAME_FOR_SERVICE_KIT").ValueString(lngRec))
                    Return False
                End If

            Case 0 'The requested value of this AutoAck
                'Check if ALL the otherAutoacks are OFF
                If idbstSignalling.Fields("AutoAckType").ValueLong(lngRec) <> 0 Then
                    If StrComp(strUIID, "SelcallIndAutoAckOne") = 0 Then
                        eOtherInstance = idbstSignalling.Fields("SelcallIndAutoAckTwo").ValueLong(lngRec)
                        eOtherPriority = idbstSignalling.Fields("PriorityAutoAck").ValueLong(lngRec)
                    End If
                    If StrComp(strUIID, "SelcallIndAutoAckTwo") = 0 Then
                        eOtherInstance = idbstSignalling.Fields("SelcallIndAutoAckOne").ValueLong(lngRec)
                        eOtherPriority = idbstSignalling.Fields("PriorityAutoAck").ValueLong(lngRec)
                    End If
                    If StrComp(strUIID, "PriorityAutoAck_t9k") = 0 Then
                        eOtherInstance = idbstSignalling.Fields("SelcallIndAutoAckOne").ValueLong(lngRec)
                        eOtherPriority = idbstSignalling.Fields("SelcallIndAutoAckTwo").ValueLong(lngRec)
                    End If

                    ' When no other auto-acknowledge is on, the user is asked whether to set
                    ' AutoAckType to 0. Either answer still accepts the change.
                    If eOtherInstance = 0 And eOtherPriority = 0 Then
                        strMessage = TerminalSupportSoftwareResources.Properties.Resources.AutoAcknowledgeTypeForNetwork_Tk0_IsSetToBeepOrSequenceButNoAlertsHaveAutoacknowledgeEnabledNoAcknow
                        If objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, idbstSignalling.Fields("NetworkIdTracker").ValueLong(lngRec).ToString) = MsgBoxResult.Yes Then
                            idbstSignalling.Fields("AutoAckType").ValueLong(lngRec) = 0
                        End If
                    End If
                End If
        End Select
        Return True
    End Function
#End Region

End Class
