Option Strict On
Option Explicit On

Imports Types
Imports System.Convert
Imports TerminalSupportSoftwareResources
Imports DorteTia.VB6Library ' For Len6() function.

''' <summary>
''' Converts MPT trunked settings between their UI and stored forms and checks network identity
''' codes, network type and address field lengths. Network type 0 is national and any other value is
''' treated as regional.
''' </summary>
Friend Class clsTrunkedNetwork

        ''' <summary>
        ''' Combines the UI minutes and seconds into the stored TL value in seconds. For example, 2
        ''' min 30 s stores 150. Seconds are not limited here, so 1 min 75 s stores 135.
        ''' </summary>
        Public Sub SetTLMinutesAndSeconds(ByRef Provider As Iprovider, ByRef RecordNr As Integer)

        Dim lngTLMinutes As Integer
        Dim lngTLSeconds As Integer
        Dim lngTL As Integer

        With Provider.Items(Items.DSDBM_MPT_DATA_PARAMETERS)

            lngTLMinutes = .Fields(Fields.DSDBM_MPT_TL_MINS).ValueLong(RecordNr)
            lngTLSeconds = .Fields(Fields.DSDBM_MPT_TL_SECS).ValueLong(RecordNr)

            lngTL = lngTLMinutes * 60 + lngTLSeconds

            .Fields(Fields.DSDBM_MPT_TL).ValueLong(RecordNr) = lngTL  'TL in seconds

        End With

    End Sub

    ''' <summary>
    ''' Splits the stored TL seconds back into minutes and seconds, the reverse of
    ''' SetTLMinutesAndSeconds.
    ''' </summary>
    Public Sub GetTLMinutesAndSeconds(ByRef Provider As Iprovider, ByRef RecordNr As Integer)

        Dim lngTLMinutes As Integer
        Dim lngTLSeconds As Integer
        Dim lngTL As Integer

        With Provider.Items(Items.DSDBM_MPT_DATA_PARAMETERS)

            lngTL = .Fields(Fields.DSDBM_MPT_TL).ValueLong(RecordNr)

            ' Integer division and Mod split 150 into 2 and 30. A value saved as 1 min 75 s (135)
            ' comes back as 2 min 15 s.
            lngTLMinutes = lngTL \ 60
            lngTLSeconds = lngTL Mod 60

            .Fields(Fields.DSDBM_MPT_TL_MINS).ValueLong(RecordNr) = lngTLMinutes
            .Fields(Fields.DSDBM_MPT_TL_SECS).ValueLong(RecordNr) = lngTLSeconds

        End With

    End Sub

    Public Sub SetSYNCSequence(ByRef Provider As Iprovider, ByRef RecordNr As Integer)
        'The hx field "DSDBM_MPT_NETWORK_SYNC_SEQUENCE_HEX" is a virtual hex field and needs to be
        'converted into a decimal value on update.

        Dim lngSYNCSequence As Integer
        Dim strSYNCSequenceHex As String = String.Empty

        With Provider.Items(Items.DSDBM_MPT_TRUNKED_PARAMETERS)

            strSYNCSequenceHex = .Fields(Fields.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_Hex).ValueString(RecordNr)

            ' Base 16 parsing turns "FFFF" into 65535. Text that is not hex makes ToInt32 throw.
            lngSYNCSequence = ToInt32(strSYNCSequenceHex, 16)

            .Fields(Fields.DSDBM_MPT_NETWORK_SYNC_SEQUENCE).ValueLong(RecordNr) = lngSYNCSequence
        End With

    End Sub

    Public Sub GetSYNCSequence(ByRef Provider As Iprovider, ByRef RecordNr As Integer)
        'The UI representation for SYNC sequence is in Hex.The values for these fields are stored in
        'decimal format in XPA. Hence, the retrived values from XPA should be converted to Hex string
        'before populating to UI.

        Dim lngSYNCSequence As Integer
        Dim strSYNCSequenceHex As String = String.Empty

        With Provider.Items(Items.DSDBM_MPT_TRUNKED_PARAMETERS)

            lngSYNCSequence = .Fields(Fields.DSDBM_MPT_NETWORK_SYNC_SEQUENCE).ValueLong(RecordNr)

            ' Hex gives uppercase digits with no leading zeros, so 255 becomes "FF" and 10 becomes
            ' "A".
            strSYNCSequenceHex = Hex(lngSYNCSequence)

            .Fields(Fields.DSDBM_MPT_NETWORK_SYNC_SEQUENCE_Hex).ValueString(RecordNr) = strSYNCSequenceHex

        End With

    End Sub

    ''' <summary>
    ''' Checks one network identity code against the limit for the current network's type. It shows
    ''' a message and returns False when the code is too high. Only the upper bound is checked.
    ''' </summary>
    Public Function ValidateNIC(ByRef objTier As Itier, _
    ByVal lngValue As Integer, _
    ByVal lngRecordNr As Integer) As Boolean

        Dim lngNetworkId As Integer
        Dim lngRecord As Integer
        Dim strMessage As String = String.Empty
        Dim blnRetVal As Boolean = True

        With objTier.CurrentProvider

            ' The network type is read from the record of the current MPT network ID (held in
            ' record 1 of the network keys), not from lngRecordNr.
            lngNetworkId = .Items(Items.DSDBM_NETWORK_KEYS).Fields(Fields.DSDBM_CURRENT_MPT_NETWORK_ID).ValueLong(1)

            If .Field(Fields.DSDBM_MPT_NETWORK_TYPE).ValueLong(lngNetworkId) = 0 Then 'National [0] Network
                If lngValue > 3 Then
                    strMessage = Properties.Resources.EachNetworkIdentityCodeMustBeAValueBetween0And3ForNationalNetworks
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information)
                    blnRetVal = False
                End If
            Else                                                        'Regional [1] Network
                If lngValue > 127 Then
                    strMessage = Properties.Resources.EachNetworkIdentityCodeMustBeAValueBetween0And127ForRegionalNetworks
                    objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Information)
                    blnRetVal = False
                End If
            End If

        End With

        Return blnRetVal

    End Function

    ''' <summary>
    ''' Runs when the network type changes. Regional (1) caps the area, SIL and zone lengths at 4
    ''' after one confirmation. National (0) needs at most one identity code and resets codes above
    ''' 3 to the default after confirmation. Any other value passes without checks.
    ''' </summary>
    Public Function ValidateNetworkType(ByRef objTier As Itier, _
        ByVal lngValue As Integer, _
        ByVal strUIID As String, _
        ByVal lngRecordNr As Integer) As Boolean

        Dim lngRecord As Integer
        Dim strMessage As String = String.Empty
        Dim strMessageBoxResult1 As MsgBoxResult
        Dim strMessageBoxResult2 As MsgBoxResult = MsgBoxResult.Abort
        Dim blnRetval As Boolean = True

        If lngValue = 1 Then             'Regional Network

            strMessage = Properties.Resources.TheMaximumAreaZoneAndSilFieldLengthsInARegionalNetworkAre_Tk0_IfYouProceedTheseFieldsAndAcquisitionD

            ' Retry stands for "not asked yet". The first length over 4 asks the question, and a
            ' Yes is reused for the later fields, so the user is asked at most once.
            strMessageBoxResult1 = MsgBoxResult.Retry 'This is a kludge Default value.

            'Area fields
            If objTier.CurrentProvider.Field(Fields.DSDBM_MPT_LA).ValueLong(lngRecordNr) > 4 Then
                If strMessageBoxResult1 <> MsgBoxResult.Yes Then
                    strMessageBoxResult1 = objTier.Messenger.MsgBox(strMessage, _
                        MsgBoxStyle.YesNo Or MsgBoxStyle.Information, CStr(Zones.Max))
                End If
                ' A No returns before anything is clamped, because the question always comes
                ' before the first clamp. So either every oversized length is set to 4 or none is.
                If strMessageBoxResult1 <> MsgBoxResult.Yes Then
                    Return False
                Else
                    objTier.CurrentProvider.Field(Fields.DSDBM_MPT_LA).ValueLong(lngRecordNr) = 4
                End If
            End If

            'Sil fields
            If objTier.CurrentProvider.Field(Fields.DSDBM_MPT_LSIL).ValueLong(lngRecordNr) > 4 Then
                If strMessageBoxResult1 <> MsgBoxResult.Yes Then
                    strMessageBoxResult1 = objTier.Messenger.MsgBox(strMessage, _
                        MsgBoxStyle.YesNo Or MsgBoxStyle.Information, CStr(Zones.Max))
                End If
                If strMessageBoxResult1 <> MsgBoxResult.Yes Then
                    Return False
                Else
                    objTier.CurrentProvider.Field(Fields.DSDBM_MPT_LSIL).ValueLong(lngRecordNr) = 4
                End If
            End If

            'Zone fields
            If objTier.CurrentProvider.Field(Fields.DSDBM_MPT_LZ).ValueLong(lngRecordNr) > 4 Then
                If strMessageBoxResult1 <> MsgBoxResult.Yes Then
                    strMessageBoxResult1 = objTier.Messenger.MsgBox(strMessage, _
                        MsgBoxStyle.YesNo Or MsgBoxStyle.Information, CStr(Zones.Max))
                End If
                If strMessageBoxResult1 <> MsgBoxResult.Yes Then
                    Return False
                Else
                    objTier.CurrentProvider.Field(Fields.DSDBM_MPT_LZ).ValueLong(lngRecordNr) = 4
                End If
            End If

            'Reset acquisition data if fields are modified.
            If Not gobjLocalTier.Acquisition.ResetAcquisitionData(objTier, _
                (strMessageBoxResult1 <> MsgBoxResult.Yes), strUIID, lngValue) Then
                Return False
            End If

        ElseIf lngValue = 0 Then       'National Network
            'Validate that only a single network identity code is present for national network.
            If objTier.CurrentProvider.Field(Fields.DSDBM_MPT_NETWORK_IDENTITY_CODE).RecordCount > 1 Then
                strMessage = Properties.Resources.NationalNetworksMayHaveOnlyASingleNetworkIdentityCodePleaseRemoveAnyExcessCodesFirst
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                Return False
            End If

            'validate NIC for National Networks.
            For lngRecord = 1 To objTier.CurrentProvider.Field(Fields.DSDBM_MPT_NETWORK_IDENTITY_CODE).RecordCount
                If objTier.CurrentProvider.Field(Fields.DSDBM_MPT_NETWORK_IDENTITY_CODE).ValueLong(lngRecord) > 3 Then
                    ' Abort stands for "not asked yet". The first code above 3 asks the question,
                    ' and a Yes resets every later invalid code without asking again.
                    If strMessageBoxResult2 <> MsgBoxResult.Yes Then
                        strMessage = Properties.Resources.AllNetworkIdentityCodesMustBeWithinTheRange0And3ForANationalNetworkIfYouProceedAllInvalidCodesWillBe
                        strMessageBoxResult2 = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _
                            CStr(objTier.CurrentProvider.Field(Fields.DSDBM_MPT_NETWORK_IDENTITY_CODE).DefaultValueLong))
                    End If
                    If strMessageBoxResult2 = MsgBoxResult.Yes Then
                        objTier.CurrentProvider.Field(Fields.DSDBM_MPT_NETWORK_IDENTITY_CODE).ResetToDefault(lngRecord)
                    Else
                        Return False
                    End If
                End If
            Next lngRecord
        End If

        Return blnRetval

    End Function

    ''' <summary>
    ''' Checks a new area, zone or SIL field length: up to 9 for national networks, up to 4 for
    ''' regional ones. strUIID picks the message. A UIID not listed gets no message but still fails
    ''' when the length is too high.
    ''' </summary>
    Public Function ValidateFieldLength(ByRef objTier As Itier, _
        ByVal lngValue As Integer, _
        ByVal strUIID As String, _
        ByVal lngRecordNr As Integer) As Boolean

        Dim lngNetworkId As Integer
        Dim strMessage As String = String.Empty
        Dim blnRetval As Boolean = True

        With objTier.CurrentProvider

            lngNetworkId = .Items(Items.DSDBM_NETWORK_KEYS).Fields(Fields.DSDBM_CURRENT_MPT_NETWORK_ID).ValueLong(1)

            If .Field(Fields.DSDBM_MPT_NETWORK_TYPE).ValueLong(lngNetworkId) = 0 Then   'National Network, so allow up to 9.
                If lngValue > 9 Then
                    Select Case strUIID
                        Case Fields.DSDBM_MPT_LA
                            strMessage = Properties.Resources.TheMaximumAreaFieldLengthInANationalNetworkIs9
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                        Case Fields.DSDBM_MPT_LZ
                            strMessage = Properties.Resources.TheMaximumZoneFieldLengthInANationalNetworkIs9
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                        Case Fields.DSDBM_MPT_LSIL
                            strMessage = Properties.Resources.TheMaximumSilFieldLengthInANationalNetworkIs9
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                    End Select

                    blnRetval = False
                End If

            Else                                                                        'Regional Network, 'only allow up to 4.
                If lngValue > 4 Then

                    Select Case strUIID
                        Case Fields.DSDBM_MPT_LA
                            strMessage = Properties.Resources.TheMaximumAreaFieldLengthInARegionalNetworkIs_Tk0_
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, CStr(Zones.Max))
                        Case Fields.DSDBM_MPT_LZ
                            strMessage = Properties.Resources.TheMaximumZoneFieldLengthInARegionalNetworkIs_Tk0_
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, CStr(Zones.Max))
                        Case Fields.DSDBM_MPT_LSIL
                            strMessage = Properties.Resources.TheMaximumSilFieldLengthInARegionalNetworkIs_Tk0_
                            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation, CStr(Zones.Max))
                    End Select

                    blnRetval = False
                End If
            End If

        End With

        ' This runs whether or not the length passed the range check above, and a False from the
        ' reset overrides that result. SIL length changes never reach it.
        If strUIID <> Fields.DSDBM_MPT_LSIL Then
            'When max length of silid is reduced to 4 in a regional network, all the 
            ' acquisition data and scan, callalert area digit will be reset. Change it to DLL [CR 244]
            If Not gobjLocalTier.Acquisition.ResetAcquisitionData(objTier, True, strUIID, lngValue) Then
                Return False
            End If
        End If

        Return blnRetval

    End Function

    ''' <summary>
    ''' lngRecordCount is the number of identity codes already present. A national network refuses a
    ''' new code once one exists. Regional networks are not limited here, and the default of 0
    ''' always allows the add.
    ''' </summary>
    Public Function ValidateAddNICRecord(ByRef objTier As Itier, _
        Optional ByRef lngRecordCount As Integer = 0) As Boolean

        Dim lngNetworkId As Integer
        Dim lngRecord As Integer
        Dim strMessage As String = String.Empty
        Dim blnRetVal As Boolean = True

        With objTier.CurrentProvider

            lngNetworkId = .Items(Items.DSDBM_NETWORK_KEYS).Fields(Fields.DSDBM_CURRENT_MPT_NETWORK_ID).ValueLong(1)

            'Validate Network Identity Code and network type
            If .Field(Fields.DSDBM_MPT_NETWORK_TYPE).ValueLong(lngNetworkId) = 0 And lngRecordCount <> 0 Then  'National Network
                strMessage = Properties.Resources.YouMayHaveOnlyASingleNetworkIdentityCodeForNationalNetworks
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                Return False
            End If

        End With

        Return blnRetVal

    End Function

    ''' <summary>
    ''' Rejects an empty sync sequence, one that is not hex within 0 to FFFF, or one equal to the
    ''' SynD sequence of the same record.
    ''' </summary>
    Public Function ValidateSYNCSequence(ByRef objTier As Itier, ByVal strSYNCSequenceHex As String, _
        ByVal lngRecordNr As Integer) As Boolean
        'Core100165

        Dim strMessage As String = String.Empty
        Dim blnRetVal As Boolean = True

        ' An empty value, or one that is not hex within 0 to FFFF, is rejected at this step.
        If Len6(strSYNCSequenceHex) = 0 OrElse Not IsSYNCSequenceInRange(strSYNCSequenceHex) Then
            strMessage = Properties.Resources.TheSyncSequenceMustBeAHexValueWithin0ToFfff
            objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
            blnRetVal = False
        End If

        If blnRetVal = True Then
            'Validate syncsequence with synd sequence
            If strSYNCSequenceHex = objTier.CurrentProvider.Field(Fields.DSDBM_MPT_NETWORK_SynD_SEQUENCE_Hex).ValueString(lngRecordNr) Then
                strMessage = Properties.Resources.TheSyncSequenceMustBeDifferentToSyndSequenceOnMptDataParametersForm
                objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.Exclamation)
                Return False
            End If
        End If

        Return blnRetVal

    End Function

    ''' <summary>
    ''' True when the text reads as hex, as SetSYNCSequence reads it, within 0 to FFFF.
    ''' </summary>
    Private Shared Function IsSYNCSequenceInRange(ByVal strHex As String) As Boolean
        Try
            Dim lngParsed As Integer = ToInt32(strHex, 16)
            Return lngParsed >= 0 AndAlso lngParsed <= &HFFFF
        Catch ex As FormatException
            Return False
        Catch ex As OverflowException
            Return False
        Catch ex As ArgumentException
            Return False
        End Try
    End Function
End Class
