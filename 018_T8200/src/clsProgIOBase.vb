Option Explicit On

Imports XpaCore
Imports Types
Imports ComVectorLib1
Imports TerminalSupportSoftwareResources.Properties

''' <summary>
''' Base class for programmable I/O handling on the current provider's items.
''' </summary>
Public MustInherit Class clsProgIOBase
    ''' <summary>
    ''' Resets the input settings of every Action Parameters record whose activation or deactivation
    ''' action is a send channel or preset call, unless the record uses the MPT GPIO DSD mode.
    ''' </summary>
    Public Sub RemoveSendChannelPresetCall(ByVal destProvider As Iprovider)
        With destProvider
            'get the Action Parameters item
            With .Items(55)

                For Each recordNumber As Integer In .RecordNumbers.Where(Function(recordNumber1 As Integer) .Fields("DigitalIOInputActivationAction").ValueLong(recordNumber1) = 3 OrElse .Fields("DigitalIOInputDeactivationAction").ValueLong(recordNumber1) = 3).Where(Function(recordNumber2 As Integer) .Fields("DSDBM_MPT_GPIO_OP_MODE").ValueLong(recordNumber2) <> 1)
                    .Fields("DigitalIOInputDirection").ValueLong(recordNumber) = CInt(.Fields("DigitalIOInputDirection").DefaultRecordValue(recordNumber))
                    .Fields("DigitalIOInputActivationAction").ValueLong(recordNumber) = CInt(.Fields("DigitalIOInputActivationAction").DefaultRecordValue(recordNumber))
                    .Fields("DigitalIOInputDeactivationAction").ValueLong(recordNumber) = CInt(.Fields("DigitalIOInputDeactivationAction").DefaultRecordValue(recordNumber))
                    .Fields("DigitalIOInputActiveState").ValueLong(recordNumber) = CInt(.Fields("DigitalIOInputActiveState").DefaultRecordValue(recordNumber))
                    .Fields("DigitalIOInputDebounceTime").ValueLong(recordNumber) = CInt(.Fields("DigitalIOInputDebounceTime").DefaultRecordValue(recordNumber))
                    .Fields("DSDBM_MPT_GPIO_OP_MODE").ValueLong(recordNumber) = CInt(.Fields("DSDBM_MPT_GPIO_OP_MODE").DefaultRecordValue(recordNumber))
                    .Fields("DigitalIOInputLabel").ValueString(recordNumber) = .Fields("DigitalIOInputLabel").DefaultRecordValue(recordNumber)
                Next recordNumber
            End With
        End With
    End Sub
    
    ''' <summary>
    ''' Fills a derived field from the first Action Parameters record whose activation action
    ''' matches that field. Preset and home channels also set their zone and channel buddy fields.
    ''' </summary>
    Public Sub GetActionParameters(ByVal Provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)
        Dim lngCibChannelID As Integer
        Dim lngChannelNumber As Integer
        Dim lngCibChannelRec As Integer
        Dim GPIOActivationAction As Integer
        Dim BuddyDerivedField As String = String.Empty
        Dim BuddyFieldName As String = String.Empty

        Select Case DerivedFieldID
            Case "0.DSDBM_PRESET_CHANNEL_NR"
                GPIOActivationAction = 23
                BuddyFieldName = "DSDBM_PRESET_ZONE_ID"
                BuddyDerivedField = "ActionParamPresetChannel"
            Case "0.DSDBM_HOME_CHANNEL_NR"
                GPIOActivationAction = 24
                BuddyFieldName = "DSDBM_HOME_ZONE_ID"
                BuddyDerivedField = "ActionParamHomeChannel"
            Case "0.EmergencyMode"
                GPIOActivationAction = 4
            Case "0.UnMuteAudioOutput"
                GPIOActivationAction = 8
            Case "0.MuteAudioOutput"
                GPIOActivationAction = 7
            Case "0.ToggleMuteExternalAudio"
                GPIOActivationAction = 6
            Case "0.DSDBM_CHANNEL_PRESET_CALL_NR"
                GPIOActivationAction = 3
            Case "0.DSDBM_NETWORK_PRESET_CALL_NR"
                GPIOActivationAction = 5
            Case Else
                GPIOActivationAction = -1
        End Select

        ' Any other field ID maps to -1, and nothing is written.
        If GPIOActivationAction > -1 Then
            Dim index As Integer = 1
            For index = 1 To Provider.Items(55).RecordCount
                If (Provider.Field("55.DigitalIOInputActivationAction").ValueLong(CInt(index))) = GPIOActivationAction Then

                    Dim intActionParamNumber As Integer = Provider.Field("55.GPIOActivation1").ValueLong(CInt(index))

                    If GPIOActivationAction = 23 Or GPIOActivationAction = 24 Then '"O.DSDBM_PRESET_CHANNEL_NR" or 0.DSDBM_HOME_CHANNEL_NR
                        ' The stored action parameter is zero-based while item 7 records are
                        ' one-based. For example, parameter 0 reads record 1.
                        lngCibChannelID = CInt(Provider.Items(7).Fields("CibChannelID").ValueLong(intActionParamNumber + 1))
                        lngChannelNumber = CInt(Provider.Items(7).Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(intActionParamNumber + 1))
                        lngCibChannelRec = CInt(Provider.Items(7).Fields("CibChannelBlockRec").ValueLong(intActionParamNumber + 1))
                        ' The derived field shows the channel number, not the item 7 record index.
                        intActionParamNumber = lngChannelNumber

                        Provider.Field(DerivedFieldID).ValueLong(1) = intActionParamNumber 'Set  derived field
                        Provider.Field(BuddyFieldName).ValueLong(1) = lngCibChannelRec 'set the buddy field
                        Provider.Field(BuddyDerivedField).ValueLong(1) = lngCibChannelID 'Set the buddy Derived field
                    Else
                        Provider.Field(DerivedFieldID).ValueLong(1) = intActionParamNumber 'Set  derived field
                    End If

                    ' Only the first record with a matching activation action is used. If none
                    ' matches, the derived field keeps its value.
                    Exit For
                End If
            Next index

        End If

    End Sub

    ''' <summary>
    ''' Converts each item 70 record into zone and channel text, or status text, for display. Always
    ''' returns True.
    ''' </summary>
    Public Function GenerateBCDEvents(ByVal objTier As Itier) As Boolean
        'DSD53455CC - In the Tier Records just created - determine the Zone and channel associated with each value of channel block number and record number

        Dim iRec As Integer
        Dim rCibRecord As Integer
        Dim rItem As IdbItem
        Dim RecCIB As IdbItem

        With objTier.CurrentProvider
            rItem = .Items(70)
            RecCIB = .Items(7)
        End With

        With rItem

            For iRec = 1 To .RecordCount
                ' Each record's position is stamped so SetBCDEvents can restore this order.
                .Fields("DSDBM_BCD_INDEX").ValueLong(iRec) = iRec
                rCibRecord = .Fields("DSDBM_BCD_RECORD_NUMBER").ValueLong(iRec)
                Select Case .Fields("DSDBM_BCD_INDEX_TYPE").ValueLong(iRec)
                    Case 1
                        'Returns the CIB Record Number
                        rCibRecord = rCibRecord + 1
                        .Fields("DSDBM_BCD_ZONE").ValueString(iRec) = RecCIB.Fields("CibChannelBlockRec").ValueLong(rCibRecord).ToString
                        .Fields("DSDBM_BCD_CHANNEL").ValueString(iRec) = RecCIB.Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(rCibRecord).ToString

                    Case 2
                        ' For a status event the record number field holds the status value
                        ' itself, so it is copied as text.
                        .Fields("DSDBM_BCD_STATUS").ValueString(iRec) = rCibRecord.ToString

                End Select
            Next iRec
        End With

        Return True
    End Function

    ''' <summary>
    ''' Converts the displayed zone and channel, or status, back into a stored record number. Always
    ''' returns True.
    ''' </summary>
    Public Function SetBCDEvents(ByVal objTier As Itier) As Boolean

        Dim iRec As Integer

        Dim r As IdbItem = objTier.CurrentProvider.Items(70)

        ' Sorting by the index stamped in GenerateBCDEvents puts records back in their original
        ' order before they are converted back.
        r.SortValuesByField(New IdbField() {r.Fields("DSDBM_BCD_INDEX")}, -1)

        For iRec = 1 To r.RecordCount

            Select Case r.Fields("DSDBM_BCD_INDEX_TYPE").ValueLong(iRec)
                Case 1
                    ' Zone and channel must hold numeric text, or CInt throws.
                    ' FormValidateBcdEvents rejects empty values.
                    r.Fields("DSDBM_BCD_RECORD_NUMBER").ValueLong(iRec) = gobjLocalTier.CibTable.FindCibRec(objTier, CInt(r.Fields("DSDBM_BCD_ZONE").ValueString(iRec)), CInt(r.Fields("DSDBM_BCD_CHANNEL").ValueString(iRec)))
                Case 2
                    r.Fields("DSDBM_BCD_RECORD_NUMBER").ValueLong(iRec) = Convert.ToInt32(r.Fields("DSDBM_BCD_STATUS").ValueString(iRec))
            End Select
        Next iRec

        Return True

    End Function

    ''' <summary>
    ''' Returns False at the first event with no zone, channel or status. If duplicates are found,
    ''' it returns False only when the user declines to continue.
    ''' </summary>
    Public Function FormValidateBcdEvents(ByVal objTier As Itier) As Boolean
        Dim lngIndex As Integer
        Dim rItem As IdbItem
        Dim msg As String = String.Empty
        Dim blDuplicate As Boolean = False
        Dim vValues As New VString
        Dim vStatusValues As New VLong
        Dim vStatus As String = String.Empty
        Dim vZone As String = String.Empty
        Dim vChannel As String = String.Empty
        Dim vValue As String = String.Empty
        Dim vStatusValue As Integer

        vValues.Capacity = 31
        vStatusValues.Capacity = 31

        rItem = objTier.CurrentProvider.Items(70)
        With rItem

            For lngIndex = 1 To .RecordCount

                Select Case .Fields("DSDBM_BCD_INDEX_TYPE").ValueLong(lngIndex)
                    Case 1 'ie BCD triggers on a specific zone/channel

                        vZone = .Fields("DSDBM_BCD_ZONE").ValueString(lngIndex)
                        vChannel = .Fields("DSDBM_BCD_CHANNEL").ValueString(lngIndex)

                        If StrComp(vZone, String.Empty) = 0 Or StrComp(vChannel, String.Empty) = 0 Then
                            'display message
                            msg = Resources.PleaseSelectAZoneAndChannelForBcdEvent_Tk0_

                            objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, lngIndex)
                            Return False
                        End If

                        ' Zone and channel form one key, such as "2:5", so a repeated pair is
                        ' detected as a duplicate.
                        vValue = vZone + ":" + vChannel

                        ' A duplicate does not stop the loop. The user is asked once after every
                        ' record has been checked, while an empty value returns at the first such
                        ' record.
                        If (vValues.Find(vValue) <> -1) Then
                            blDuplicate = True
                        Else
                            vValues.Add(vValue)
                        End If

                    Case 2 'Zone  & Channel not chosen
                        vStatus = .Fields("DSDBM_BCD_STATUS").ValueString(lngIndex)

                        If StrComp(vStatus, String.Empty) = 0 Then
                            'display message
                            msg = Resources.PleaseSelectAStatusForBcdEvent_Tk0_
                            objTier.Messenger.MsgBox(msg, MsgBoxStyle.Exclamation, lngIndex)
                            Return False
                        End If

                        vStatusValue = CInt(vStatus)

                        If (vStatusValues.Find(vStatusValue) <> -1) Then
                            blDuplicate = True
                        Else
                            vStatusValues.Add(vStatusValue)
                        End If
                End Select

            Next lngIndex
        End With

        If blDuplicate Then
            'display duplicate message
            msg = Resources.MultipleBcdEventsAreSetToSelectTheSameStatusOrZoneAndChannelDoYouWishToContinue
            If objTier.Messenger.MsgBox(msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.No Then
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Fails when a PTT input uses audio tap-in with microphone select 0 but the matching tap-in
    ''' source is 0.
    ''' </summary>
    Public Function FinalValidateAudio(ByVal objTier As Itier) As Boolean

        Dim lngIndex As Integer
        Dim lngPartitions As Integer
        Dim strMsg As String = String.Empty
        Dim strPttType As String = String.Empty
        Dim aMsgParams() As String
        Dim strMicPttType As String = String.Empty

        With objTier.CurrentProvider

            ' Record 1 of item 59 is not counted as a partition, so partition n reads record n+1.
            ' For example, 4 records give partitions 1 to 3.
            lngPartitions = .Items(59).RecordCount - 1

            For lngIndex = 1 To lngPartitions
                ' A nonzero value counts as True here.
                If .Items(1096).Fields("PTTTransmissionType" & lngIndex).ValueLong(1) Then
                    'is the tap in set to none 
                    If .Items(1096).Fields("MicSelect" & lngIndex).ValueLong(1) = 0 Then
                        If .Items(59).Fields("AudioIOTapIn").ValueLong(lngIndex + 1) = 0 Then

                            Select Case lngIndex
                                Case 1
                                    strPttType = Resources.Ptt
                                    strMicPttType = Resources.MicPtt
                                Case 2
                                    strPttType = Resources.ExternalPtt1
                                    strMicPttType = Resources.Eptt1
                                Case 3
                                    strPttType = Resources.ExternalPtt2
                                    strMicPttType = Resources.Eptt2
                                    ' Portable terminals label the third input as the programmable
                                    ' PTT instead of external PTT 2.
                                    If CommonGlobals.IsPortable(objTier) Then
                                        strPttType = Resources.ProgrammablePtt
                                        strMicPttType = Resources.ProgrammablePtt
                                    End If
                            End Select

                            strMsg = Resources.The_Tk0_AudioSourceIsSetToAudioTapInButTheProgrammableIo_Tk1_TapInIsSetToNoneYouMustChangeTheSetting

                            aMsgParams = New String() {strPttType, strMicPttType}

                            objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, aMsgParams)

                            Return False
                        End If
                    End If

                End If

            Next lngIndex

        End With

        Return True

    End Function

End Class
