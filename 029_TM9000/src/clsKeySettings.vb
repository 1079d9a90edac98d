Option Explicit On
Imports TerminalSupportSoftwareResources.Properties
Imports XpaCore
Imports XpaCore.CommonTier

Public Class clsKeySettings
    Inherits T8200.clsKeySettingsBase

    ''' <summary>
    ''' Values are implicit and consecutive: NO_ACTION is -1 and each later entry is one more than
    ''' the previous, starting at 0. These numbers are written into and read from the
    ''' "ProgrammableActionType" field of the older layout, so inserting, removing or reordering an
    ''' entry shifts every stored action after it.
    ''' </summary>
    Private Enum uicmpa_programmableActionType_t As Integer
        pre_blue_NO_ACTION = -1
        pre_blue_TOGGLE_SILENT_MODE
        pre_blue_TOGGLE_QUIET_MODE
        pre_blue_TOGGLE_AUDIBLE_INDICATOR_LEVEL
        pre_blue_TOGGLE_CONTINUOUS_BACKLIGHTING
        pre_blue_TOGGLE_SCRAMBLER_STATUS
        pre_blue_TOGGLE_CONFIDENCE_TONES
        pre_blue_TOGGLE_CONFIDENCE_TONE_LEVEL
        pre_blue_TOGGLE_LOW_POWER_TRANSMIT_MODE

        pre_blue_TOGGLE_MONITOR
        pre_blue_PRESET_CHANNEL
        pre_blue_TOGGLE_PUBLIC_ADDRESS
        pre_blue_TOGGLE_REPEATER_TALK_AROUND
        pre_blue_TOGGLE_GROUP_ACTIVITY
        pre_blue_NUISANCE_DELETE
        pre_blue_NETWORK_FREE_FORM_PRESET_CALL
        pre_blue_CHANNEL_PRESET_CALL
        pre_blue_TOGGLE_SQUELCH_OVERRIDE

        pre_blue_ACTIVATE_EMERGENCY_MODE
        pre_blue_ACTIVATE_BACKLIGHTING
        pre_blue_RESET_MONITOR
        pre_blue_ACTION_DIGITAL_OUTPUT_LINE
        pre_blue_TOGGLE_EXTERNAL_ALERT
        pre_blue_LOCK_UI
        pre_blue_TX_REPEATER_ACCESS_TONE
        pre_blue_CLEARDOWN_CALL
        pre_blue_ACTION_DIGITAL_OUTPUT_CODE

        pre_blue_TOGGLE_T99_DECODEING
        pre_blue_INITATE_DTMF_PATCH_CALL_REQUEST
        pre_blue_INITATE_DTMF_PATCH_CALL_RELEASE
        pre_blue_SINGLE_INBAND_TONE
        pre_blue_TOGGLE_VOX_ACTIVATION
        pre_blue_GLOBAL_PRESET_ACTIVATION
        pre_blue_TOGGLE_CONVENTIONAL_MPT_MODE
        pre_blue_TOGGLE_CALL_QUEUING
        pre_blue_TOGGLE_DO_NOT_DISTURB

        pre_blue_TOGGLE_DEFERRED_CALLING
        pre_blue_MUTE_INACTIVE_RADIO
        pre_blue_TOGGLE_ACTIVE_RADIO
        pre_blue_TOGGLE_DIVERT_CALLS_BETWEEN_RADIOS
        pre_blue_TOGGLE_ROUTING_TX_AUDIO_TO_BOTH_RADIOS

        pre_blue_MPT_PRESET_CALL
        pre_blue_SEND_UNSOLICITED_GPS_POSITION
        pre_blue_TOGGLE_GPS_DATA_DISPLAY

        pre_blue_APCO_ZONES_DECREMENT
        pre_blue_APCO_ZONES_INCREMENT
        pre_blue_APCO_CALL_QUEUE
        pre_blue_APCO_INDIVIDUAL_CALL
        pre_blue_APCO_KEYPAD_LOCK_TOGGLE
        pre_blue_APCO_LONEWORKER_TOGGLE
        pre_blue_APCO_MANDOWN_TOGGLE
        pre_blue_APCO_MESSAGE_TX
        pre_blue_APCO_PRIORITY_CALL
        pre_blue_SECURITY_LOCK_ACTIVATE
        pre_blue_APCO_STATUS_UPDATE_TX
        pre_blue_APCO_WHISPER_TOGGLE
        pre_blue_TOGGLE_ENCRYPTION
        pre_blue_NUMBER_OF_PROG_ACTION_TYPES
    End Enum

    '/* proxy action types */
    Private Const ProxyNoAction As rdclcm_proxyActionType_t = CType(0, rdclcm_proxyActionType_t)
    ''' <summary>
    ''' Proxy type codes stored with each action. They decide whether an action is written back as a
    ''' head or a torso action.
    ''' </summary>
    Private Const ProxyTorsoAction As rdclcm_proxyActionType_t = CType(1, rdclcm_proxyActionType_t)
    Private Const ProxyHeadAction As rdclcm_proxyActionType_t = CType(2, rdclcm_proxyActionType_t)

    '/* head actions */
    Private Const HeadSilentOp As uicmpa_uiProgrammableActionType_t = CType(1, uicmpa_uiProgrammableActionType_t)
    Private Const HeadQuietOp As uicmpa_uiProgrammableActionType_t = CType(2, uicmpa_uiProgrammableActionType_t)
    Private Const HeadAudibleIndLevel As uicmpa_uiProgrammableActionType_t = CType(3, uicmpa_uiProgrammableActionType_t)
    Private Const HeadContinuousBacklight As uicmpa_uiProgrammableActionType_t = CType(4, uicmpa_uiProgrammableActionType_t)
    Private Const HeadConfidenceTone As uicmpa_uiProgrammableActionType_t = CType(5, uicmpa_uiProgrammableActionType_t)
    Private Const HeadConfidenceToneLevel As uicmpa_uiProgrammableActionType_t = CType(6, uicmpa_uiProgrammableActionType_t)
    Private Const HeadBacklightTimer As uicmpa_uiProgrammableActionType_t = CType(7, uicmpa_uiProgrammableActionType_t)
    Private Const HeadLockUi As uicmpa_uiProgrammableActionType_t = CType(8, uicmpa_uiProgrammableActionType_t)
    Private Const HeadApcoKeypadLock As uicmpa_uiProgrammableActionType_t = CType(16, uicmpa_uiProgrammableActionType_t)
    Private Const HeadApcoLoneWorker As uicmpa_uiProgrammableActionType_t = CType(17, uicmpa_uiProgrammableActionType_t)
    Private Const HeadApcoCallQueue As uicmpa_uiProgrammableActionType_t = CType(18, uicmpa_uiProgrammableActionType_t)
    Private Const HeadApcoIndividualCall As uicmpa_uiProgrammableActionType_t = CType(19, uicmpa_uiProgrammableActionType_t)
    Private Const HeadApcoMessage As uicmpa_uiProgrammableActionType_t = CType(20, uicmpa_uiProgrammableActionType_t)
    Private Const HeadApcoStatus As uicmpa_uiProgrammableActionType_t = CType(21, uicmpa_uiProgrammableActionType_t)

    '/* torso actions */
    Private Const RadioNoAction As uicmpa_radioProgrammableActionType_t = CType(0, uicmpa_radioProgrammableActionType_t)
    Private Const RadioScramblerToggle As uicmpa_radioProgrammableActionType_t = CType(1, uicmpa_radioProgrammableActionType_t)
    Private Const RadioLowTxPower As uicmpa_radioProgrammableActionType_t = CType(2, uicmpa_radioProgrammableActionType_t)
    Private Const RadioMonitor As uicmpa_radioProgrammableActionType_t = CType(3, uicmpa_radioProgrammableActionType_t)
    Private Const RadioPresetChannel As uicmpa_radioProgrammableActionType_t = CType(4, uicmpa_radioProgrammableActionType_t)
    Private Const RadioPublicAddress As uicmpa_radioProgrammableActionType_t = CType(5, uicmpa_radioProgrammableActionType_t)
    Private Const RadioRepeaterTalkaround As uicmpa_radioProgrammableActionType_t = CType(6, uicmpa_radioProgrammableActionType_t)
    Private Const RadioGroupActivity As uicmpa_radioProgrammableActionType_t = CType(7, uicmpa_radioProgrammableActionType_t)
    Private Const RadioNuisanceDelete As uicmpa_radioProgrammableActionType_t = CType(8, uicmpa_radioProgrammableActionType_t)
    Private Const RadioNetworkPreset As uicmpa_radioProgrammableActionType_t = CType(9, uicmpa_radioProgrammableActionType_t)
    Private Const RadioChannelPresetCall As uicmpa_radioProgrammableActionType_t = CType(10, uicmpa_radioProgrammableActionType_t)
    Private Const RadioSquelchOverride As uicmpa_radioProgrammableActionType_t = CType(11, uicmpa_radioProgrammableActionType_t)
    Private Const RadioEmergencyMode As uicmpa_radioProgrammableActionType_t = CType(12, uicmpa_radioProgrammableActionType_t)
    Private Const RadioResetMonitor As uicmpa_radioProgrammableActionType_t = CType(13, uicmpa_radioProgrammableActionType_t)
    Private Const RadioDigitalOutputLine As uicmpa_radioProgrammableActionType_t = CType(14, uicmpa_radioProgrammableActionType_t)
    Private Const RadioExternalAlert As uicmpa_radioProgrammableActionType_t = CType(15, uicmpa_radioProgrammableActionType_t)
    Private Const RadioRepeaterAccessTone As uicmpa_radioProgrammableActionType_t = CType(16, uicmpa_radioProgrammableActionType_t)
    Private Const RadioClearDownCall As uicmpa_radioProgrammableActionType_t = CType(17, uicmpa_radioProgrammableActionType_t)
    Private Const RadioIgnoreTwoTone As uicmpa_radioProgrammableActionType_t = CType(19, uicmpa_radioProgrammableActionType_t)
    Private Const RadioPatchRequest As uicmpa_radioProgrammableActionType_t = CType(20, uicmpa_radioProgrammableActionType_t)
    Private Const RadioPatchRelease As uicmpa_radioProgrammableActionType_t = CType(21, uicmpa_radioProgrammableActionType_t)
    Private Const RadioInBandTone As uicmpa_radioProgrammableActionType_t = CType(22, uicmpa_radioProgrammableActionType_t)
    Private Const RadioVoxActivation As uicmpa_radioProgrammableActionType_t = CType(23, uicmpa_radioProgrammableActionType_t)
    Private Const RadioAddressBookCall As uicmpa_radioProgrammableActionType_t = CType(24, uicmpa_radioProgrammableActionType_t)
    Private Const RadioCallQueuing As uicmpa_radioProgrammableActionType_t = CType(25, uicmpa_radioProgrammableActionType_t)
    Private Const RadioDoNotDisturb As uicmpa_radioProgrammableActionType_t = CType(26, uicmpa_radioProgrammableActionType_t)
    Private Const RadioPresetCall As uicmpa_radioProgrammableActionType_t = CType(27, uicmpa_radioProgrammableActionType_t)
    Private Const RadioSendGpsPosition As uicmpa_radioProgrammableActionType_t = CType(28, uicmpa_radioProgrammableActionType_t)
    Private Const RadioSwitchMode As uicmpa_radioProgrammableActionType_t = CType(29, uicmpa_radioProgrammableActionType_t)
    Private Const RadioGpsDataDisplay As uicmpa_radioProgrammableActionType_t = CType(30, uicmpa_radioProgrammableActionType_t)
    Private Const RadioZonesDecrement As uicmpa_radioProgrammableActionType_t = CType(31, uicmpa_radioProgrammableActionType_t)
    Private Const RadioZonesIncrement As uicmpa_radioProgrammableActionType_t = CType(32, uicmpa_radioProgrammableActionType_t)
    Private Const RadioPriorityCall As uicmpa_radioProgrammableActionType_t = CType(33, uicmpa_radioProgrammableActionType_t)
    Private Const RadioEncryption As uicmpa_radioProgrammableActionType_t = CType(34, uicmpa_radioProgrammableActionType_t)

    ''' <summary>
    ''' An empty sequence, so this tier names no action as unique to one key. PA speaker uniqueness
    ''' is enforced in CheckMultipleFunctionKeyRules instead.
    ''' </summary>
    Protected Overrides ReadOnly Property UniqueFunctionKeyActions As IEnumerable(Of Integer)
        Get
            Return {}
        End Get
    End Property

    ''' <summary>
    ''' This tier builds no raw key data from the virtual fields; callers get Nothing, not an empty
    ''' array.
    ''' </summary>
    Public Overrides Function GetFKActionsFromVirtual(objTier As Types.Itier, objProvider As Types.Iprovider, fldFk As Types.IdbField, fldParam1 As Types.IdbField, fldParam2 As Types.IdbField, tblAnnunciators As Types.IdbItem, lngRec As Integer, opMode As XpaCore.rdclcm_uiOpMode_t) As FunctionKeyRawData()
        Return Nothing
    End Function


    Public Overrides Function GetHeadFnKeyCombo( _
        tblHeadFnProxy As Types.IdbItem, _
        tblHeadProgAction As Types.IdbItem, _
        lngShortPress As Integer, _
        lngLongPress As Integer, _
        lngUp As Integer, _
        lngDown As Integer, _
        lngRec As Integer, _
        lngMode As Integer) As FunctionKeyComboData

        '/* there are no head actions that can be assigned within torso action */
        Return Nothing

    End Function

    ''' <summary>
    ''' This tier returns no torso key combination; callers get Nothing.
    ''' </summary>
    Public Overrides Function GetTorsoFnKeyCombo( _
        objTier As Types.Itier, _
        objTorsoPart As Types.IdbPartition, _
        tblHeadFnProxy As Types.IdbItem, _
        tblTorsoFnProxy As Types.IdbItem, _
        lngShortPress As Integer, _
        lngLongPress As Integer, _
        lngUp As Integer, _
        lngDown As Integer, _
        lngRec As Integer, _
        lngMode As Integer) As FunctionKeyComboData
        Return Nothing
    End Function

    ''' <summary>
    ''' Performs all post read actions associated with the tier.
    ''' </summary>
    ''' <param name="objTier">Tier object.</param>
    Public Sub OnPostReadProcessing(objTier As Types.Itier)
        '/* retrieve custom function key button labels. */
        OnPostReadCustomFunctionKeyLabels(objTier)

        ' After reading, the per-key duration settings are folded into the single virtual setting
        ' in item 1099.
        Dim objProvider As Types.Iprovider = objTier.CurrentProvider

        '/* enable custom time for key press where user set it to be defaulted */
        Dim rec = objProvider.Items(15).Fields("DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION").FindLong(1)
        ' When no key has a custom duration enabled, the virtual fields keep whatever values they
        ' already hold.
        If rec <> -1 Then
            objProvider.Items(1099).Fields("DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1").ValueLong(1) = 1
            objProvider.Items(1099).Fields("DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1").ValueLong(1) = _
                objProvider.Items(15).Fields("DSDBM_FN_KEY_CUSTOM_PRESS_DURATION").ValueLong(rec)
        End If


    End Sub

    ''' <summary>
    ''' Retreives any custom labels for the torso portions of the icons.
    ''' </summary>
    Private Sub OnPostReadCustomFunctionKeyLabels(tier As Types.Itier)

        ' Custom labels live in the torso function proxy table, item 12.
        Dim tblTorsoFnProxy = tier.CurrentProvider.Items(12)

        Dim fldFnActionType = tblTorsoFnProxy.Fields("DSDBM_FN_PROXY_ACTION_TYPE")
        Dim fldCustomLabel = tblTorsoFnProxy.Fields("DSDBM_TORSO_PROG_ACTION_LABEL")
        Dim fldCustomLabelDefined = tblTorsoFnProxy.Fields("DSDBM_CUSTOM_TOSRO_PROG_ACTION_LABEL_DEFINED")

        ' Reading and writing labels use the raw label pairs, while
        ' FinalValidateCustomFunctionKeyLabels uses the virtual ones.
        OnPostReadCustomFunctionKeyLabelsImpl(tier, DmrCustomLabelPairsVirtual(tier.CurrentProvider), fldFnActionType, fldCustomLabel, fldCustomLabelDefined)

    End Sub

    ''' <summary>
    ''' Saves off any customer defined labels to disk.
    ''' </summary>
    ''' <param name="tier">Tier object.</param>
    Public Sub OnPreWriteCustomFunctionKeyLabels(tier As Types.Itier)

        Dim tblTorsoFnProxy = tier.CurrentProvider.Items(12)

        Dim fldFnActionType = tblTorsoFnProxy.Fields("DSDBM_FN_PROXY_ACTION_TYPE")
        Dim fldCustomLabel = tblTorsoFnProxy.Fields("DSDBM_TORSO_PROG_ACTION_LABEL")
        Dim fldCustomLabelDefined = tblTorsoFnProxy.Fields("DSDBM_CUSTOM_TOSRO_PROG_ACTION_LABEL_DEFINED")

        OnPreWriteCustomFunctionKeyLabelsImpl(tier, DmrCustomLabelPairsVirtual(tier.CurrentProvider), fldFnActionType, fldCustomLabel, fldCustomLabelDefined)

    End Sub

    ''' <summary>
    ''' Validates any custom defined labeling.
    ''' </summary>
    Public Sub FinalValidateCustomFunctionKeyLabels(tier As Types.Itier)
        FinalValidateCustomFunctionKeyLabelsImpl(tier, DmrCustomLabelPairsVirtual(tier.CurrentProvider))
    End Sub

    Public Sub OnFunctionKeyActionValidated(tier As Types.Itier, delegateTier As Types.Itier, uiid As String, oldAction As Integer)

        ' Item 1099 holds one record, so the new action is read from record 1. This overload must
        ' run after the new value has been stored there.
        Dim newAction = tier.CurrentProvider.Items(1099).Fields(uiid).ValueLong(1)

        OnFunctionKeyActionValidated(tier, uiid, oldAction, newAction)

        '/* update validator  for mapping/syncing with dependents */
        delegateTier.Validator.FieldValidated(uiid, oldAction, 1)

    End Sub

    Public Sub OnFunctionKeyActionValidated(tier As Types.Itier, uiid As String, oldAction As Integer, newAction As Integer)

        ' The old action is handled before the new one. If a key goes from PA speaker to PA
        ' speaker, it is first disabled and then enabled again.
        Select Case oldAction
            Case pcapps_functionKey_t.PCAPPS_FK_PA_SPEAKER_TOGGLE
                ' Tri-mode programming tiers never receive the PA speaker hooks, either on disable
                ' or on enable.
                If Not CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) Then
                    gobjLocalTier.PASpeaker.OnPASpeakerFunctionKeyDisabled(tier.CurrentProvider, uiid)
                End If
        End Select

        Select Case newAction
            Case pcapps_functionKey_t.PCAPPS_FK_PA_SPEAKER_TOGGLE
                If Not CommonGlobals.IsTriModeProgTier(tier.CurrentTierInfo.TierName) Then
                    gobjLocalTier.PASpeaker.OnPASpeakerFunctionKeyEnabled(tier.CurrentProvider, uiid)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Validates a new action for one function key and, if accepted, stores it in item 1099 at
    ''' lngRecordNr. Returns False after showing a message when the action conflicts with other
    ''' settings. Some actions only produce a warning and are still accepted.
    ''' </summary>
    Public Function ValidateFunctionKeys(objTier As Types.Itier, _
                                         delegateTier As Types.Itier, _
                                         strUIID As String, _
                                         ByVal vntValue As Object, _
                                         lngRecordNr As Integer) As Boolean

        Dim objProvider = objTier.CurrentProvider
        Dim objMessenger As Types.ITransMessage
        Dim strMsg As String = String.Empty
        Dim strParam1 As String = String.Empty
        Dim strParam2 As String = String.Empty
        Dim strNewValMsg As String = String.Empty

        Dim lngFunctionKeyNumber As Integer, lngS As Integer, arrT() As Integer
        Dim blnIsEncryptionSupported As Boolean

        objMessenger = objTier.Messenger

        ' The key number comes from the UIID and names the parameter fields; key 3 uses
        ' "FK3Parameter1" and "FK3Parameter2".
        lngFunctionKeyNumber = GetFunctionKeyNumberByUiid(strUIID)

        strParam1 = "FK" & lngFunctionKeyNumber & "Parameter1"
        strParam2 = "FK" & lngFunctionKeyNumber & "Parameter2"


        ' Activate Repeater returns straight from the repeater dependency check. None of the
        ' conflict rules, the parameter reset or the write to item 1099 below run on this path.
        If CInt(vntValue) = pcapps_functionKey_t.PCAPPS_FK_ACTIVATE_REPEATER_TOGGLE Then
            Return gobjLocalTier.RepeaterNetwork.ValidateDependencies(objTier, Resources.ActivateRepeaterCannotBeSetBothAsDigitalIoActionAndFunctionKeyAction, _
                                                                  Resources.ActivateRepeaterCannotBeSetAsFunctionKeyActionUnlessPermitRepeaterOperationsIsChecked)
        End If

        ' Conflict rules between keys run before anything else. CheckMultipleFunctionKeyRules
        ' shows its own message, and on failure nothing is stored.
        If Not CheckMultipleFunctionKeyRules(objTier, strUIID, CInt(vntValue)) Then
            Return False
        Else
            Select Case CType(vntValue, pcapps_functionKey_t)
                Case pcapps_functionKey_t.PCAPPS_FK_NONE
                    'check if the function key assigned to any digital I/O line
                    If objTier.ProgIODefinitions Is Nothing Then
                        With objProvider.Items(1108)
                            ' Key numbers above 6 fold back onto 1 to 6, so key 7 looks up
                            ' "FN1_KEY" and key 8 "FN2_KEY", while key 6 stays "FN6_KEY".
                            strMsg = "FN" & (If(lngFunctionKeyNumber > 6, lngFunctionKeyNumber - 6, lngFunctionKeyNumber)) & "_KEY"
                            For lngS = 1 To .RecordCount
                                ' A digital I/O record whose Action text equals the input action
                                ' name for this key blocks the unassignment. The message shows the
                                ' key number, the pin and that action.
                                If StrComp(.Fields("Action").ValueString(lngS), gobjLocalTier.ProgIO.progIoInputActions(strMsg).Value.strName) = 0 Then '/*input */
                                    strNewValMsg = Resources.CannotUnassignFunctionKey_Tk0_AsDigitalIoLine_Tk1_IsSetTo_Tk2_
                                    objMessenger.MsgBox(strNewValMsg, vbExclamation, lngFunctionKeyNumber.ToString(), .Fields("Pin").ValueString(lngS), .Fields("Action").ValueString(lngS))
                                    ValidateFunctionKeys = False
                                    Exit Function
                                End If
                            Next lngS
                        End With
                    End If
                    '/* proceed to default value setting */
                    ValidateFunctionKeys = delegateTier.Validator.ValidatingByUIID(strUIID, vntValue, lngRecordNr)
                ' These numeric ranges of pcapps_functionKey_t go to the delegate validator and
                ' keep their parameters. Value 14 and values outside 1 to 33 fall through to Case
                ' Else.
                Case 1 To 13, 15 To 33

                    ValidateFunctionKeys = delegateTier.Validator.ValidatingByUIID(strUIID, vntValue, lngRecordNr)

                    ' The 3-way selector checks only apply when item 220 exists.
                    If ValidateFunctionKeys AndAlso objTier.CurrentProvider.Items.Exists(220) Then

                        If CInt(vntValue) = pcapps_functionKey_t.PCAPPS_FK_REPEATER_TALKAROUND Then
                            ' Talkaround is refused when the 3-way selector assignment of this
                            ' record is 3. The record number of the key is used to index item 220.
                            If objTier.CurrentProvider.Items(220).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(lngRecordNr) = 3 Then
                                strNewValMsg = Resources.CannotAssignFunctionKeyToRepeaterTalkaroundAsThe3WaySelectorHasAlreadyBeenAssigned
                                objMessenger.MsgBox(strNewValMsg, vbExclamation)
                                Return False
                            End If
                        End If

                    End If
                ' Actions handled here start out valid and clear both parameters on acceptance.
                ' Some cases below only warn; lone worker, PA speaker and GPS log can reject, as
                ' can encryption when the 3-way selector assignment is 1.
                Case Else
                    '/* value changing */

                    ValidateFunctionKeys = True
                    Select Case CType(vntValue, pcapps_functionKey_t)

                        Case pcapps_functionKey_t.PCAPPS_FK_ENCRYPTION
                            If objTier.CurrentProvider.Items.Exists(220) Then
                                If objTier.CurrentProvider.Items(220).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(lngRecordNr) = 1 Then
                                    strNewValMsg = Resources.CannotSelectEncryptionFunctionKeyAs3WaySelectorhasAlreadyBeenAssigned
                                    objMessenger.MsgBox(strNewValMsg, vbExclamation)
                                    ValidateFunctionKeys = False
                                End If
                            End If

                            If ValidateFunctionKeys Then
                                blnIsEncryptionSupported = True

                                ' FindMatchesLong fills arrT with the matching record numbers and
                                ' returns whether any matched. Comparing the match count with
                                ' RecordCount therefore asks whether every record matches. arrT is
                                ' overwritten by each call.
                                If objProvider.Items(200).FindMatchesLong("DSDBM_NETWORK_APCO_USE_TG_ENCRYPTION", pcapps_apco_enablement_e.PCAPPS_APCO_ENABLED, arrT) Then
                                    ' When every network uses talkgroup encryption, encryption
                                    ' counts as unsupported only if every talkgroup has encrypt
                                    ' mode 0.
                                    If objProvider.Items(200).RecordCount = arrT.Length Then
                                        If objProvider.Items(202).FindMatchesLong("DSDBM_TALKGROUP_ENCRYPT_MODE", 0, arrT) Then
                                            If objProvider.Items(202).RecordCount = arrT.Length Then
                                                blnIsEncryptionSupported = False
                                            End If
                                        End If
                                    Else
                                        ' When only some networks use talkgroup encryption, it
                                        ' counts as unsupported only if every network and every
                                        ' talkgroup has encrypt mode 0.
                                        If objProvider.Items(200).FindMatchesLong("DSDBM_NETWORK_APCO_ENCRYPT_MODE", 0, arrT) Then
                                            If objProvider.Items(200).RecordCount = arrT.Length Then
                                                If objProvider.Items(202).FindMatchesLong("DSDBM_TALKGROUP_ENCRYPT_MODE", 0, arrT) Then
                                                    If objProvider.Items(202).RecordCount = arrT.Length Then
                                                        blnIsEncryptionSupported = False '/* Controls need to be prevented on form*/
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Else
                                    ' When no network uses talkgroup encryption, it counts as
                                    ' unsupported if every network has encrypt mode 0.
                                    If objProvider.Items(200).FindMatchesLong("DSDBM_NETWORK_APCO_ENCRYPT_MODE", 0, arrT) Then
                                        If objProvider.Items(200).RecordCount = arrT.Length Then
                                            blnIsEncryptionSupported = False
                                        End If
                                    End If
                                End If

                                ' An unsupported encryption setup only produces a warning. The key
                                ' assignment is still accepted.
                                If Not blnIsEncryptionSupported Then
                                    strNewValMsg = Resources.WarningEncryptionHasNotBeenEnabled
                                    objMessenger.MsgBox(strNewValMsg, vbExclamation)
                                End If
                            End If
                        Case pcapps_functionKey_t.PCAPPS_FK_LOW_POWER_TRANSMIT
                            ' With the 110 W booster enabled, low power transmit is still
                            ' accepted; the message is informational only.
                            If objTier.CurrentProvider.Field("DSDBM_ENABLE_110W_BOOSTER").ValueLong(1) = 1 Then
                                strNewValMsg = Resources.AssigningLowPowerTransmitToAFunctionKeyWillBeIneffectiveWhileTheRadioIsSetFor110WMobileOperation
                                objTier.Messenger.MsgBox(strNewValMsg, vbInformation)
                            End If

                        Case pcapps_functionKey_t.PCAPPS_APCO_LONEWORKER_TOGGLE
                            'validate if the current function key (proposed/new) is different than from existing lone worker record
                            Dim lwTier = gobjLocalTier.LoneWorker
                            Dim lngLoneWorkerSelectedRecord = lwTier.GetConventionalOrP25RecordNumber(objTier.CurrentProvider)
                            ' Lone worker acceptance depends entirely on the lone worker tier's
                            ' check for its conventional record.
                            ValidateFunctionKeys = lwTier.ValidateLoneWorkerIsSelectable(objTier, lngLoneWorkerSelectedRecord)

                        Case pcapps_functionKey_t.PCAPPS_APCO_PRIORITY_CALL
                            'provide priority call warning if required
                            DisplayPriorityCallWarningIfRequired(objTier)
                        Case pcapps_functionKey_t.PCAPPS_FK_PA_SPEAKER_TOGGLE
                            ValidateFunctionKeys = gobjLocalTier.PASpeaker.ValidateEnablePASpeakerFunctionKey(objTier, strUIID)

                        Case pcapps_functionKey_t.PCAPPS_FK_SEND_GPS_LOGS
                            'validate if GPS Logs can be sent 
                            ValidateFunctionKeys = (gobjLocalTier.ChannelProfile.AnyProfileSetToP25Nmea(objTier.CurrentProvider) AndAlso gobjLocalTier.GPS.IsP25NmeaOptionalExtensionsEnabled(objTier.CurrentProvider))
                            If Not ValidateFunctionKeys Then
                                strNewValMsg = Resources.SendGPSLogsFunctionKeyActionValidation
                                objTier.Messenger.MsgBox(strNewValMsg, MsgBoxStyle.Exclamation)
                            End If
                    End Select
                    ' Both parameter fields are reset on record 1, the string parameter to "0" and
                    ' the numeric one to 0, because actions in this branch carry no parameters.
                    If ValidateFunctionKeys Then
                        '/* if we have os 1-3 as direct member then we have to make string and long onr 0 */
                        objProvider.Field(strParam1).ValueString(1) = "0"
                        objProvider.Field(strParam2).ValueLong(1) = 0
                        ValidateFunctionKeys = True
                    End If
            End Select
        End If
        Dim blnAreFnKeysAssigned As Boolean

        '/* Valid */
        If ValidateFunctionKeys Then
            Dim infoProvider = objTier.CurrentProvider
            ' The value is stored only after every check has passed. A rejected value leaves the
            ' field as it was.
            infoProvider.Items(1099).Fields(strUIID).ValueLong(lngRecordNr) = CInt(vntValue)

            ' Checks every key, since the excluded UIID is empty, for action 8, the same value
            ' OnPrewriteProcessing tests when writing custom press durations. When no key holds
            ' it, the single virtual duration setting is disabled and set back to its default.
            blnAreFnKeysAssigned = IsFunctionAssignedToKey(objTier.CurrentProvider, CType(8, pcapps_functionKey_t))

            If Not blnAreFnKeysAssigned Then
                infoProvider.Field("DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1").ValueLong(1) = 0
                infoProvider.Field("DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1").ValueLong(1) = infoProvider.Field("DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1").DefaultValueLong
            End If
        End If

    End Function

    ''' <summary>
    ''' Enforces the actions that cannot share the set of function keys. Each rule asks whether a
    ''' conflicting action is on any key other than strUIID, shows at most one message, and returns
    ''' False when a conflict exists.
    ''' </summary>
    Private Function CheckMultipleFunctionKeyRules(objTier As Types.Itier, strUIID As String, lngValue As Integer) As Boolean
        Dim objProvider = objTier.CurrentProvider
        Dim blnCheck = True
        Dim strMsg = String.Empty
        Select Case lngValue
            Case pcapps_functionKey_t.PCAPPS_FK_BACKLIGHT_TIMER
                'A User cannot assign a Backlighting Timer to a Function Key if a Backlighting Toggle/ 
                'Backlighting Timer Toggle is assigned to any Function Key
                If IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_BACKLIGHT_TOGGLE) Or IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_BACKLIGHT_TIMER_TOG) Then
                    blnCheck = False
                    strMsg = Resources.YouCanNotAssignBacklightingTimerIfBacklightingToggleOrBacklightTimerToggleIsAlreadyAssignedToAFuncti
                End If
            Case pcapps_functionKey_t.PCAPPS_FK_BACKLIGHT_TOGGLE
                'A User cannot assign a Backlighting Toggle if a Backlighting Timer /Backlighting Timer Toggle is assigned to any Function Key
                If IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_BACKLIGHT_TIMER) Or IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_BACKLIGHT_TIMER_TOG) Then
                    blnCheck = False
                    strMsg = Resources.YouCanNotAssignBacklightingToggleIfBacklightingTimerOrBacklightTimerToggleIsAlreadyAssignedToAFuncti
                End If
            ' The timer toggle conflict shares the message text used for Backlighting Toggle.
            Case pcapps_functionKey_t.PCAPPS_FK_BACKLIGHT_TIMER_TOG
                'A User cannot assign a Backlighting Toggle/Backlighting Timer if a Backlighting Timer /Backlighting Toggle is assigned to any Function Key
                If IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_BACKLIGHT_TIMER) Or IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_BACKLIGHT_TOGGLE) Then
                    blnCheck = False
                    strMsg = Resources.YouCanNotAssignBacklightingToggleIfBacklightingTimerOrBacklightTimerToggleIsAlreadyAssignedToAFuncti
                End If
            Case pcapps_functionKey_t.PCAPPS_FK_GRP_SCAN_ACTIVITY
                'A User cannot assign a Scanning/Nuisance Delete Scan if a Scanning/Nuisance Delete and Edit is assigned to any Function Key
                If IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_SCAN_NUISANCE_DELETE) Then
                    blnCheck = False
                    strMsg = Resources.YouCanNotAssignGroupScanningActivityIfScanningnuisanceDeleteAndEditIsAlreadyAssignedToAFunctionKey
                End If
            Case pcapps_functionKey_t.PCAPPS_FK_SCAN_NUISANCE_DELETE
                'A User cannot assign a Scanning/Nuisance Delete and Edit if a Nuisance Delete and Edit Scan or Group Scanning Activity is assigned to any Function Key
                If IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_NUISANCE_DELETE) Or IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_GRP_SCAN_ACTIVITY) Then
                    blnCheck = False
                    strMsg = Resources.YouCanNotAssignScanningnuisanceDeleteAndEditIfNuisanceDeleteAndEditScanOrGroupScanningActivity
                End If
            Case pcapps_functionKey_t.PCAPPS_FK_NUISANCE_DELETE
                'Nuisance Delete Scan if a Scanning/Nuisance Delete and Edit is assigned to any Function Key
                If IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_SCAN_NUISANCE_DELETE) Then
                    blnCheck = False
                    strMsg = Resources.YouCanNotAssignNuisanceDeleteAndEditScanIfScanningnuisanceDeleteAndEditIsAlreadyAssignedToAFunctionK
                End If
            Case pcapps_functionKey_t.PCAPPS_FK_MONITOR_SQUA_OVERRIDE
                'A User cannot assign a Monitor/Squelch Override if a Monitor/Squelch Override is assigned to any Function Key
                If IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_MONITOR) Or IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_SQUELCH_OVERRIDE) Then
                    blnCheck = False
                    strMsg = Resources.YouCanNotAssignMonitorsquelchOverrideIfMonitorOrSquelchOverrideIsAlreadyAssignedToAFunctionKey
                End If
            Case pcapps_functionKey_t.PCAPPS_FK_MONITOR
                'A User cannot assign a Monitor if a Monitor/Squelch Override/ Squelch Override is assigned to any Function Key
                If IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_MONITOR_SQUA_OVERRIDE) Or IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_SQUELCH_OVERRIDE) Then
                    blnCheck = False
                    strMsg = Resources.YouCanNotAssignMonitorIfMonitorsquelchOverrideOrSquelchOverrideIsAlreadyAssignedToAFunctionKey
                End If
            Case pcapps_functionKey_t.PCAPPS_FK_SQUELCH_OVERRIDE
                'A User cannot assign a Squelch Override if a Monitor/Squelch Override / Monitor is assigned to any Function Key
                If IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_MONITOR_SQUA_OVERRIDE) Or IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_MONITOR) Then
                    blnCheck = False
                    strMsg = Resources.YouCanNotAssignSquelchOverrideIfMonitorsquelchOverrideOrMonitorIsAlreadyAssignedToAFunctionKey
                End If
            ' Unlike the other rules, this one passes an empty string instead of strUIID, so it
            ' asks whether PA speaker is assigned to any key at all.
            Case pcapps_functionKey_t.PCAPPS_FK_PA_SPEAKER_TOGGLE
                If IsFunctionAssignedToKey(objProvider, pcapps_functionKey_t.PCAPPS_FK_PA_SPEAKER_TOGGLE) Then
                    blnCheck = False
                    strMsg = Resources.YouCanNotAssignPaSpeakerStatusToggleToMoreThanOneFunctionKey
                End If
        End Select
        If blnCheck = False Then
            objTier.Messenger.MsgBox(strMsg, vbExclamation)
        End If

        Return blnCheck
    End Function

    ''' <summary>
    ''' Before the backlight mode changes, keys 5 and 6 are checked for actions 5 and 3. For each
    ''' such key the user is asked; Yes resets that key to 0, and No makes the result False. The
    ''' loop still asks about the other key, so one key may be cleared while the function returns
    ''' False.
    ''' </summary>
    Public Function OnChangeBacklightMode(objTier As Types.Itier, varValue As Object, lngRecordNr As Integer) As Boolean
        Dim objProvider As Types.Iprovider
        Dim lngMsgRet As MsgBoxResult, sFkHolder As Short, _
            fldFnKey As Types.IdbField, strFnKey As String = String.Empty

        Dim strMessage As String = String.Empty, strKeyLabel = String.Empty

        OnChangeBacklightMode = True

        objProvider = objTier.CurrentProvider

        ''/* check funtion keys definitions */
        For sFkHolder = 5 To 6
            strFnKey = "FunctionKey" & sFkHolder
            fldFnKey = objProvider.Field(strFnKey)
            If fldFnKey.ValueLong(1) = 5 Or fldFnKey.ValueLong(1) = 3 Then
                strMessage = Resources.ChangingThisValueWillSetFunction_Tk0_BackToNone_Tk1_DoYouStillWantToContinue
                strKeyLabel = objTier.Messenger.GetFieldLabel(strFnKey)
                ' Message tokens are the key's field label and a line break.
                lngMsgRet = objTier.Messenger.MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, strKeyLabel, System.Environment.NewLine)

                If lngMsgRet = MsgBoxResult.Yes Then
                    fldFnKey.ValueLong(1) = 0
                Else
                    OnChangeBacklightMode = False
                End If
            End If
        Next sFkHolder

    End Function

    ''' <summary>
    ''' After a zone is deleted, keys holding group scan or nuisance delete and edit are reset when
    ''' their zone no longer has a group. When only one zone remains, two menu settings are returned
    ''' to their defaults.
    ''' </summary>
    Public Sub OnDeleteZone(objTier As Types.Itier)
        Dim lngL As Integer, lngFunctionKeyNumber As Integer, strFnKey As String = String.Empty, strParam1 As String = String.Empty, arrTmp() As Integer

        With objTier.CurrentProvider
            '/* check function keys definitions */
            For lngL = 1 To objTier.CurrentProvider.Items(15).RecordCount
                strFnKey = "FunctionKey" & lngL

                If .DoesFieldExist(strFnKey) AndAlso (.Field(strFnKey).ValueLong(1) = pcapps_functionKey_t.PCAPPS_FK_GRP_SCAN_ACTIVITY Or .Field(strFnKey).ValueLong(1) = pcapps_functionKey_t.PCAPPS_FK_SCAN_NUISANCE_DELETE) Then
                    strParam1 = "FK" & lngL & "Parameter1"
                    ' Parameter1 holds either the InZone text or a zone number written as a
                    ' string. Only the numeric form is checked, and Integer.Parse throws on any
                    ' other text.
                    If .Field(strParam1).ValueString(1) <> Resources.InZone Then

                        ' lngFunctionKeyNumber holds the parsed Parameter1 zone value here, not a
                        ' key number.
                        lngFunctionKeyNumber = Integer.Parse(.Field(strParam1).ValueString(1))

                        ' With no group in item 1016 whose GroupIDTracker matches that value, the
                        ' key's action and Parameter1 are both reset.
                        If Not .Items(1016).FindMatchesLong("GroupIDTracker", lngFunctionKeyNumber, arrTmp) Then
                            .Field(strFnKey).ValueLong(1) = 0
                            .Field(strParam1).ValueString(1) = "0"
                        End If
                    End If
                End If
            Next lngL

            ' With a single zone left, a quick access menu value of 1 and an LSK menu value of 0
            ' are each put back to their field defaults.
            If .Items(1119).RecordCount = 1 Then

                If .Field("83.DSDBM_CONV_QUICK_ACCESS_MENU").ValueLong(1) = 1 Then
                    .Field("83.DSDBM_CONV_QUICK_ACCESS_MENU").ValueLong(1) = .Field("83.DSDBM_CONV_QUICK_ACCESS_MENU").DefaultValueLong
                End If

                If .Field("83.DSDBM_CONV_LSK_ACCESS_MENU").ValueLong(1) = 0 Then
                    .Field("83.DSDBM_CONV_LSK_ACCESS_MENU").ValueLong(1) = .Field("83.DSDBM_CONV_LSK_ACCESS_MENU").DefaultValueLong
                End If

            End If
        End With

    End Sub

    ''' <summary>
    ''' Validates a scroll key choice. Value 1 needs more than one zone, value 9 needs some
    ''' talkgroup set with more than one talkgroup, and value 12 needs individual call transmit
    ''' enabled on at least one channel. Other values are always accepted.
    ''' </summary>
    Public Function ValidateScrollKeys(objTier As Types.Itier, strUIID As String, vntValue As Integer, lngRecordNr As Integer) As Boolean

        Dim lngS As Integer, blnPropVal As Boolean, strMsg As String = String.Empty

        ValidateScrollKeys = True
        With objTier.CurrentProvider
            Select Case vntValue
                Case 1
                    If .Items(1119).RecordCount = 1 Then
                        strMsg = Resources.CannotAssignZoneScrollToTheScrollKeyAsOnlyOneZoneDefined
                        objTier.Messenger.MsgBox(strMsg, vbExclamation)
                        ValidateScrollKeys = False
                    End If
                Case 9
                    ' Equal record counts in items 201 and 202 are taken to mean that every
                    ' talkgroup set holds only one talkgroup.
                    If .Items(201).RecordCount = .Items(202).RecordCount Then
                        strMsg = Resources.CannotAssignTalkgroupMenuToTheScrollKeyAsAllTalkgroupSetsHaveOnlyOneTalkgroupDefined
                        objTier.Messenger.MsgBox(strMsg, vbExclamation)
                        ValidateScrollKeys = False
                    End If
                Case 12
                    blnPropVal = False

                    ' An empty item 21 leaves blnPropVal False, so individual call is refused.
                    For lngS = 1 To .Items(21).RecordCount
                        If .Items(21).Fields("DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE").ValueLong(lngS) = 1 Then
                            blnPropVal = True
                            Exit For
                        End If
                    Next lngS
                    If blnPropVal <> True Then
                        strMsg = Resources.CannotAssignIndividualCallToTheScrollKeyAsThisHasNotBeenEnabledOnTheP25ConventionalFormForAnyChannelP
                        objTier.Messenger.MsgBox(strMsg, vbExclamation)
                        ValidateScrollKeys = False
                    End If
            End Select
        End With
    End Function

    ''' <summary>
    ''' Left selection key counterpart of ValidateScrollKeys, with the same talkgroup and individual
    ''' call rules. It adds the lone worker and manned repeater checks, whose results are returned
    ''' as they are.
    ''' </summary>
    Protected Overrides Function ValidateTierSpecificLeftSelectionKey(tier As Types.Itier, newValue As Integer) As Boolean
        Dim strMsg As String = String.Empty
        With tier.CurrentProvider
            Select Case newValue
                    'disable talkgroup entries
                Case pcapps_lskSelections.PCAPPS_LSK_TALKGROUP_SCROLL
                    If .Items(201).RecordCount = .Items(202).RecordCount Then
                        strMsg = Resources.CannotAssignTalkgroupMenuToTheLeftSelectionKeyAsAllTalkgroupSetsHaveOnlyOneTalkgroupDefined
                        tier.Messenger.MsgBox(strMsg, vbExclamation)
                        Return False
                    End If
                    'disable individual call in case the rx is not enabled on the radio
                Case pcapps_lskSelections.PCAPPS_LSK_IND_CALL
                    Dim blnPropVal As Boolean = False

                    For intCounter1 As Integer = 1 To .Items(21).RecordCount
                        If .Items(21).Fields("DSDBM_NETWORK_INDIVIDUAL_CALL_TX_ENABLE").ValueLong(intCounter1) = 1 Then
                            blnPropVal = True
                            Exit For
                        End If
                    Next
                    If blnPropVal <> True Then
                        strMsg = Resources.CannotAssignIndividualCallToTheLeftSelectionKeyAsThisHasNotBeenEnabledOnTheP25ConventionalFormForAny
                        tier.Messenger.MsgBox(strMsg, vbExclamation)
                        Return False
                    End If
                Case pcapps_lskSelections.PCAPPS_LSK_LONE_WORKER_ACTIVITY
                    'validate if the current function key (proposed/new) is different than from existing lone worker record
                    Dim lwTier = gobjLocalTier.LoneWorker
                    Dim lngLoneWorkerSelectedRecord = lwTier.GetConventionalOrP25RecordNumber(tier.CurrentProvider)
                    Return lwTier.ValidateLoneWorkerIsSelectable(tier, lngLoneWorkerSelectedRecord)
                Case pcapps_lskSelections.PCAPPS_LSK_MANNED_REPEATER
                    Return gobjLocalTier.RepeaterNetwork.ValidateDependencies(tier, Resources.TerminalRepeaterCannotBeSetBothAsDigitalIoActionAndLSKAction, _
                                                                    Resources.TerminalRepeaterCannotBeSetAsALeftSelectionKeyActionUnlessPermitRepeaterOperationsIsChecked)
            End Select
        End With
        Return True


    End Function

    ''' <summary>
    ''' Warns once, even if several keys hold low power transmit. Key assignments are never changed
    ''' here.
    ''' </summary>
    Public Sub On110WBoosterEnabled(objTier As Types.Itier)
        Dim blnWarned As Boolean
        Dim lngL As Integer
        Dim strFnKey As String = String.Empty
        Dim lngFunctionKeyProp As Integer
        Dim strMsg As String = String.Empty
        For lngL = 1 To objTier.CurrentProvider.Items(15).RecordCount
            strFnKey = "1099.FunctionKey" & lngL
            lngFunctionKeyProp = objTier.CurrentProvider.Field(strFnKey).ValueLong(1)
            'A Warning is displayed when you assign a Function Key to Low Power Transmit (110W) and AFTER setting Enable 110W mobile booster to Yes.
            If lngFunctionKeyProp = pcapps_functionKey_t.PCAPPS_FK_LOW_POWER_TRANSMIT Then
                If Not blnWarned Then
                    strMsg = Resources.WarningAFunctionKeyIsAssignedToLowPowerTransmitThisWillBeIneffectiveWhileTheRadioIsSetFor110WMobileOp
                    objTier.Messenger.MsgBox(strMsg, vbInformation)
                    blnWarned = True
                End If
            End If
        Next lngL
    End Sub


    ''' <summary>
    ''' Call before the new scan group value is stored, since the old value is read from the field.
    ''' Keys whose Parameter1 text equals the old value get the new one; old 4, new 7 turns "4" into
    ''' "7". InZone parameters never match a number string and stay as they are.
    ''' </summary>
    Public Sub OnChangeScanGroupID(objTier As Types.Itier, strUIID As String, Value As Object, lngRecordNr As Integer)
        Dim lngL As Integer, lngFunctionKeyProp As Integer, lngOld As Integer, strParam1 As String = String.Empty, strFnKey As String = String.Empty

        With objTier.CurrentProvider

            lngOld = .Field(strUIID).ValueLong(lngRecordNr)

            ' An unchanged value exits early, so no key parameter is rewritten.
            If lngOld = CInt(Value) Then Exit Sub

            For lngL = 1 To .Items(15).RecordCount
                strFnKey = "FunctionKey" & lngL
                If .DoesFieldExist(strFnKey) Then
                    lngFunctionKeyProp = .Field(strFnKey).ValueLong(1)
                    If lngFunctionKeyProp = pcapps_functionKey_t.PCAPPS_FK_GRP_SCAN_ACTIVITY Or _
                       lngFunctionKeyProp = pcapps_functionKey_t.PCAPPS_FK_SCAN_NUISANCE_DELETE Then
                        strParam1 = "FK" & lngL & "Parameter1"
                        If .Field(strParam1).ValueString(1) = lngOld.ToString() Then
                            .Field(strParam1).ValueString(1) = CStr(Value)
                        End If
                    End If
                End If
            Next lngL
        End With

    End Sub

    ''' <summary>
    ''' Converts function keys from the older layout into the newer one. The destination proxy
    ''' action table is rebuilt from scratch and every destination key record is rewritten.
    ''' </summary>
    Public Sub MapToBlue(srcProvider As Types.Iprovider, destProvider As Types.Iprovider)

        Dim blueHeadPartition = destProvider.HeadPartition
        Dim blueTorsoPartition = destProvider.TorsoPartition

        Dim preBlueHead = srcProvider.HeadPartition

        Dim i2 As Integer
        Dim strDefault As String = String.Empty


        'set up PEI FK table
        Dim tblFnKeyDest = blueHeadPartition.Items(15)
        Dim tblProxyActionDest = blueHeadPartition.Items(14)
        Dim tblActions1 = blueHeadPartition.Items(24)

        Dim tblFnKey2 = blueTorsoPartition.Items(12)

        'set up CY+ FK table
        Dim tblFnKeySrc = preBlueHead.Items(15)
        Dim tblHeadActions = preBlueHead.Items(24)

        Dim FunctionKeyLinkPointers() As String, actionCount As Integer
        Dim fk As FunctionKeyRawData()

        'set up default FK pointers so that no overlap occurs

        strDefault = tblFnKeyDest.Fields("DSDBM_FN_KEY_ID").RecordDefaults
        ' The field's record defaults string holds one key ID per record, separated by "|". Record
        ' i2 takes element i2 - 1 because the array is zero-based. Integer.Parse throws if an
        ' element is not numeric or if there are fewer elements than MaxRecords.
        FunctionKeyLinkPointers = SplitString(strDefault, "|", -1, CompareMethod.Binary)

        ' erase all records in PEI task data FK table
        tblProxyActionDest.EmptyItem(True)
        tblProxyActionDest.AddRecord()
        actionCount = 0

        ' Walks the destination's MaxRecords and reads the source key table at the same record
        ' numbers. The source therefore needs at least that many key records.
        For i2 = 1 To tblFnKeyDest.MaxRecords

            'get current FK mode.
            Dim opmode = tblFnKeySrc.Fields("DSDBM_FN_KEY_OP_MODE").ValueLong(i2)

            fk = ConvertMenuActionToBlue(tblFnKeySrc, tblHeadActions, i2)
            SetActionsToDb(fk, _
                   tblFnKeyDest, _
                   tblProxyActionDest, _
                   tblActions1, _
                   tblFnKey2, _
                   actionCount, opmode, i2)
            tblFnKeyDest.Fields("DSDBM_FN_KEY_ID").ValueLong(i2) = Integer.Parse(FunctionKeyLinkPointers(i2 - 1))

            'sync secondary events
            If i2 = 5 Or i2 = 6 Then
                tblFnKeyDest.Fields("DSDBM_FN_KEY_OP_MODE").ValueLong(i2) = 1
            End If
        Next

    End Sub


    ''' <summary>
    ''' Converts function keys from the newer layout back into the older one. Each key's four proxy
    ''' references are resolved to actions, and the older-layout tables are built in the destination
    ''' head partition. At the end they are copied into the destination torso partition.
    ''' </summary>
    Public Sub MapFromBlue(srcProvider As Types.Iprovider, destProvider As Types.Iprovider)

        Dim tblFunctionKey2 = srcProvider.TorsoPartition
        Dim CyPlusHead = srcProvider.HeadPartition
        Dim preBlueTorso = destProvider.TorsoPartition
        Dim preBlueHead = destProvider.HeadPartition

        Dim actions(3) As FunctionKeyRawData
        Dim FunctionKeyLinkPointer As Integer

        'set up PEI FK table
        Dim tblFnKeySrc = CyPlusHead.Items(15)
        Dim tblHeadFnProxy = CyPlusHead.Items(24)
        Dim tblFunctionKey1 = CyPlusHead.Items(14)

        Dim tblTorsoFnProxy = tblFunctionKey2.Items(12)

        Dim tblFnKeyDest = preBlueHead.Items(15)
        Dim tblProgActDest = preBlueHead.Items(24)

        Dim i1 As Integer, i2 As Integer
        Dim opMode As Integer

        ' Rows are appended per key with AddRecord, so the table must start empty. Otherwise new
        ' action IDs would follow old rows and the old rows would remain.
        tblProgActDest.EmptyItem(True)

        For i1 = 1 To tblFnKeySrc.RecordCount

            opMode = tblFnKeySrc.Fields("DSDBM_FN_KEY_OP_MODE").ValueLong(i1)

            i2 = 0

            'next.. if default FK exists set default pointers.
            For i2 = 0 To 3
                Select Case i2
                    Case FnKeyActions.actShort
                        ' The stored proxy references are zero-based while record numbers are
                        ' one-based. A reference of 0 therefore resolves to record 1.
                        FunctionKeyLinkPointer = tblFnKeySrc.Fields("DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF").ValueLong(i1) + 1
                    Case FnKeyActions.actLong
                        FunctionKeyLinkPointer = tblFnKeySrc.Fields("DSDBM_FN_KEY_LONG_PRESS_PROXY_REF").ValueLong(i1) + 1
                    Case FnKeyActions.actDown
                        FunctionKeyLinkPointer = tblFnKeySrc.Fields("DSDBM_FN_KEY_DOWN_PROXY_REF").ValueLong(i1) + 1
                    Case FnKeyActions.actUp
                        FunctionKeyLinkPointer = tblFnKeySrc.Fields("DSDBM_FN_KEY_UP_PROXY_REF").ValueLong(i1) + 1
                End Select

                actions(i2) = GetHeadActionFromPointer(tblFunctionKey1, _
                                            tblHeadFnProxy, _
                                            FunctionKeyLinkPointer, _
                                            opMode)

                ' A head lookup is tried first and a torso lookup only when it yields
                ' ProxyNoAction. A pointer that resolves in both tables therefore maps as a head
                ' action.
                If actions(i2).actionType = ProxyNoAction Then

                    actions(i2) = GetTorsoActionFromPointer(tblFunctionKey1, _
                                                   tblTorsoFnProxy, _
                                                   FunctionKeyLinkPointer, _
                                                   opMode)
                End If

            Next

            SetFunctionKeyToPreBlue(actions, tblFnKeyDest, tblProgActDest, i1)

        Next

        'file type update and copy to blue structure
        Dim destItems = preBlueTorso.Items
        ' Both destination torso tables are emptied before the copy, so they end up holding
        ' exactly the rows built above.
        destItems(15).EmptyItem(True)
        destItems(24).EmptyItem(True)
        tblFnKeyDest.CopyToItem(destItems(15))
        tblProgActDest.CopyToItem(destItems(24))
    End Sub

    ''' <summary>
    ''' Converts one key record from the older layout into four FunctionKeyRawData slots filled by
    ''' literal index. Slot 2 carries the short-press action, slot 3 its paired long-press action,
    ''' and slots 0 and 1 the digital output pair found through the up action ID. Slots left
    ''' untouched stay as nullRawAction().
    ''' </summary>
    Private Function ConvertMenuActionToBlue(tblFnKey As Types.IdbItem, _
                                             tblProgAction As Types.IdbItem, _
                                             lngRec As Integer) As FunctionKeyRawData()

        '/* converts from CY+ without need to procesed raw data */
        '/* returns array */

        Dim FK(3) As FunctionKeyRawData
        Dim tblTypeProgAction As Types.IdbField, _
            fldPara1 As Types.IdbField, _
            fldPara2 As Types.IdbField

        Dim actionTypeListId As Integer, actionShortPressId As Integer, actionLongPressId As Integer

        Dim i As Integer
        For i = 0 To 3
            FK(i) = nullRawAction()
        Next i

        ' The value read from "FnKeyUpActionID" is kept in actionTypeListId. It is only consulted
        ' in the NO_ACTION branch, for the digital output line pair.
        actionTypeListId = tblFnKey.Fields("FnKeyUpActionID").ValueLong(lngRec)
        actionShortPressId = tblFnKey.Fields("FnKeyShortPressActionID").ValueLong(lngRec)
        actionLongPressId = tblFnKey.Fields("FnKeyLongPressActionID").ValueLong(lngRec)

        tblTypeProgAction = tblProgAction.Fields("ProgrammableActionType")
        fldPara1 = tblProgAction.Fields("Parameter1")
        fldPara2 = tblProgAction.Fields("Parameter2")

        ' Starts at pre_blue_NO_ACTION (-1) so that a key with no short-press record (ID 0) falls
        ' into the NO_ACTION branch. That branch is the only place the up action and a stand-alone
        ' long-press action are examined.
        Dim actionType As Integer = -1

        ' An action ID of 0 means the key has no record for that press. The same rule guards every
        ' later lookup through actionLongPressId and actionTypeListId.
        If actionShortPressId <> 0 Then
            actionType = tblTypeProgAction.ValueLong(actionShortPressId)
        End If

        Select Case actionType
            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_AUDIBLE_INDICATOR_LEVEL
                FK(2).actionType = ProxyHeadAction
                FK(2).headAction = HeadAudibleIndLevel
                FK(2).Label = "Audible Indicators Volume"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONTINUOUS_BACKLIGHTING
                FK(2).actionType = ProxyHeadAction
                FK(2).headAction = HeadContinuousBacklight
                FK(2).Label = "Backlighting Toggle"

            Case uicmpa_programmableActionType_t.pre_blue_ACTIVATE_BACKLIGHTING
                FK(2).actionType = ProxyHeadAction
                FK(2).headAction = HeadBacklightTimer
                FK(2).Label = "Backlighting Timer"
                If actionLongPressId <> 0 Then
                    If tblTypeProgAction.ValueLong(actionLongPressId) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONTINUOUS_BACKLIGHTING Then
                        FK(2).actionType = ProxyHeadAction
                        FK(2).headAction = HeadBacklightTimer
                        FK(2).Label = "Backlighting Timer"
                        FK(3).actionType = ProxyHeadAction
                        FK(3).headAction = HeadContinuousBacklight
                        FK(3).Label = "Backlighting Toggle"
                    End If
                End If

            Case uicmpa_programmableActionType_t.pre_blue_CLEARDOWN_CALL
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioClearDownCall
                FK(2).param2 = fldPara2.ValueLong(actionShortPressId)
                FK(2).Label = "Call Cleardown"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_CALL_QUEUING
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioCallQueuing
                FK(2).Label = "Call Queuing"

            Case uicmpa_programmableActionType_t.pre_blue_CHANNEL_PRESET_CALL
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioChannelPresetCall
                FK(2).param1 = fldPara1.ValueLong(actionShortPressId)
                FK(2).param2 = fldPara2.ValueLong(actionShortPressId)
                FK(2).Label = "Channel Preset Call"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_DO_NOT_DISTURB
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioDoNotDisturb
                FK(2).Label = "Do Not Disturb"

            Case uicmpa_programmableActionType_t.pre_blue_INITATE_DTMF_PATCH_CALL_REQUEST
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioPatchRequest
                FK(2).param1 = fldPara1.ValueLong(actionShortPressId)
                FK(2).param2 = fldPara2.ValueLong(actionShortPressId)
                FK(2).Label = "Patch Call Request/Release"
                FK(3).actionType = ProxyTorsoAction
                FK(3).torsoAction = RadioPatchRelease
                FK(3).param1 = fldPara1.ValueLong(actionLongPressId)
                FK(3).param2 = fldPara2.ValueLong(actionLongPressId)
                FK(3).Label = "Patch Call Request/Release"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_SCRAMBLER_STATUS
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioScramblerToggle
                FK(2).Label = "Scrambler Toggle"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_EXTERNAL_ALERT
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioExternalAlert
                FK(2).Label = "External Alert"

            Case uicmpa_programmableActionType_t.pre_blue_GLOBAL_PRESET_ACTIVATION
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioAddressBookCall
                FK(2).Label = "Address Book Call"
                FK(2).param1 = fldPara1.ValueLong(actionShortPressId)

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_GROUP_ACTIVITY
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioGroupActivity
                FK(2).Label = "Group Scanning Activity"
                FK(2).param1 = fldPara1.ValueLong(actionShortPressId)
                FK(2).param2 = fldPara2.ValueLong(actionShortPressId)
                If actionLongPressId <> 0 Then
                    If tblTypeProgAction.ValueLong(actionLongPressId) = uicmpa_programmableActionType_t.pre_blue_NUISANCE_DELETE Then
                        FK(2).Label = "Scanning / Nuisance Delete"
                        FK(3).actionType = ProxyTorsoAction
                        FK(3).torsoAction = RadioNuisanceDelete
                        FK(3).Label = "Scanning / Nuisance Delete"
                    End If
                End If

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONFIDENCE_TONES
                FK(2).actionType = ProxyHeadAction
                FK(2).headAction = HeadConfidenceTone
                FK(2).Label = "Keypress Tones Toggle"


            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONFIDENCE_TONE_LEVEL
                FK(2).actionType = ProxyHeadAction
                FK(2).headAction = HeadConfidenceToneLevel
                FK(2).Label = "Keypress Tones Volume"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_LOW_POWER_TRANSMIT_MODE
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioLowTxPower
                FK(2).Label = "Low Power Transmit"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_MONITOR
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioMonitor
                If actionLongPressId <> 0 Then
                    If tblTypeProgAction.ValueLong(actionLongPressId) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_SQUELCH_OVERRIDE Then
                        FK(2).Label = "Monitor / Squelch Override"
                        FK(3).actionType = ProxyTorsoAction
                        FK(3).torsoAction = RadioSquelchOverride
                        FK(3).Label = "Monitor / Squelch Override"
                    End If
                End If

            Case uicmpa_programmableActionType_t.pre_blue_MPT_PRESET_CALL
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioPresetCall
                FK(2).param1 = fldPara1.ValueLong(actionShortPressId)
                FK(2).Label = "Preset Call"

            Case uicmpa_programmableActionType_t.pre_blue_NETWORK_FREE_FORM_PRESET_CALL
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioNetworkPreset
                FK(2).param1 = fldPara1.ValueLong(actionShortPressId)
                FK(2).param2 = fldPara2.ValueLong(actionShortPressId)
                FK(2).Label = "Network Preset Calls"

            Case uicmpa_programmableActionType_t.pre_blue_NO_ACTION
                '/* Special exceptions if we have conflicting buttons */
                '/* do up button first */
                If actionTypeListId <> 0 Then

                    Select Case tblTypeProgAction.ValueLong(actionTypeListId)
                        Case uicmpa_programmableActionType_t.pre_blue_ACTION_DIGITAL_OUTPUT_LINE
                            FK(0).actionType = ProxyTorsoAction
                            FK(0).torsoAction = RadioDigitalOutputLine
                            FK(0).Label = "Action Digital Output Line"
                            FK(1).actionType = ProxyTorsoAction
                            FK(1).torsoAction = RadioDigitalOutputLine
                            FK(1).Label = "Action Digital Output Line"
                            FK(1).param1 = fldPara1.ValueLong(actionTypeListId)
                            FK(1).param2 = fldPara2.ValueLong(actionTypeListId)
                            Dim actionDownId = tblFnKey.Fields("FnKeyDownActionID").ValueLong(lngRec)
                            If actionDownId <> 0 Then
                                FK(0).param1 = fldPara1.ValueLong(actionDownId)
                                FK(0).param2 = fldPara2.ValueLong(actionDownId)
                            End If
                    End Select
                End If
                If actionLongPressId <> 0 Then

                    Select Case tblTypeProgAction.ValueLong(actionLongPressId)
                        Case uicmpa_programmableActionType_t.pre_blue_ACTIVATE_EMERGENCY_MODE
                            FK(3).actionType = ProxyTorsoAction
                            FK(3).torsoAction = RadioEmergencyMode
                            FK(3).Label = "Emergency Mode"
                            FK(3).param1 = fldPara1.ValueLong(actionLongPressId)
                            FK(3).param2 = fldPara2.ValueLong(actionLongPressId)
                    End Select
                End If

            Case uicmpa_programmableActionType_t.pre_blue_NUISANCE_DELETE
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioNuisanceDelete
                FK(2).Label = "Nuisance Delete"

            ' Labels are fixed English text written with the converted actions.
            Case uicmpa_programmableActionType_t.pre_blue_LOCK_UI
                FK(2).actionType = ProxyHeadAction
                FK(2).headAction = HeadLockUi
                FK(2).Label = "Lock UI"

            Case uicmpa_programmableActionType_t.pre_blue_PRESET_CHANNEL
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioPresetChannel
                FK(2).Label = "Preset Channel"
                FK(2).param1 = fldPara1.ValueLong(actionShortPressId)
                FK(2).param2 = fldPara2.ValueLong(actionShortPressId)

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_PUBLIC_ADDRESS
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioPublicAddress
                FK(2).Label = "Public Address"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_QUIET_MODE
                FK(2).actionType = ProxyHeadAction
                FK(2).headAction = HeadQuietOp
                FK(2).Label = "Quiet Operation"

            Case uicmpa_programmableActionType_t.pre_blue_TX_REPEATER_ACCESS_TONE
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioRepeaterAccessTone
                FK(2).param2 = fldPara2.ValueLong(actionShortPressId)
                FK(2).Label = "Repeater Access Tone Tx"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_REPEATER_TALK_AROUND
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioRepeaterTalkaround
                FK(2).Label = "Repeater Talkaround"


            Case uicmpa_programmableActionType_t.pre_blue_RESET_MONITOR
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioResetMonitor
                FK(2).Label = "Reset Monitor"

                If actionLongPressId <> 0 Then
                    If tblTypeProgAction.ValueLong(actionLongPressId) = uicmpa_programmableActionType_t.pre_blue_CLEARDOWN_CALL Then
                        FK(2).Label = "Reset Monitor/Call Cleardown"
                        FK(3).actionType = ProxyTorsoAction
                        FK(3).torsoAction = RadioClearDownCall
                        FK(3).Label = "Reset Monitor/Call Cleardown"
                    End If
                End If


            Case uicmpa_programmableActionType_t.pre_blue_SEND_UNSOLICITED_GPS_POSITION
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioSendGpsPosition
                FK(2).Label = "Send GPS Position"

            Case uicmpa_programmableActionType_t.pre_blue_SINGLE_INBAND_TONE
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioInBandTone
                FK(2).param2 = fldPara2.ValueLong(actionShortPressId)
                FK(2).Label = "Single In-Band Tone"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_SILENT_MODE
                FK(2).actionType = ProxyHeadAction
                FK(2).headAction = HeadSilentOp
                FK(2).Label = "Silent Operation"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_SQUELCH_OVERRIDE
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioSquelchOverride
                FK(2).Label = "Squelch Override"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONVENTIONAL_MPT_MODE
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioSwitchMode
                FK(2).Label = "Switch Mode"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_T99_DECODEING
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioIgnoreTwoTone
                FK(2).Label = "Ignore Two-Tone"

            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_VOX_ACTIVATION
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioVoxActivation
                FK(2).Label = "VOX Activation"

            Case uicmpa_programmableActionType_t.pre_blue_APCO_INDIVIDUAL_CALL
                FK(2).actionType = ProxyHeadAction
                FK(2).headAction = HeadApcoIndividualCall
                FK(2).Label = "Individual Call"

            Case uicmpa_programmableActionType_t.pre_blue_APCO_KEYPAD_LOCK_TOGGLE
                FK(2).actionType = ProxyHeadAction
                FK(2).headAction = HeadApcoKeypadLock
                FK(2).Label = "Keypad Lock"

            Case uicmpa_programmableActionType_t.pre_blue_APCO_LONEWORKER_TOGGLE
                FK(2).actionType = ProxyHeadAction
                FK(2).headAction = HeadApcoLoneWorker
                FK(2).Label = "Lone Worker"

            Case uicmpa_programmableActionType_t.pre_blue_APCO_MESSAGE_TX
                FK(2).actionType = ProxyHeadAction
                FK(2).headAction = HeadApcoMessage
                FK(2).Label = "Message"

            Case uicmpa_programmableActionType_t.pre_blue_APCO_PRIORITY_CALL
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioPriorityCall
                FK(2).Label = "Priority Call"


            Case uicmpa_programmableActionType_t.pre_blue_APCO_STATUS_UPDATE_TX
                FK(2).actionType = ProxyHeadAction
                FK(2).headAction = HeadApcoStatus
                FK(2).Label = "Status"


            Case uicmpa_programmableActionType_t.pre_blue_TOGGLE_ENCRYPTION
                FK(2).actionType = ProxyTorsoAction
                FK(2).torsoAction = RadioEncryption
                FK(2).Label = "Encryption"

        End Select

        Return FK

    End Function

    ''' <summary>
    ''' Tries the slots in the order short press, long press, down, up. The first slot holding a
    ''' torso or head action decides which writer runs. That writer then reads all the slots it
    ''' needs from arrActions itself, so later slots are never dispatched on their own.
    ''' </summary>
    Private Sub SetFunctionKeyToPreBlue(ByRef arrActions As FunctionKeyRawData(), _
                                        tblDestFK As Types.IdbItem, _
                                        tblDestProgActions As Types.IdbItem, _
                                        lngRec As Integer)

        'maps from local blue

        'set processing order so that the first item has highest
        'probablity and reset face menu if necessary
        Dim FNproc(3) As FnKeyActions
        Dim i As Integer
        FNproc(0) = FnKeyActions.actShort
        FNproc(1) = FnKeyActions.actLong
        FNproc(2) = FnKeyActions.actDown
        FNproc(3) = FnKeyActions.actUp

        ' A key whose only action is the digital output pair reaches the writer through the down
        ' slot. SetTorsoActionToPreBlue then sees RadioNoAction on short press and writes the
        ' down/up pair.
        For i = 0 To FNproc.Length - 1
            Select Case arrActions(FNproc(i)).actionType
                Case ProxyNoAction
                    ' Reaching i = 2 means the short-press and long-press slots were also empty.
                    ' Clearing all four IDs here leaves a key with no actions fully unassigned,
                    ' even when the up slot is empty too.
                    If i = 2 Then
                        tblDestFK.Fields("FnKeyDownActionID").ValueLong(lngRec) = 0
                        tblDestFK.Fields("FnKeyUpActionID").ValueLong(lngRec) = 0
                        tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = 0
                        tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngRec) = 0
                    End If
                Case ProxyTorsoAction
                    SetTorsoActionToPreBlue(arrActions, _
                            tblDestFK, _
                            tblDestProgActions, _
                            lngRec)
                    Exit For

                Case ProxyHeadAction
                    SetHeadActionToPreBlue(arrActions, _
                            tblDestFK, _
                            tblDestProgActions, _
                            lngRec)
                    Exit For
            End Select
        Next i

    End Sub

    ''' <summary>
    ''' Rebuilds one key's references in the older layout from torso actions. All four action IDs
    ''' are zeroed first, so IDs left from an earlier write cannot survive. Each new programmable
    ''' action row is appended with AddRecord, and that record number becomes the key's ID.
    ''' </summary>
    Private Sub SetTorsoActionToPreBlue(ByRef arrActions As FunctionKeyRawData(), _
                                                            tblDestFK As Types.IdbItem, _
                                                            tblDestProgActions As Types.IdbItem, _
                                                            lngRec As Integer)

        'set 'no action for up /down
        tblDestFK.Fields("FnKeyDownActionID").ValueLong(lngRec) = 0
        tblDestFK.Fields("FnKeyUpActionID").ValueLong(lngRec) = 0
        tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = 0
        tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngRec) = 0
        Dim lngNewRec As Integer


        Select Case arrActions(FnKeyActions.actShort).torsoAction
            ' With no short-press torso action, the key is rebuilt only from the down/up digital
            ' output pair and a long-press emergency action. Either, both or neither may be
            ' written.
            Case RadioNoAction
                Select Case arrActions(FnKeyActions.actDown).torsoAction
                    Case RadioDigitalOutputLine
                        'set actions to cy+ local
                        lngNewRec = tblDestProgActions.AddRecord()
                        tblDestFK.Fields("FnKeyDownActionID").ValueLong(lngRec) = lngNewRec
                        tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_ACTION_DIGITAL_OUTPUT_LINE

                        tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actDown).param1
                        tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actDown).param2

                        lngNewRec = tblDestProgActions.AddRecord()
                        tblDestFK.Fields("FnKeyUpActionID").ValueLong(lngRec) = lngNewRec
                        tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_ACTION_DIGITAL_OUTPUT_LINE


                        tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actUp).param1
                        tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actUp).param2

                End Select

                Select Case arrActions(FnKeyActions.actLong).torsoAction
                    Case RadioEmergencyMode

                        lngNewRec = tblDestProgActions.AddRecord()
                        tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngRec) = lngNewRec
                        tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_ACTIVATE_EMERGENCY_MODE

                        tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actLong).param1
                        tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actLong).param2
                End Select

            Case RadioScramblerToggle
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_SCRAMBLER_STATUS

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioLowTxPower
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_LOW_POWER_TRANSMIT_MODE

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioMonitor
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_MONITOR

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
                ' Paired actions rebuilt here mirror ConvertMenuActionToBlue: Monitor with Squelch
                ' Override, Group Activity with Nuisance Delete, and Reset Monitor with Call
                ' Cleardown. The long-press row is only added when the long-press slot holds the
                ' matching action.
                Select Case arrActions(FnKeyActions.actLong).torsoAction
                    Case RadioSquelchOverride
                        lngNewRec = tblDestProgActions.AddRecord()
                        tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngRec) = lngNewRec
                        tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_SQUELCH_OVERRIDE

                        tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actLong).param1
                        tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actLong).param2
                End Select

            Case RadioPresetChannel
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_PRESET_CHANNEL

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioPublicAddress
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_PUBLIC_ADDRESS

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioRepeaterTalkaround
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_REPEATER_TALK_AROUND

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioGroupActivity
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_GROUP_ACTIVITY

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
                Select Case arrActions(FnKeyActions.actLong).torsoAction
                    Case RadioNuisanceDelete
                        lngNewRec = tblDestProgActions.AddRecord()
                        tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngRec) = lngNewRec
                        tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_NUISANCE_DELETE

                        tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actLong).param1
                        tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actLong).param2
                End Select

            Case RadioNuisanceDelete
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_NUISANCE_DELETE

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioNetworkPreset
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_NETWORK_FREE_FORM_PRESET_CALL

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioChannelPresetCall
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_CHANNEL_PRESET_CALL

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioSquelchOverride
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_SQUELCH_OVERRIDE

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioEmergencyMode
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_ACTIVATE_EMERGENCY_MODE

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioResetMonitor
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_RESET_MONITOR

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
                Select Case arrActions(FnKeyActions.actLong).torsoAction
                    Case RadioClearDownCall
                        lngNewRec = tblDestProgActions.AddRecord()
                        tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngRec) = lngNewRec
                        tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_CLEARDOWN_CALL

                        tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actLong).param1
                        tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actLong).param2
                End Select

            Case RadioExternalAlert
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_EXTERNAL_ALERT

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioRepeaterAccessTone
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TX_REPEATER_ACCESS_TONE

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioClearDownCall
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_CLEARDOWN_CALL

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioIgnoreTwoTone
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_T99_DECODEING

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            ' The patch request is always written together with a long-press patch release row,
            ' whatever the long-press slot holds.
            Case RadioPatchRequest
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_INITATE_DTMF_PATCH_CALL_REQUEST

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_INITATE_DTMF_PATCH_CALL_RELEASE

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actLong).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actLong).param2

            Case RadioInBandTone
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_SINGLE_INBAND_TONE

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioVoxActivation
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_VOX_ACTIVATION

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioAddressBookCall
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_GLOBAL_PRESET_ACTIVATION

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

                'setting which defined here does not exist in CY+
            Case RadioCallQueuing
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_CALL_QUEUING

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
            Case RadioDoNotDisturb
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_DO_NOT_DISTURB

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioPresetCall
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_MPT_PRESET_CALL

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
            Case RadioSwitchMode
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONVENTIONAL_MPT_MODE

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioGpsDataDisplay
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_GPS_DATA_DISPLAY

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
            Case RadioZonesDecrement
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_APCO_ZONES_DECREMENT

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
            Case RadioZonesIncrement
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_APCO_ZONES_INCREMENT

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
            Case RadioPriorityCall
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_APCO_PRIORITY_CALL

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case RadioEncryption
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_ENCRYPTION

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

        End Select
    End Sub

    ''' <summary>
    ''' Head counterpart of SetTorsoActionToPreBlue. It clears all four IDs, then writes the
    ''' short-press head action. Only Backlighting Timer can add a second, long-press row, for
    ''' Continuous Backlighting.
    ''' </summary>
    Private Sub SetHeadActionToPreBlue(ByRef arrActions As FunctionKeyRawData(), _
                                       tblDestFK As Types.IdbItem, _
                                       tblDestProgActions As Types.IdbItem, _
                                       lngRec As Integer)

        'set 'no action for up /down
        tblDestFK.Fields("FnKeyDownActionID").ValueLong(lngRec) = 0
        tblDestFK.Fields("FnKeyUpActionID").ValueLong(lngRec) = 0
        tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = 0
        tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngRec) = 0
        Dim lngNewRec As Integer

        Select Case arrActions(FnKeyActions.actShort).headAction

            Case HeadSilentOp
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_SILENT_MODE

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case HeadQuietOp
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_QUIET_MODE

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
            Case HeadAudibleIndLevel
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_AUDIBLE_INDICATOR_LEVEL

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
            Case HeadContinuousBacklight
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONTINUOUS_BACKLIGHTING

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case HeadConfidenceTone
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONFIDENCE_TONES

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
            Case HeadConfidenceToneLevel
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONFIDENCE_TONE_LEVEL

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case HeadBacklightTimer
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_ACTIVATE_BACKLIGHTING

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
                If arrActions(FnKeyActions.actLong).headAction = HeadContinuousBacklight Then
                    lngNewRec = tblDestProgActions.AddRecord()
                    tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngRec) = lngNewRec
                    tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_TOGGLE_CONTINUOUS_BACKLIGHTING

                    tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actLong).param1
                    tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actLong).param2
                End If
            Case HeadLockUi
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_LOCK_UI

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case HeadApcoKeypadLock
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_APCO_KEYPAD_LOCK_TOGGLE

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

            Case HeadApcoLoneWorker
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_APCO_LONEWORKER_TOGGLE

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
            Case HeadApcoCallQueue
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_APCO_CALL_QUEUE

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
            Case HeadApcoIndividualCall
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_APCO_INDIVIDUAL_CALL

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
            Case HeadApcoMessage
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_APCO_MESSAGE_TX

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2
            Case HeadApcoStatus
                lngNewRec = tblDestProgActions.AddRecord()
                tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngRec) = lngNewRec
                tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRec) = uicmpa_programmableActionType_t.pre_blue_APCO_STATUS_UPDATE_TX

                tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param1
                tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRec) = arrActions(FnKeyActions.actShort).param2

        End Select
    End Sub

    ''' <summary>
    ''' Allows at most one key to point at a scan group that is not a general flexiscan. On the
    ''' second such key it reports both key numbers and returns False.
    ''' </summary>
    Public Function FormValFlexiScanKeys(objTier As Types.Itier) As Boolean
        'validates if the two keys are setting the same scan/zone
        Dim lngFirstFunctionKey As Integer, lngJ As Integer, strErrMsg As String = String.Empty

        lngFirstFunctionKey = 0
        For lngJ = 1 To objTier.CurrentProvider.Items(15).RecordCount
            If KeyIsFlexiscan(objTier, lngJ) Then
                If lngFirstFunctionKey = 0 Then
                    lngFirstFunctionKey = lngJ
                Else
                    '/* If we already had a flex key then failed */
                    If IsApcoProgTier(objTier.CurrentTierInfo.TierName) Then
                        strErrMsg = Resources.FunctionKeys_Tk0_And_Tk1_HaveBothBeenSetToBackgroundinzoneOrTalkgroupScanGroupsOnlyOneFunctionKeyCan
                    Else
                        strErrMsg = Resources.FunctionKeys_Tk0_And_Tk1_HaveBothBeenSetToBackgroundScanGroupsOnlyOneFunctionKeyCanBeAssignedToABack
                    End If
                    objTier.Messenger.MsgBox(strErrMsg, vbExclamation, lngFirstFunctionKey.ToString(), lngJ.ToString())
                    Return False
                End If
            End If
        Next lngJ

        Return True
    End Function

    ''' <summary>
    ''' True when the key holds group scan or nuisance delete and edit, and either its Parameter1 is
    ''' InZone or the group it names has a non-general scan type. Keys with other actions, or groups
    ''' found in neither table, give False.
    ''' </summary>
    Private Function KeyIsFlexiscan(objTier As Types.Itier, lngKeyNumber As Integer) As Boolean
        Dim strFnKey As String = String.Empty, _
            strFkParam1 As String = String.Empty, _
            strFkParam2 As String = String.Empty, _
            lngFunctionPropery As Integer, _
            lngScanAreaProp As Integer, _
            lngScanGroupProp As Integer, _
            lngZoneSet As Integer

        KeyIsFlexiscan = False

        With objTier.CurrentProvider
            strFnKey = "FunctionKey" & lngKeyNumber
            strFkParam1 = "FK" & lngKeyNumber & "Parameter1"
            strFkParam2 = "FK" & lngKeyNumber & "Parameter2"


            If .DoesFieldExist("1099." & strFnKey) Then
                lngFunctionPropery = .Field("1099." & strFnKey).ValueLong(1)
                If lngFunctionPropery = pcapps_functionKey_t.PCAPPS_FK_GRP_SCAN_ACTIVITY Or lngFunctionPropery = pcapps_functionKey_t.PCAPPS_FK_SCAN_NUISANCE_DELETE Then
                    If objTier.CurrentProvider.Field("1099." & strFkParam1).ValueString(1) = Resources.InZone Then
                        Return True
                    End If
                    ' CInt throws if Parameter1 is neither InZone nor numeric.
                    lngScanAreaProp = CInt(objTier.CurrentProvider.Field("1099." & strFkParam1).ValueString(1))
                    lngScanGroupProp = objTier.CurrentProvider.Field("1099." & strFkParam2).ValueLong(1)

                    'get zone set from function key zone
                    lngZoneSet = .Items(16).FindMatch(New String() {"ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI"}, New Object() {lngScanAreaProp, lngScanGroupProp}, 0)

                    If lngZoneSet > 0 Then
                        'get type of zone scan for the provided zone - general/talkgroup/background
                        KeyIsFlexiscan = (.Items(16).Fields("ScanType").ValueLong(lngZoneSet) <> pcapps_groupFlexiScanType.PCAPPS_GRP_SCAN_FLEXSCAN_GENERAL)
                    Else
                        lngZoneSet = .Items(1016).FindMatch(New String() {"ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI"}, New Object() {lngScanAreaProp, lngScanGroupProp}, 0)
                        If lngZoneSet > 0 Then
                            'get type of zone scan for the provided zone - general/talkgroup/background
                            KeyIsFlexiscan = (.Items(1016).Fields("ScanType").ValueLong(lngZoneSet) <> pcapps_groupFlexiScanType.PCAPPS_GRP_SCAN_FLEXSCAN_GENERAL)
                        End If
                    End If
                End If
            End If
        End With

    End Function

    ''' <summary>
    ''' Validation before writing. Stops at the first key that fails: a preset channel key with no
    ''' visible channel, or a lone worker key rejected by the lone worker tier.
    ''' </summary>
    Public Function FinalValidateFunctionKeys(tier As Types.Itier) As Boolean
        Dim strFkHolder As String = String.Empty, _
            lngS As Integer, _
            lngFunctionPropery As Integer, _
            fldFnKey As Types.IdbItem, _
            blnApcoCustomProg As Boolean

        Dim strMsg As String = String.Empty

        fldFnKey = tier.CurrentProvider.Items(1099)

        Dim blnEmptyChannels As Boolean
        Dim tbl5 As Types.IdbItem, lngT As Integer

        With tier.CurrentProvider
            '/* check funtion keys definitions */
            For lngS = 1 To .Items(15).RecordCount
                strFkHolder = "FunctionKey" & lngS

                If fldFnKey.Fields.Exists(strFkHolder) Then
                    lngFunctionPropery = fldFnKey.Fields(strFkHolder).ValueLong(1)

                    '/* preset channel check under Fn key validation */
                    If lngFunctionPropery = pcapps_functionKey_t.PCAPPS_FK_PRESET_CHAN Then
                        ' A preset channel key needs at least one channel with HiddenChannel 0. An
                        ' empty channel table therefore also fails.
                        blnEmptyChannels = (True)

                        tbl5 = .Items(5)
                        For lngT = 1 To tbl5.RecordCount
                            If tbl5.Fields("HiddenChannel").ValueLong(lngT) = 0 Then
                                blnEmptyChannels = False
                                Exit For
                            End If
                        Next lngT
                        tbl5 = Nothing

                        If blnEmptyChannels Then
                            strMsg = Resources.PresetChannelCannotBeAssignedToAFunctionKeyIfThereAreNoVisibleChannelsPleaseReconfigureTheFunctionKe
                            tier.Messenger.MsgBox(strMsg, vbExclamation)
                            Return False
                        End If
                    End If

                End If


                If lngFunctionPropery = pcapps_functionKey_t.PCAPPS_APCO_LONEWORKER_TOGGLE Then
                    'validate if the current function key (proposed/new) is different than from existing lone worker record
                    Dim lwTier = gobjLocalTier.LoneWorker
                    Dim lwRecordNumber = GetLoneWorkerRecordNumber(tier, lngS)
                    ' The enum text for the lone worker action is passed so the lone worker tier
                    ' can compare it with its own record.
                    Dim fkParameter = .Field(strFkHolder).GetEnumString(pcapps_functionKey_t.PCAPPS_APCO_LONEWORKER_TOGGLE)
                    Dim blnFnKeyIsTheSameAsInLoneWorkerTier = lwTier.FinalValidateLoneWorkerFunctionKey(tier, lwRecordNumber, fkParameter)
                    If Not blnFnKeyIsTheSameAsInLoneWorkerTier Then
                        Return False
                    End If
                End If

            Next lngS
        End With

        If blnApcoCustomProg Then
            FinalValidateCustomFunctionKeyLabels(tier)
        End If

        Return True


    End Function

    ''' <summary>
    ''' Runs before writing. Custom labels are saved first. Then the one virtual custom press
    ''' duration is spread over the per-key duration fields of both the torso and head key tables.
    ''' </summary>
    Public Sub OnPrewriteProcessing(objTier As Types.Itier)
        'writes all functions keys properies to head
        'writes custom labels to disk

        Dim fldFnKey As Types.IdbItem
        Dim lngS As Integer
        Dim blnEnableCustomPressDuration As Boolean
        Dim objHead As Types.IdbPartition, objTorso As Types.IdbPartition
        Dim tblItem As Types.IdbItem

        objTorso = objTier.CurrentProvider.TorsoPartition
        objHead = objTier.CurrentProvider.HeadPartition

        '/* retrieve custom function key button labels. */
        OnPreWriteCustomFunctionKeyLabels(objTier)

        '/* enable custom time for key press where user set it to be defaulted */
        fldFnKey = objTier.CurrentProvider.Items(1099)

        ' The second "=" is a comparison, so the flag is True only when the virtual enable field
        ' is exactly 1.
        blnEnableCustomPressDuration = fldFnKey.Fields("DSDBM_VIRTUAL_FN_KEY_ENABLE_CUSTOM_KEYPRESS_DURATION_1").ValueLong(1) = 1

        ' The same values are written into the torso and head key tables. Both are walked using
        ' the torso record count, so the two tables must hold the same number of key records.
        For Each tblItem In {objTorso.Items(15), objHead.Items(15)}

            For lngS = 1 To objTorso.Items(15).RecordCount
                ' Only keys holding action 8 receive the custom duration and enable flag. Every
                ' other key is disabled and given the default duration, so no key keeps a duration
                ' it no longer uses.
                If fldFnKey.Fields("FunctionKey" & lngS).ValueLong(1) = 8 Then
                    tblItem.Fields("DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION").ValueLong(lngS) = If(blnEnableCustomPressDuration, 1, 0)
                    tblItem.Fields("DSDBM_FN_KEY_CUSTOM_PRESS_DURATION").ValueLong(lngS) = fldFnKey.Fields("DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1").ValueLong(1)
                Else
                    tblItem.Fields("DSDBM_FN_KEY_ENABLE_CUSTOM_PRESS_DURATION").ValueLong(lngS) = 0
                    tblItem.Fields("DSDBM_FN_KEY_CUSTOM_PRESS_DURATION").ValueLong(lngS) = fldFnKey.Fields("DSDBM_VIRTUAL_FN_KEY_CUSTOM_KEYPRESS_DURATION_1").DefaultValueLong
                End If
            Next lngS

        Next

    End Sub

    ''' <summary>
    ''' Clears the keypad lock on the right selection key when the 3-way selector assignment on
    ''' record 1 is 2 or 3, or when the LSK access menu is 18. Otherwise the setting is left as it
    ''' is, never set to 1.
    ''' </summary>
    Public Sub SetKeypadLockOnRskBackardCompatability(objDestProvider As Types.Iprovider)

        '/* If we have an RSK or 3 way selecter we do not need to apply keypad lock to the RSK */
        Dim obHead = objDestProvider.HeadPartition
        Dim needKeypadLockOnRsk As Boolean = False
        Dim fldTmp As Types.IdbField

        ' The selector check only runs when item 220 exists. The LSK check below always runs.
        If objDestProvider.Items.Exists(220) Then
            fldTmp = objDestProvider.Items(220).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT")
            If fldTmp.ValueLong(1) = 2 Or fldTmp.ValueLong(1) = 3 Then 'RSK disabled
                needKeypadLockOnRsk = True
            End If
            fldTmp = Nothing
        End If

        fldTmp = obHead.Items(83).Fields("DSDBM_CONV_LSK_ACCESS_MENU")
        If fldTmp.ValueLong(1) = 18 Then
            needKeypadLockOnRsk = True
        End If
        fldTmp = Nothing

        If needKeypadLockOnRsk Then
            obHead.Items(38).Fields("DSDBM_KEYPAD_LOCK_RSK").ValueLong(1) = 0
        End If
    End Sub


    ''' <summary>
    ''' FindLong returns -1 when no network has the emergency impolite setting disabled. Any other
    ''' result shows the warning. This never blocks the key.
    ''' </summary>
    Private Sub DisplayPriorityCallWarningIfRequired(tier As Types.Itier)
        With tier.CurrentProvider
            If (.Items(200).Fields("DSDBM_APCO_EMERG_IMPOLITE").FindLong(pcapps_apco_enablement_e.PCAPPS_APCO_DISABLED) <> -1) Then
                tier.Messenger.MsgBox(Resources.OneOrMoreNetworksDoNotHavePriorityCallEnabled, vbExclamation)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns the lookup used to fill a parameter combo for the key named by uiid. It returns
    ''' Nothing for actions and parameter numbers not handled here.
    ''' </summary>
    Public Function GetParametersRelationship(provider As Types.Iprovider, uiid As String, foreignRecordNumber As Integer) As Types.ForeignKeyRelationship
        Dim retVal As Types.ForeignKeyRelationship = Nothing
        Dim fkNumber = GetFunctionKeyIndexByUiid(uiid)
        Dim fpNumber = GetFunctionKeyParameterIndexByUiid(uiid)

        Dim fkProgrammableActionType = provider.Field(FunctionKeyUiids(fkNumber)).ValueLong(1)
        Select Case fkProgrammableActionType
            Case pcapps_functionKey_t.PCAPPS_FK_PRESET_CHAN
                If fpNumber = 1 Then
                    retVal = New Types.ForeignKeyRelationship(1119, "ZoneId", "ZoneLabel", True)
                ElseIf fpNumber = 2 Then
                    ' For preset channel, parameter 2 lists the channels of the zone chosen in
                    ' parameter 1 of the same record. Integer.Parse throws if that parameter is
                    ' not a number.
                    Dim zoneRecordNumber = Integer.Parse(provider.Field(FunctionParam1Uiids(fkNumber)).ValueString(foreignRecordNumber))
                    retVal = gobjLocalTier.Channels.GetChannelInZoneRelationship(zoneRecordNumber, True)
                End If
            Case pcapps_functionKey_t.PCAPPS_FK_GRP_SCAN_ACTIVITY, pcapps_functionKey_t.PCAPPS_FK_SCAN_NUISANCE_DELETE
                If fpNumber = 1 Then
                    ' Parameter 1 offers only zones that have at least one scan group whose type
                    ' is not a talkgroup scan.
                    Dim zoneFilter As System.Func(Of Types.Iprovider, Integer, Boolean) = _
                        Function(providerParam As Types.Iprovider, recordNumber As Integer)
                            Dim zonesItem = providerParam.Items(1119)
                            Dim groupItem = providerParam.Items(1016)
                            Dim zoneId = zonesItem.Fields("ZoneId").ValueLong(recordNumber)

                            Dim linq = From groupRecordNumber In groupItem.RecordNumbers
                                       Where groupItem.Fields("ZoneId").ValueLong(groupRecordNumber) = zoneId
                                       Where groupItem.Fields("ScanType").ValueLong(groupRecordNumber) <> pcapps_groupFlexiScanType.PCAPPS_GRP_SCAN_FLEXSCAN_TALKGROUP
                                       Select groupRecordNumber

                            Return linq.Any
                        End Function
                    retVal = New Types.ForeignKeyRelationship(1119, "ZoneId", "ZoneLabel", True, zoneFilter)
                ElseIf fpNumber = 2 Then
                    ' Parameter 2 offers the groups of the zone chosen in parameter 1 that are not
                    ' talkgroup scans. With InZone chosen, no group is offered.
                    Dim groupFilter As System.Func(Of Types.Iprovider, Integer, Boolean) = _
                        Function(providerParam As Types.Iprovider, recordNumber As Integer)
                            ' The filter reads parameter 1 each time it runs, so it follows later
                            ' changes to that field rather than the value at creation.
                            Dim fkValue As String = providerParam.Field(FunctionParam1Uiids(fkNumber)).ValueString(foreignRecordNumber)
                            If (fkValue = Resources.InZone) Then
                                Return False
                            Else
                                Dim groupItem = providerParam.Items(1016)
                                If (groupItem.Fields("ZoneId").ValueLong(recordNumber) <> Convert.ToInt32(fkValue) OrElse groupItem.Fields("ScanType").ValueLong(recordNumber) = pcapps_groupFlexiScanType.PCAPPS_GRP_SCAN_FLEXSCAN_TALKGROUP) Then
                                    Return False
                                Else
                                    Return True
                                End If
                            End If
                        End Function
                    retVal = New Types.ForeignKeyRelationship(1016, "DSDBM_GROUP_GROUP_NUMBER_UI", "GroupLabel", True, groupFilter)
                End If
        End Select

        Return retVal
    End Function

    ''' <summary>
    ''' Adds InZone at the top of the parameter 1 combo for scan actions, only while an in-zone scan
    ''' group exists. The same text is used as both value and display.
    ''' </summary>
    Public Sub ModifyParametersCombos(provider As Types.Iprovider, uiid As String, recordNumber As Integer, comboItems As Types.ComboItems)
        Dim fkNumber = GetFunctionKeyIndexByUiid(uiid)
        Dim fpNumber = GetFunctionKeyParameterIndexByUiid(uiid)
        If fpNumber = 1 Then
            Dim fkProgrammableActionType = provider.Field(FunctionKeyUiids(fkNumber)).ValueLong(recordNumber)
            Select Case fkProgrammableActionType
                Case pcapps_functionKey_t.PCAPPS_FK_GRP_SCAN_ACTIVITY, pcapps_functionKey_t.PCAPPS_FK_SCAN_NUISANCE_DELETE
                    'inzone check
                    If gobjLocalTier.ScanGroups.InZoneScanGroupExists(provider) Then
                        comboItems.Insert(0, Resources.InZone, Resources.InZone)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The parameter (1 or 2) that a key parameter UIID names: "FK7Parameter2" gives 2. Any other UIID
    ''' gives 0.
    ''' </summary>
    Public Function GetFunctionKeyParameterIndexByUiid(ByVal uiid As String) As Integer
        Return CInt(Val(System.Text.RegularExpressions.Regex.Match(uiid, "^FK\d+Parameter(\d+)$", System.Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value))
    End Function

    ''' <summary>
    ''' Sets every function key (short or long press) that holds the action to no action. True when one
    ''' was changed.
    ''' </summary>
    Public Function ResetFunctionKeyActionToNone(ByVal provider As Types.Iprovider, ByVal action As pcapps_functionKey_t) As Boolean
        Dim changed As Boolean = False
        For Each row In Garteno.DataSchema.ProviderExtensions.Torso(provider).DSDBM_FUNCTION_KEYS_UI
            If row.DSDBM_PRIMARY_ACTION = action Then
                row.DSDBM_PRIMARY_ACTION = pcapps_functionKey_t.PCAPPS_FK_NONE
                changed = True
            End If
            If row.DSDBM_LONGPRESS_ACTION = action Then
                row.DSDBM_LONGPRESS_ACTION = pcapps_functionKey_t.PCAPPS_FK_NONE
                changed = True
            End If
        Next
        Return changed
    End Function

End Class
