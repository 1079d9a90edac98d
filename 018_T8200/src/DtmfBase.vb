Imports Types
Imports TerminalSupportSoftwareResources.Properties
Imports DorteTia.VB6Library

''' <summary>
''' Renames DTMF sequences wherever channels or preset calls reference the old value, after asking
''' the user.
''' </summary>
Public Class DtmfBase
    ''' <summary>
    ''' Returns True when nothing needs changing or all updates were made. Any Exit Function below
    ''' returns False, because UpdateChangedSequence is only assigned at the end.
    ''' </summary>
    Public Overridable Function UpdateChangedSequence(ByVal objTier As Itier, ByVal strUIID As String, _
                                                       ByVal lngRec As Integer, ByVal vntValue As Object) As Boolean

        Dim blnContinue As Boolean
        Dim lngMatches() As Integer
        Dim lngMatches2() As Integer
        Dim lngItemNr As Integer                'Item Number to update
        Dim strFieldToUpDate As String          'Field to search in
        Dim blnUpdatedChannelsPresetOrPCA As Boolean
        Dim strMessage As String                'Message to be shown to the user.
        Dim lngItemNrToolTipText As Integer     'Item to retrieve the tooltip text from.
        Dim lngCurrentDtmfId As Integer         'Current Dtmf Id

        Dim strOldValue As String = String.Empty
        Dim strNewValue As String
        strNewValue = CStr(vntValue)

        ' variable used to check if the field value has changed or not .
        Dim blnResult As Boolean
        strFieldToUpDate = String.Empty
        Dim objCurrentProvider As Iprovider = objTier.CurrentProvider
        ' Only references on channels whose signalling system equals this DTMF ID are changed.
        lngCurrentDtmfId = objCurrentProvider.Field("CurrentDTMFNr").ValueLong(1)

        strMessage = String.Empty

        'Flag to check if the updation of all the associated fields by the user.
        blnContinue = True
        strOldValue = objCurrentProvider.Field(strUIID).ValueString(lngRec)

        'Possible change on OCP System, or update not required.
        If (StrComp(strOldValue, strNewValue, CompareMethod.Binary) = 0) Then
            Return blnContinue
        End If

        ' UCase makes the uiid match case-insensitive.
        Select Case UCase(strUIID)        'check the necessary sequence field.

            Case "DTMFANISEQUENCE8200"
                lngItemNr = 5
                strFieldToUpDate = "DSDBM_CHANNEL_ANI_SEQUENCE"
                lngItemNrToolTipText = 1127
            Case "DTMFEMERGENCYSEQUENCE"
                lngItemNr = 5
                strFieldToUpDate = "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
                lngItemNrToolTipText = 1128
            Case "DTMFPRESETSEQUENCE"
                lngItemNr = 1129
                strFieldToUpDate = "DSDBM_DTMF_CHANNEL_PRESET_SEQ_SEQUENCE_UI"
                ' The tooltip item is only read in the item 5 branch below.
                lngItemNrToolTipText = -1 ' not required for this field
            Case "DTMFNETWORKPRESETCALLSEQUENCE"
                Return blnContinue 'not implemented
        End Select

        blnUpdatedChannelsPresetOrPCA = False

        With objCurrentProvider
            ' Item 5 and item 1123 both hold channel records with this field, so both are searched
            ' and updated.
            If lngItemNr = 5 Then 'need to revert the value in Parameter 2 of the zones.
                If .Items(lngItemNrToolTipText).Fields("DSDBM_PCA_UPDATE_CHANNELS_FLAG").ValueLong(1) = 1 And lngRec = 1 _
                   AndAlso strOldValue = String.Empty Then
                    strOldValue = String.Empty
                End If

                'Find matches for seq.
                blnResult = .Items(lngItemNr).FindMatchesString(strFieldToUpDate, strOldValue, lngMatches)
                ' Changed for US430, US342. Need to revert the value in parameter 2 fields of the zones.
                Dim SearchResult As Boolean = .Items(1123).FindMatchesString(strFieldToUpDate, strOldValue, lngMatches2)

                'if result has changed then inform the user.
                If blnResult Then
                    ' blnUpdatedChannelsPresetOrPCA is passed ByRef and shared by both calls, so
                    ' the user is asked at most once.
                    blnContinue = UpdateChannelSequences(objTier, .Items(5).Fields(strFieldToUpDate), lngMatches, strNewValue, lngCurrentDtmfId,
                                                         blnUpdatedChannelsPresetOrPCA, strOldValue)

                    If blnContinue = False Then
                        Exit Function
                    End If

                End If

                If SearchResult Then
                    blnContinue = UpdateChannelSequences(objTier, .Items(1123).Fields(strFieldToUpDate), lngMatches2, strNewValue,
                                                         lngCurrentDtmfId, blnUpdatedChannelsPresetOrPCA, strOldValue)

                    If blnContinue = False Then
                        Exit Function
                    End If
                End If

                ' The flag is cleared only after both calls, because UpdateChannelSequences reads
                ' it when the old value is empty.
                With objTier.CurrentProvider.Items(lngItemNrToolTipText).Fields("DSDBM_PCA_UPDATE_CHANNELS_FLAG")
                    If .ValueLong(1) = 1 Then
                        ' Dont do a UpdateuI event
                        .ValueLong(1) = 0
                    End If
                End With

            Else 'Channel presets possible                
                'find matches for seq.
                'if result has changed then inform the user.
                If .Items(lngItemNr).FindMatchesString(strFieldToUpDate, strOldValue, lngMatches) Then
                    ' An empty new value would delete a sequence that a preset call still
                    ' references, so the change is refused and False is returned.
                    If strNewValue = String.Empty Then
                        blnContinue = False
                        strMessage = Resources.ThisSequenceIsReferencedByAtLeastOneChannelPresetCallItCannotBeDeletedAtThisTime
                        objTier.Messenger.MsgBox(strMessage, vbExclamation)
                        Exit Function
                    End If

                    ' Changed input parameters of the function
                    blnContinue = UpdateChannelPresetSequences(objTier, .Items(lngItemNr).Fields(strFieldToUpDate), lngMatches, strNewValue,
                                                               lngCurrentDtmfId, lngItemNr, blnUpdatedChannelsPresetOrPCA, strOldValue)
                    If blnContinue = False Then
                        Exit Function
                    End If
                End If

                ' The same field is then searched in item 1125.
                lngItemNr = 1125
                'if result has changed then inform the user.
                If .Items(lngItemNr).FindMatchesString(strFieldToUpDate, strOldValue, lngMatches) Then
                    If strNewValue = String.Empty Then
                        blnContinue = False
                        strMessage = Resources.ThisSequenceIsReferencedByAtLeastOneChannelPresetCallItCannotBeDeletedAtThisTime
                        objTier.Messenger.MsgBox(strMessage, vbExclamation)
                        Exit Function
                    End If
                    ' Changed input parameters of the function
                    blnContinue = _
                    UpdateChannelPresetSequences(objTier, .Items(lngItemNr).Fields(strFieldToUpDate), lngMatches, strNewValue, _
                         lngCurrentDtmfId, lngItemNr, blnUpdatedChannelsPresetOrPCA, strOldValue)

                    If blnContinue = False Then
                        Exit Function
                    End If
                End If
            End If
        End With ' objCurrentProvider

        UpdateChangedSequence = blnContinue

    End Function

    ' Updates  userdefined sequence used in other channels from one value to another.
    Private Function UpdateChannelSequences( _
                        ByVal objTier As Itier, _
                        ByVal objField As IdbField, _
                        ByVal lngMatches() As Integer, _
                        ByVal strNewVal As String, _
                        ByVal lngCurrentDtmfId As Integer, _
                        ByRef blnUserHasConfirmed As Boolean, _
                        ByVal strOldVal As String) As Boolean
        Dim lngCounterindex As Integer
        Dim curSigSysId As Integer
        Dim curChannelNumber As Integer
        Dim msg As String = String.Empty
        UpdateChannelSequences = True
        Dim lngItemToCheck As Integer

        ' lngItemToCheck is only set for the ANI and emergency fields, which are the only ones
        ' passed in.
        Select Case objField.FieldName ' set up the correct item number for the flag
            Case "DSDBM_CHANNEL_ANI_SEQUENCE"
                lngItemToCheck = 1127
            Case "DSDBM_CHANNEL_EMERGENCY_SEQUENCE"
                lngItemToCheck = 1128
        End Select

        'Loop through the matches and replace with the new entry
        For lngCounterindex = VB6ArrayMethods.LBound6(lngMatches, 1) To VB6ArrayMethods.UBound6(lngMatches, 1)

            curSigSysId = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngMatches(lngCounterindex), objField.ItemID, curChannelNumber)

            ' Records with another signalling system, or where curChannelNumber is not 2, are
            ' skipped.
            If curSigSysId = lngCurrentDtmfId And curChannelNumber = 2 Then
                If strOldVal <> String.Empty Then
                    ' The prompt comes before the first write, and the flag carries over between
                    ' calls. Declining therefore returns False before any record is changed.
                    If blnUserHasConfirmed = False Then
                        msg = Resources.UpdatingThisSequenceWillAlsoUpdateAllReferencesToThisSequenceDoYouWishToContinue
                        blnUserHasConfirmed = objTier.Messenger.MsgBox(msg, vbInformation + vbYesNo) = vbYes 'If yes go ahead and change the sequence
                    End If
                    If blnUserHasConfirmed = False Then
                        Return False
                    End If
                    'If yes go ahead and change the sequence
                    objField.ValueString(lngMatches(lngCounterindex)) = strNewVal

                    'Update the channel sequence because the 'channel presets' event has changed to 
                Else '"channel presets' event: "update UI no"
                    ' With an empty old value there is no prompt. The record is written only when
                    ' the flag item has exactly one record and its flag is 1.
                    With objTier.CurrentProvider.Items(lngItemToCheck)
                        If .RecordCount = 1 AndAlso .Fields("DSDBM_PCA_UPDATE_CHANNELS_FLAG").ValueLong(1) = 1 Then 
                            ' only change 8200 channels. 7200 channels only updated when event changes.
                            objField.ValueString(lngMatches(lngCounterindex)) = strNewVal

                        End If
                    End With

                End If
            End If
        Next

        ' Reached only when the user did not decline.
        UpdateChannelSequences = True
    End Function

    ' Updates  userdefined channelpreset sequence from one value to another.
    Private Function UpdateChannelPresetSequences( _
                        ByVal objTier As Itier, _
                        ByVal objField As IdbField, _
                        ByVal lngMatches() As Integer, _
                        ByVal strNewVal As String, _
                        ByVal lngCurrentDtmfId As Integer, _
                        ByVal lngItemNr As Integer, _
                        ByRef blnUserHasConfirmed As Boolean, _
                        ByVal strOldVal As String) As Boolean

        ' The key array runs 0 To intNumOfKeys, which gives two keys: zone and channel.
        Const intNumOfKeys = 1

        Dim strFieldNames(0 To intNumOfKeys) As String
        Dim lngCounterindex As Integer
        Dim lngZoneNumber As Integer
        Dim lngChannelNumber As Integer
        Dim curSigSysId As Integer
        Dim strMessage As String = String.Empty

        UpdateChannelPresetSequences = True

        With objTier.CurrentProvider
            strFieldNames(0) = "ZoneID"
            strFieldNames(1) = "DSDBM_CHANNEL_CHANNEL_NUMBER"

            Dim vntValues(,) As Object 'Values at the record nums passed

            Dim strTheseFields() As String = {"DSDBM_PRESET_CALL_ZONE_REF", "DSDBM_PRESET_CALL_CHANNEL_REF"}
            ' Row i holds the zone ref in column 0 and the channel ref in column 1 for
            ' lngMatches(i).
            vntValues = CType(.Items(lngItemNr).GetValuesAtRecNums(lngMatches, strTheseFields), Object(,))

            If VB6Methods.IsArray6(vntValues) Then
                For lngCounterindex = VB6ArrayMethods.LBound6(lngMatches, 1) To VB6ArrayMethods.UBound6(lngMatches, 1)

                    lngZoneNumber = 1123

                    Dim lngfindIndex As Integer
                    lngfindIndex = .Items(lngZoneNumber).FindMatchBinary(strFieldNames, New Object() {vntValues(lngCounterindex, 0), vntValues(lngCounterindex, 1)})
                    ' A result of 0 or less means the referenced channel was not found, so that
                    ' preset call is left unchanged.
                    If lngfindIndex > 0 Then
                        curSigSysId = gobjLocalTier.ChannelUtils.GetChannelSigSysId(objTier, lngfindIndex, lngZoneNumber, lngChannelNumber)
                        If curSigSysId = lngCurrentDtmfId And lngChannelNumber = 2 Then
                            ' An empty old value is no reference: a preset call left without a
                            ' sequence is not given the new one.
                            If strOldVal <> String.Empty Then
                                If blnUserHasConfirmed = False Then
                                    strMessage = Resources.UpdatingThisSequenceWillAlsoUpdateAllReferencesToThisSequenceDoYouWishToContinue
                                    blnUserHasConfirmed = objTier.Messenger.MsgBox(strMessage, vbInformation + vbYesNo) = vbYes 'If yes go ahead and change the sequence
                                End If
                                If blnUserHasConfirmed = False Then
                                    Return False
                                End If
                                'If yes go ahead and change the sequence
                                objField.ValueString(lngMatches(lngCounterindex)) = strNewVal
                            End If
                        End If
                    End If
                Next
            End If

        End With ' objCurrentProvider

        UpdateChannelPresetSequences = True
    End Function


End Class
