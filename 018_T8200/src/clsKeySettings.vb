Imports DorteTia.VB6Library
Imports ComVectorLib1
Imports Garteno.Utilities
Imports Types
Imports XpaCore
Imports XpaCore.CommonTier

Public Class clsKeySettings

   Inherits clsKeySettingsBase

#Region " Protected/Private Declarations "

   Protected Overrides ReadOnly Property UniqueFunctionKeyActions As IEnumerable(Of Integer)
      Get
         ' An empty array; no actions are listed here for this model.
         Return New Integer() {}

      End Get
   End Property

#End Region

#Region " Private Enums"

   ''' <summary>
   ''' Action codes of the older layout. A stored ProgrammableActionType is one less than its member
   ''' here. ConvertToDb26 adds 1 before matching, and SetHeadActionToDB25 and SetTorsoActionToDB25
   ''' write the member value minus 1. For example, silent operation is stored as 0 and read back as
   ''' 0 + 1 = eFKSilentOperation.
   ''' </summary>
   Private Enum Db25FunctionKeyMapping As Integer
      eFKNone
      eFKSilentOperation
      eFKQuietOperation
      eFKAudibleIndicatorsVolume
      eFKBacklightOnOff
      eFKEncryption
      eFKKeypressTonesOnOff
      eFKKeypressTonesVolume
      eFKLowPowerTransmit
      eFKMonitor
      eFKPresetChannel
      eFKPublicAddress
      eFKRepeaterTalkAround
      eFKGroupActivity
      eFKNuisanceDelete
      eFKNetworkFreeFormPresetCalls
      eFKChannelPresetCall
      eFKSquelchOverride
      eFKEmergencyCall
      eFKBacklightTimer
      eFKResetMonitor
      eFKActionDigitalOutputLine
      eFKExternalAlert
      eFKPinEntry
      eFKRepeaterAccessToneTx
      eFKCallCleardown
      eFKActionDigitalOutputCode
      eFKType99Decoding
      eFKDTMFPatchCallRequest
      eFKDTMFPatchCallRelease
      eFKSIBT
      eFKVOXActivation
      eFKGlobalPreset
      eFKToggleConvMptMode
      eFKCallQueuing
      eFKDoNotDisturb
      ''' <summary>
      ''' The explicit 40 leaves 36 to 39 unused, which puts eFKMptPresetCall at 41 and
      ''' eFKSendGPSPos at 42. SetTorsoActionToDB25 writes 40 for uicmpa_radioMptPresetCall, and
      ''' that reads back as 40 + 1 = eFKMptPresetCall. Renumbering or inserting any member shifts
      ''' every later code and breaks conversion in both directions.
      ''' </summary>
      eFKRouteAudioBothRadios = 40
      eFKMptPresetCall
      eFKSendGPSPos
   End Enum

#End Region

#Region " Public Interface "

   Public Sub GetT8200FKParameter1(Provider As Iprovider, UIID As String, RecordNr As Integer, xComboItems As List(Of String))
      '---
      ' used for T8200 specific FK parameters
      '
      ' this function will check the FK type for FK combo
      ' types which require extra information. These FK combos will
      ' have parameter1 interpreted in a special way.
      '+++
      Dim lngFnKeyValue As Integer = 0
      Dim sAssig As String = "FunctionKey" & GetFunctionKeyNumberByUiid(UIID)
      Dim strSequence As String = String.Empty

      lngFnKeyValue = Provider.Field(sAssig).ValueLong(1) ' action value for the FunctionKey

      Select Case lngFnKeyValue

         Case 20 'pcapps_FIX_STATION
            gobjLocalTier.ZoneUtilities.GetZones(Provider, xComboItems, False, False, False, False)

         Case 10, 30            ' pcapps_SCAN_ACTIVITY_1  pcapps_GROUP_SCAN
            gobjLocalTier.ZoneUtilities.GetZones(Provider, xComboItems, True, True, True, False)

         Case 8, 60, 61  ' emergency keys
            ' Item 0 is overwritten, so the list must already hold at least one entry.
            xComboItems(0) = TerminalSupportSoftwareResources.Properties.Resources.NonStealth

         Case 7, 17, 36       ' pcapps_HARDWIRED_PRESET, pcapps_FREE_FORM_PRESET,pcapps_MPT_PRESET_CALL
            'presets using indexes 0, 1, 2, 3 values
            xComboItems(0) = TerminalSupportSoftwareResources.Properties.Resources.Preset1
            xComboItems.Add(TerminalSupportSoftwareResources.Properties.Resources.Preset2)
            xComboItems.Add(TerminalSupportSoftwareResources.Properties.Resources.Preset3)
            xComboItems.Add(TerminalSupportSoftwareResources.Properties.Resources.Preset4)

         Case 19             ' pcapps_SEQUENCE
            xComboItems.Clear()
            strSequence = TerminalSupportSoftwareResources.Properties.Resources.Sequence
            For i As Integer = 0 To 3
               ' Gives the Sequence text followed by 1 through 4.
               xComboItems.Add(strSequence & Space(1) & (i + 1))
            Next

         Case 32        ' pcapps_CALL_GLOBAL_PRESET
            With Provider.Items(80)
               Dim lngRecordCount As Integer = .RecordCount
               xComboItems.Clear()
               ' Records are one-based; the combo lists every address book name in record order.
               For i As Integer = 1 To lngRecordCount
                  xComboItems.Add(.Fields("DSDBM_GLOBAL_PRESET_NAME").ValueString(i))
               Next
            End With
      End Select
   End Sub

   ''' <summary>
   ''' Checks a new value for a key and returns False to reject it. Some branches also write
   ''' parameters back or show a message. When no branch returns, the result is bDisplayMessage,
   ''' which is False only after a message has been shown.
   ''' </summary>
   Public Function ValidateFunctionKeys(tier As Itier, delegateTier As Itier, uiid As String, value As Integer, recordNr As Integer) As Boolean
      Dim strLabel As String
      Dim bDisplayMessage As Boolean
      Dim blnValidate As Boolean
      Dim lngRec As Integer
      Dim lngResult As Integer
      Dim lngSelectedZoneId As Integer
      Dim lngSelectedChannelId As Integer

      lngResult = GetFunctionKeyNumberByUiid(uiid)
      lngRec = GetFunctionKeyIndexByUiid(uiid)

      Dim objFnParam1Field As IdbField = tier.CurrentProvider.Field(FunctionParam1Uiids(lngRec))
      Dim strFnPram1 As String
      Dim objFnParam2Field As IdbField = tier.CurrentProvider.Field(FunctionParam2Uiids(lngRec))
      strFnPram1 = objFnParam1Field.ValueString(recordNr)

      ' S+8230
      Dim lngFnParam2 As Integer = objFnParam2Field.ValueLong(recordNr)
      strLabel = tier.Messenger.GetFieldLabel(uiid)
      ' END S+8230
      bDisplayMessage = True

      'Emergency keys of the trunked keys are not validated here
      If Not IsConventionalOrP25FunctionKey(uiid) Then
         Select Case value
            Case 8, 60, 61
               blnValidate = False
            Case Else
               blnValidate = True
         End Select
      Else
         blnValidate = True
      End If

      If blnValidate Then
         If Not delegateTier.Validator.ValidatingByUIID(uiid, CObj(value), recordNr) Then
            Return False
         End If
      End If

      Select Case value
         Case 0
            Dim tblIO As IdbItem
            Dim lngRow As Integer
            Dim blnDigitalOKFn As Boolean
            If Not tier.ProgIODefinitions Is Nothing Then
               tblIO = tier.CurrentProvider.Items(1108)
               ' Keys 7 to 12 map onto the same pin labels as keys 1 to 6; for example, key 8
               ' gives "FN2_KEY".
               Dim strPinLabel As String = "FN" & If(lngResult > 6, lngResult - 6, lngResult).ToString() & "_KEY"
               For lngRow = 1 To tblIO.RecordCount
                  ' A digital IO line driving this key's action blocks setting the key to None.
                  ' This applies only when the line's op mode covers this key's mode, trunked or
                  ' conventional, or covers all modes.
                  If (StrComp(tblIO.Fields("Action").ValueString(lngRow), tier.ProgIODefinitions.GetDigitalIOActionNameByKey(strPinLabel, True), vbBinaryCompare) = 0) Then
                     ' Check if the Action of DigitalPin is same as the FN Key
                     If Not IsConventionalOrP25FunctionKey(uiid) Then
                        blnDigitalOKFn = tblIO.Fields("DSDBM_DIGIO_OP_MODE").ValueLong(lngRow) = rdclcm_uiOpMode_t.rdclcm_uiTrunked Or tblIO.Fields("DSDBM_DIGIO_OP_MODE").ValueLong(lngRow) = rdclcm_uiOpMode_t.rdclcm_uiAll
                     Else
                        blnDigitalOKFn = tblIO.Fields("DSDBM_DIGIO_OP_MODE").ValueLong(lngRow) = rdclcm_uiOpMode_t.rdclcm_uiConventional Or tblIO.Fields("DSDBM_DIGIO_OP_MODE").ValueLong(lngRow) = rdclcm_uiOpMode_t.rdclcm_uiAll
                     End If
                     If blnDigitalOKFn Then
                        ' S+8117
                        Dim strMsg As String = TerminalSupportSoftwareResources.Properties.Resources.CannotUnassignFunction_Tk0_AsDigitalIoLine_Tk1_IsSetTo_Tk2_

                        tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strLabel, tblIO.Fields("Pin").ValueString(lngRow), tblIO.Fields("Action").ValueString(lngRow))

                        bDisplayMessage = False
                        Exit For
                     End If
                  End If
               Next
            End If

         Case 10, 30            ' pcapps_SCAN_ACTIVITY_1  pcapps_GROUP_SCAN
            'Check for availability of a scan group for function key
            Dim objScanGroupResult As ScanGroupResult
            objScanGroupResult = ValidateScanGroupAvailabilityForFunctionKey(tier, lngResult.ToString, True)
            If objScanGroupResult.Success = False Then
               'Go back to the original values for command function and sub command function
               objFnParam1Field.ValueString(1) = strFnPram1
               objFnParam2Field.ValueLong(1) = lngFnParam2
               Return False
            End If
            ' V.11.0 S+10366: Configuring a FK for Scanning whilst a Scan Sw/Sel is configured is not allowed.
            If tier.CurrentProvider.Items.Exists(220) AndAlso tier.CurrentProvider.Items(220).Fields("DSDBM_3WAY_SELECTOR_ASSIGNMENT").ValueLong(1) = 5 Then
               tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotAssignFunctionKeyToScanningAsThe3WaySelectorHasAlreadyBeenAssigned, MsgBoxStyle.Exclamation)
               objFnParam1Field.ValueString(1) = "0"
               objFnParam2Field.ValueLong(1) = 0
               Return False
            End If
            ' END V.11.0 S+10366

         Case 32        ' pcapps_CALL_GLOBAL_PRESET
            Dim tblAddressBook As IdbItem
            Dim lngNoOfRecs As Integer
            tblAddressBook = tier.CurrentProvider.Items(80)
            lngNoOfRecs = tblAddressBook.RecordCount
            If lngNoOfRecs = 0 Then
               tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.ThereAreNoAddressBookEntriesDefinedAddAnEntryInTheAddressBookFormToSelectThisOptionForAFunctionKey, MsgBoxStyle.Exclamation)
               Return False
            End If
            ' Parameter 1 defaults to the first address book entry's name.
            objFnParam1Field.ValueString(1) = tblAddressBook.Fields("DSDBM_GLOBAL_PRESET_NAME").ValueString(1)

         Case 20 'pcapps_FIX_STATION
            ' Having no visible channel rejects the value; here the call is only used as a test.
            If Not gobjLocalTier.ZoneChannels.FirstVisibleChannel(tier.CurrentProvider, lngSelectedZoneId, lngSelectedChannelId) Then
               tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.PresetChannelCannotBeAssignedToAFunctionKeyIfThereAreNoVisibleChannelsPleaseCreateAtLeastOneVisibleC, MsgBoxStyle.Exclamation)
               bDisplayMessage = False
            End If

         Case 8, 60, 61
            ' S+7690
            ' A user was able to assign a channel to a function key even though there were no visible channels.
            ' The cause of this was no validation for these values when being assigned manually.
            If IsConventionalOrP25FunctionKey(uiid) Then
               Return True
            Else
               Return gobjLocalTier.FleetParameters.OnAssignEmergencyModeFunctionKey(tier.CurrentProvider, tier.Messenger)
            End If

         Case 12, 13
            Return gobjLocalTier.Tones.OnAssignKeypressToneFunctions(tier.CurrentProvider, value, Me, tier.Messenger)

         Case 50
            Dim lngLoneWorkerRecNum As Integer

            With gobjLocalTier.LoneWorker
               If Not IsConventionalOrP25FunctionKey(uiid) Then
                  ' The lone worker record is chosen by the key's mode.
                  lngLoneWorkerRecNum = .GetTrunkedRecordNumber(tier.CurrentProvider)
               Else
                  lngLoneWorkerRecNum = .GetConventionalOrP25RecordNumber(tier.CurrentProvider)
               End If

               Return .ValidateLoneWorkerIsSelectable(tier, lngLoneWorkerRecNum)
            End With

         Case 80, 81, 82, 83
            'S+9178 Validation to check if USE_ZONE_WORKGROUP_UI is enabled for common call, channel call, all call and channel all call.

            Dim tblMptConfig As IdbItem = tier.CurrentProvider.Items(148)
            ' 0 means the workgroup UI option is off, which rejects values 80 to 83.
            If tblMptConfig.Fields("DSDBM_MPT_USE_ZONE_WORKGROUP_UI").ValueLong(1) = 0 Then
               tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.UseWorkgroupUIRequiredForFunctionKey, MsgBoxStyle.Exclamation)
               Return False
            Else
               Return True
            End If

      End Select
      Return bDisplayMessage
   End Function

   ''' <summary>
   ''' Sets default parameters once a key's value is accepted. Conventional and P25 keys get both
   ''' parameters. Other keys only get parameter 1, so their parameter 2 is left as it was.
   ''' </summary>
   Public Sub FunctionKeysValidated(provider As Iprovider, messenger As ITransMessage, uiid As String, recordNumber As Integer)
      Dim lngRec As Integer = GetFunctionKeyIndexByUiid(uiid)
      Dim lngFnKeyValue As Integer

      Dim objParameter1Field As IdbField = provider.Field(FunctionParam1Uiids(lngRec))
      Dim objParameter2Field As IdbField = provider.Field(FunctionParam2Uiids(lngRec))
      lngFnKeyValue = provider.Field(uiid).ValueLong(recordNumber)
      Dim lngChannelId As Integer
      Dim lngZoneId As Integer

      If IsConventionalOrP25FunctionKey(uiid) = True Then
         Select Case lngFnKeyValue
            Case 20
               ' The result is not checked; zone and channel take whatever the call leaves in
               ' them.
               gobjLocalTier.ZoneChannels.FirstVisibleChannel(provider, lngZoneId, lngChannelId)
               objParameter1Field.ValueString(recordNumber) = lngZoneId.ToString
               objParameter2Field.ValueLong(recordNumber) = lngChannelId
            Case 30, 10
               Dim objInZoneGroupInfo As ScanGroupResult
               objInZoneGroupInfo = gobjLocalTier.ScanGroups.GetFirstGroup(provider, True)
               objParameter1Field.ValueString(recordNumber) = objInZoneGroupInfo.ZoneId
               objParameter2Field.ValueLong(recordNumber) = objInZoneGroupInfo.GroupNumber

            Case 8, 60, 61
               'Set Labels when Function Key Values Changed
               objParameter1Field.ValueString(recordNumber) = TerminalSupportSoftwareResources.Properties.Resources.NonStealth
               objParameter2Field.ValueLong(recordNumber) = 0

            Case 17, 7
               objParameter1Field.ValueString(recordNumber) = TerminalSupportSoftwareResources.Properties.Resources.Preset1
               objParameter2Field.ValueLong(recordNumber) = 0

            Case 19
               objParameter1Field.ValueString(recordNumber) = TerminalSupportSoftwareResources.Properties.Resources.Sequence1
               objParameter2Field.ValueLong(recordNumber) = 0

            Case 78 'S+8936
               gobjLocalTier.Clock.OnFunctionKeyOrMenuItemEnabled(provider, messenger)
               objParameter1Field.ValueString(recordNumber) = "0"
               objParameter2Field.ValueLong(recordNumber) = 0

            Case Else
               objParameter1Field.ValueString(recordNumber) = "0"
               objParameter2Field.ValueLong(recordNumber) = 0

         End Select
      Else
         Select Case lngFnKeyValue
            Case 36    ' S+9232
               objParameter1Field.ValueString(recordNumber) = TerminalSupportSoftwareResources.Properties.Resources.Preset1
            Case Else
               objParameter1Field.ValueString(recordNumber) = "0"
         End Select
      End If
   End Sub

   Public Function IsParameter1InZone(provider As Iprovider, keyNum As Integer) As Boolean
      Dim tblFuncKeyPress As IdbItem = provider.Items(1099) ' "FunctionKeyPressProcessing"

      ' keyNum is one-based and FunctionParam1Uiids is zero-based, so key 1 reads entry 0.
      Dim strFnPram1 As String = tblFuncKeyPress.Fields(FunctionParam1Uiids(keyNum - 1)).ValueString(1)
      Return (strFnPram1 = TerminalSupportSoftwareResources.Properties.Resources.InZone)

   End Function

   Public Function FKParameterIsEnabled(objTier As Itier, strParameterUIID As String) As Boolean
      '---
      ' return true enabled or otherwise
      '
      ' check across types of Function Key,
      ' if they require a second parameter to expand
      ' on the action of the button.
      '+++
      Dim bRetVal As Boolean
      Dim lngFKNumber As Integer
      Dim intFKParameter As Integer
      Dim lngFnKeyValue As Integer
      Dim sAssig As String = String.Empty

      bRetVal = True

      With objTier.CurrentProvider
         ' Accepts "FK#PARAMETER#" or "FK##PARAMETER#" in any case; for example, "FK3Parameter2"
         ' is key 3, parameter 2. Any other UIID returns True.
         If Not (UCase(strParameterUIID) Like "FK#PARAMETER#" Or UCase(strParameterUIID) Like "FK##PARAMETER#") Then
            ' Invalid Parameter UIID
         Else
            lngFKNumber = GetFunctionKeyNumberByUiid(strParameterUIID)
            ' The last character is the parameter number.
            intFKParameter = CShort(Right(strParameterUIID, 1))
            sAssig = "FunctionKey" & lngFKNumber

            lngFnKeyValue = .Field(sAssig).ValueLong(1) ' action value for the FunctionKey

            ' Parameter 2 is disabled whenever parameter 1 is InZone.
            If (intFKParameter = 2 And Me.IsParameter1InZone(objTier.CurrentProvider, lngFKNumber)) Then
               Return False
            End If

            Select Case lngFnKeyValue

               Case 10, 20, 30
                  'zones and filetypes
                  bRetVal = True

               Case 7, 17, 19, 32, 36
                  'presets using indexes 0, 1, 2, 3 values, sequences with 0, 1, 2, 3
                  bRetVal = intFKParameter = 1

               Case 8, 60, 61
                  'stealth, connect with nonstealth, but only in the first 6 function keys
                  bRetVal = intFKParameter = 1 And lngFKNumber < 7

               Case Else
                  bRetVal = False

            End Select
         End If
      End With
      Return bRetVal

   End Function

   ''' <summary>
   ''' Checks the keys in the form's range for repeated or clashing actions, then checks flexiscan
   ''' keys across all keys. It shows one message and returns False at the first problem found.
   ''' </summary>
   Public Function FormIsValid(objTier As Itier, strFormName As String) As Boolean
      '---
      ' Determines whether current form is valid. Amongst other things
      ' checks that no incompatible Function Keys have been selected.
      '+++
      Dim strMsg As String
      Dim strFKAction1 As String
      Dim strFKAction2 As String
      Dim strFnKeyID As String
      Dim dictKeyActionTranslate As Dictionary(Of String, String)
      Dim lngNumRecs As Integer
      Dim lngFKRec() As Integer
      Dim FKLoRec As Integer
      Dim FKHiRec As Integer
      Dim fk1 As Integer
      Dim fk2 As Integer

      strMsg = String.Empty
      strFKAction1 = ""
      strFKAction2 = ""
      strFnKeyID = ""

      '--- Get the Translation of Function Key Action to User Text ---
      dictKeyActionTranslate = KeyActions(objTier)

      FormIsValid = True

      With objTier.CurrentProvider

         '--- Get Number of Function Keys ---
         lngNumRecs = .Items(15).RecordCount
         ' The array is sized 0 to lngNumRecs so key numbers index it directly; index 0 is unused.
         ' Keys without a field stay 0, which is None.
         ReDim lngFKRec(lngNumRecs)

         '--- Set Range to Check ---
         If StrComp(strFormName, "usrctlKeySettings", vbBinaryCompare) = 0 Then
            FKLoRec = 1            ' Normal Function Keys
            FKHiRec = 6
         ElseIf StrComp(strFormName, "usrctlMPTKeySettings", vbBinaryCompare) = 0 Then
            FKLoRec = 7            ' MPT Emergency Function Keys
            FKHiRec = lngNumRecs
         Else
            FKLoRec = 1
            FKHiRec = lngNumRecs
         End If

         '--- Set up Fn Key Array ---
         For I As Integer = 1 To lngNumRecs
            strFnKeyID = "FunctionKey" & I
            If .DoesFieldExist(strFnKeyID) Then
               lngFKRec(I) = .Field(strFnKeyID).ValueLong(1)
            End If
         Next
      End With

      ' T3212
      ' Update Validation for unique assignments.

      For fk1 = FKLoRec To FKHiRec
         Select Case lngFKRec(fk1)

               ' Combinations 2up:
            Case 0, 20, 17, 2, 19, 7, 10, 30, 32, 36

            Case Else
               For fk2 = FKLoRec To FKHiRec
                  If fk1 <> fk2 Then
                     ' S+8078
                     ' modified to show same function key being assigned to multiple buttons
                     ' but excluding the emergency ones for APCO
                     If Not (lngFKRec(fk1) = 8 Or lngFKRec(fk1) = 60 Or lngFKRec(fk1) = 61) And IsApcoProgTier(objTier.CurrentTierInfo.TierName) Then
                        If lngFKRec(fk1) = lngFKRec(fk2) Then

                           'Check that the combination is valid
                           strFKAction1 = dictKeyActionTranslate(lngFKRec(fk1))
                           ' Convert key string to function user text.
                           strFKAction1 = Replace(strFKAction1, " / ", "/")

                           ' You have assigned %1 to more than one function key.  This action can only be used on a single key.
                           Dim strMsgApco As String = TerminalSupportSoftwareResources.Properties.Resources.YouHaveAssigned_Tk0_ToMoreThanOneFunctionKeyThisActionCanOnlyBeUsedOnASingleKey

                           ' Display error message.
                           objTier.Messenger.MsgBox(strMsgApco, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, strFKAction1)

                           ' Message received, get out.
                           Return False

                        End If
                     End If
                  End If
               Next
         End Select
      Next

      '---

      For fk1 = FKLoRec To FKHiRec
         '   Ensure all Combinations 1 Up are valid.
         If lngFKRec(fk1) = 16 Or lngFKRec(fk1) = 15 Or lngFKRec(fk1) = 29 Or lngFKRec(fk1) = 6 Or lngFKRec(fk1) = 25 Or lngFKRec(fk1) = 26 Then
            For fk2 = FKLoRec To FKHiRec
               ' Ensure all of the unique 1 up assignments are unique.
               If (fk1 <> fk2 AndAlso (lngFKRec(fk2) = 16 Or lngFKRec(fk2) = 15 Or lngFKRec(fk2) = 29 Or lngFKRec(fk2) = 6 Or lngFKRec(fk2) = 25 Or lngFKRec(fk2) = 26)) Then
                  'Check that the combination is valid
                  strFKAction1 = dictKeyActionTranslate(lngFKRec(fk1))

                  ' Convert key string to function user text.
                  strFKAction1 = Replace(strFKAction1, " / ", "/")
                  strFKAction2 = dictKeyActionTranslate(lngFKRec(fk2))

                  ' Convert key string to function user text.
                  strFKAction2 = Replace(strFKAction2, " / ", "/")

                  ' %1 and %2 can not be used together. Please changes one of these settings.
                  strMsg = TerminalSupportSoftwareResources.Properties.Resources.Tk0_And_Tk1_CanNotBeUsedTogetherPleaseChangeOneOfTheseSettings

                  ' Display error message.
                  objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, strFKAction1, strFKAction2)

                  ' Message received, get out.
                  Return False
               End If
            Next
         End If
      Next
      '---

      For fk1 = FKLoRec To FKHiRec
         ' Value 5 pairs the backlight timer with the toggle (see GetHeadFnKeyCombo). It therefore
         ' may not coexist with 3 or 4 on another key in the range.
         If lngFKRec(fk1) = 5 Then

            For fk2 = FKLoRec To FKHiRec
               If (lngFKRec(fk2) = 3 Or lngFKRec(fk2) = 4) Then

                  '-- Check that the combination is valid
                  strFKAction1 = dictKeyActionTranslate(lngFKRec(fk1))

                  '-- Convert key string to function user text.
                  strFKAction1 = Replace(strFKAction1, " / ", "/")
                  strFKAction2 = dictKeyActionTranslate(lngFKRec(fk2))

                  '-- Convert key string to function user text.
                  strFKAction2 = Replace(strFKAction2, " / ", "/")

                  ' %1 and %2 can not be used together. Please changes one of these settings.
                  strMsg = TerminalSupportSoftwareResources.Properties.Resources.Tk0_And_Tk1_CanNotBeUsedTogetherPleaseChangeOneOfTheseSettings

                  ' Display error message.
                  objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, strFKAction1, strFKAction2)

                  '-- Message received, get out.
                  Return False
               End If
            Next
         End If
      Next

      '---

      Return FormValFlexiScanKeys(objTier)

   End Function

   ''' <summary>
   ''' Runs over all keys. A preset channel key fails when every channel is hidden, and also when
   ''' there are no channels. A lone worker key defers to the lone worker check for its record.
   ''' </summary>
   Public Function FinalValidateFunctionKeys(tier As Itier) As Boolean

      Dim strItemUIID As String = String.Empty
      Dim lngLoneWorkerRecNum As Integer
      Dim lngFunKeyValue As Integer
      Dim strMsg As String = String.Empty
      Dim tblFnKeyPress As IdbItem = tier.CurrentProvider.Items(1099)
      Dim blnResult As Boolean
      Dim strMsg1 As String

      With tier.CurrentProvider
         For i As Integer = 1 To .Items(15).RecordCount
            strItemUIID = "FunctionKey" & i
            If tblFnKeyPress.Fields.Exists(strItemUIID) Then
               lngFunKeyValue = tblFnKeyPress.Fields(strItemUIID).ValueLong(1)

               If lngFunKeyValue = 20 Then
                  blnResult = True
                  With .Items(5)
                     For j As Integer = 1 To .RecordCount
                        If .Fields("HiddenChannel").ValueLong(j) = 0 Then
                           blnResult = False
                           Exit For
                        End If
                     Next
                  End With

                  If blnResult Then
                     strMsg = TerminalSupportSoftwareResources.Properties.Resources.PresetChannelCannotBeAssignedToAFunctionKeyIfThereAreNoVisibleChannelsPleaseReconfigureTheFunctionKe
                     tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
                     Return False
                  End If
               End If

               ' Check Lone Worker function key.
               If lngFunKeyValue = 50 Then
                  'If function key belongs to first 6 keys then set the message to "Conventional Lone Worker"
                  'else set the message to "Trunked Lone Worker"
                  strMsg1 = If(i < 7, TerminalSupportSoftwareResources.Properties.Resources.ConventionalLoneWorker, TerminalSupportSoftwareResources.Properties.Resources.TrunkedLoneWorker)
                  lngLoneWorkerRecNum = Me.GetLoneWorkerRecordNumber(tier, i)
                  ' -1 means the key has no lone worker record, so it is not checked.
                  If (lngLoneWorkerRecNum > -1) AndAlso Not (gobjLocalTier.LoneWorker.FinalValidateLoneWorkerFunctionKey(tier, lngLoneWorkerRecNum, strMsg1)) Then
                     Return False
                  End If
               End If
            End If
         Next
      End With
      Return True
   End Function

#End Region

#Region " Private Subs/Functions "

   ''' <summary>
   ''' Allows at most one flexiscan key. The message names the first such key and the next one
   ''' found.
   ''' </summary>
   Private Function FormValFlexiScanKeys(ByVal objTier As Itier) As Boolean
      Dim strMsg As String = String.Empty
      Dim lngKey1 As Integer = 0
      Dim i As Integer

      For i = 1 To objTier.CurrentProvider.Items(15).RecordCount
         If KeyIsFlexiscan(objTier, i) Then
            If lngKey1 = 0 Then
               lngKey1 = i
            Else
               'Display error message.
               ' Function keys %1 And %2 have both been set to background scan groups.  Only one function key can be assigned to a background scan group.
               strMsg = TerminalSupportSoftwareResources.Properties.Resources.FunctionKeys_Tk0_And_Tk1_HaveBothBeenSetToBackgroundScanGroupsOnlyOneFunctionKeyCanBeAssignedToABack
               objTier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, lngKey1.ToString, i.ToString)
               Return False
            End If
         End If
      Next

      Return True
   End Function

   ''' <summary>
   ''' Builds a map from combo value to display text from each key's ComboIndex and ComboItems
   ''' lists. Both are split on '|' as parallel arrays, so the value at position p gets the text at
   ''' position p. A key whose value list equals the previous key's is skipped, and the first text
   ''' seen for a value wins.
   ''' </summary>
   Private Function KeyActions(objTier As Itier) As Dictionary(Of String, String)
      Dim strComboValue As String
      Dim strComboValuePrev As String
      Dim strComboItems As String
      Dim strComboItem(), strItemData() As String
      Dim strFnKeyNo As String
      Dim tblFnKey As IdbItem
      Dim tblFnKeyPress As IdbItem
      Dim dictActionTranslate As New Dictionary(Of String, String)   ' Lookup Table For Key Action Translation

      Dim I As Integer
      strFnKeyNo = String.Empty
      strComboItems = String.Empty
      strComboValue = String.Empty
      strComboValuePrev = String.Empty

      With objTier.CurrentProvider
         tblFnKey = .Items(15)
         tblFnKeyPress = .Items(1099) 'FunctionKeyPressProcessing
      End With

      For I = 1 To tblFnKey.RecordCount
         strFnKeyNo = "FunctionKey" & I
         strComboItems = tblFnKeyPress.Fields(strFnKeyNo).ComboItems
         strComboValue = tblFnKeyPress.Fields(strFnKeyNo).ComboIndex

         If StrComp(strComboValue, strComboValuePrev, vbBinaryCompare) <> 0 Then

            strComboItem = SplitString(strComboValue, "|", -1, CompareMethod.Binary)
            strItemData = SplitString(strComboItems, "|", -1, CompareMethod.Binary)

            For p As Integer = VB6ArrayMethods.LBound6(strComboItem, 1) To VB6ArrayMethods.UBound6(strComboItem, 1)
               If Not dictActionTranslate.ContainsKey(strComboItem(p)) Then
                  dictActionTranslate.Add(strComboItem(p), strItemData(p))
               End If
            Next p

         End If

         strComboValuePrev = strComboValue
      Next I

      Return dictActionTranslate
   End Function

   ''' <summary>
   ''' After parameter 1 changes on a conventional key, sets parameter 2 to a default inside the new
   ''' zone. Trunked keys are left as they are.
   ''' </summary>
   Public Sub FunctionKeyParameter1Validated(provider As Iprovider, uiid As String, recordNumber As Integer)
      Dim Key1 As String = provider.Field(uiid).ValueString(recordNumber)

      Select Case GetFunctionKeyMode(provider, uiid)
         Case rdclcm_uiOpMode_t.rdclcm_uiTrunked
         Case rdclcm_uiOpMode_t.rdclcm_uiConventional
            Dim lngZoneId As Integer
            Dim lngKeyNumber As Integer = GetFunctionKeyNumberByUiid(uiid)
            Dim strFieldFK As String = "FunctionKey" & lngKeyNumber
            Dim strField10 As String = "FK" & lngKeyNumber & "Parameter2"
            Dim intAssign As Integer

            If Not IsNumeric(Key1) Then
               ' InZone needs no group, so parameter 2 is cleared.
               If Key1 = TerminalSupportSoftwareResources.Properties.Resources.InZone Then
                  provider.Field(strField10).ValueLong(recordNumber) = 0
                  Exit Sub
               End If
            Else
               lngZoneId = CInt(Key1)
               intAssign = provider.Field(strFieldFK).ValueLong(recordNumber)
               Select Case intAssign
                  Case 20
                     With provider.Items(1123)
                        Dim aiMatchedRecords() As Integer
                        ' Takes the first channel found in the zone. If there is none, parameter 2
                        ' keeps its old value.
                        If .FindMatchesLong("ZoneID", lngZoneId, aiMatchedRecords) Then
                           provider.Field(strField10).ValueLong(recordNumber) = .Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(aiMatchedRecords(0))
                        End If
                     End With
                  Case 30, 10
                     Dim tblGroups As IdbItem = provider.Items(1016)
                     ' Takes the first group in the zone whose ScanType is not 2. First() throws
                     ' InvalidOperationException when the zone has no such group.
                     provider.Field(strField10).ValueLong(recordNumber) = _
                        tblGroups.RecordNumbers. _
                            Where(Function(groupRecordNumber) tblGroups.Fields("ZoneId").ValueLong(groupRecordNumber) = lngZoneId AndAlso tblGroups.Fields("ScanType").ValueLong(groupRecordNumber) <> 2). _
                            Select(Function(groupRecordNumber) tblGroups.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(groupRecordNumber)). _
                            First()
               End Select
            End If
      End Select
   End Sub

   ''' <summary>
   ''' Fills the parameter 2 choices: the zone's channels for a preset channel key, its groups for a
   ''' scan key, and an empty list otherwise.
   ''' </summary>
   Public Sub GetChannelsOrGroupsInZoneForKeySetting(objTier As Itier, Provider As Iprovider, strUID As String, lngRecordNumber As Integer, xComboItems As List(Of String))
      Dim tblFnKeyPress As IdbItem = Provider.Items(1099) 'FunctionKeyPressProcessing
      Dim strFnKey As String
      Dim lngKeyNumber As Integer
      Dim strFunctionKeyXparameter1 As String = String.Empty

      ' S+8782
      ' V.11.0 S+10753: Port S+8782 routine for CUI
      Dim lngZoneId As Integer
      lngKeyNumber = GetFunctionKeyNumberByUiid(strUID)

      strFnKey = "FunctionKey" & lngKeyNumber
      Dim isEntireSystemInCuiMode As Boolean = False
      Dim lngFnKeyValue1 As Integer = tblFnKeyPress.Fields(strFnKey).ValueLong(lngRecordNumber)
      Dim param1 As String = String.Empty        ' Parameter1 value from function key
      strFunctionKeyXparameter1 = "FK" & lngKeyNumber & "Parameter1"

      param1 = tblFnKeyPress.Fields(strFunctionKeyXparameter1).ValueString(lngRecordNumber)

      ' A non-numeric parameter 1, such as InZone, leaves the zone as 0.
      If IsNumeric(param1) Then
         lngZoneId = CInt(param1)
      End If

      Select Case lngFnKeyValue1
         Case 20
            gobjLocalTier.ChannelUtils.GetChannelsInAZone(objTier, Provider, lngZoneId, xComboItems, isEntireSystemInCuiMode)
         Case 30, 10
            gobjLocalTier.ChannelUtils.GetGroupsInAZone(Provider, lngZoneId, xComboItems, True)
         Case Else
            xComboItems.Clear()
      End Select
   End Sub

   ''' <summary>
   ''' Only keys 7 to 12 are checked. If any hold 8, 60 or 61 and MptDmrEmergencyEnabledNetworks
   ''' returns nothing, all of them are set to None after one warning; their parameters are not
   ''' touched.
   ''' </summary>
   Public Overridable Sub RemoveInvalidMptEmergencyKeys(tier As Itier)
      Dim keyNumbers As List(Of Integer) = New List(Of Integer)
      Dim provider As Iprovider = tier.CurrentProvider
      Dim fKeyName As String
      For i As Integer = 7 To 12       'Find all emergency buttons configured
         fKeyName = "FunctionKey" & i
         If provider.Field(fKeyName).ValueLong(1) = 8 _
            OrElse provider.Field(fKeyName).ValueLong(1) = 60 _
            OrElse provider.Field(fKeyName).ValueLong(1) = 61 Then
            keyNumbers.Add(i)
         End If
      Next
      If keyNumbers.Any Then
         Dim invalidNetworks As IEnumerable(Of Integer) = gobjLocalTier.Emergency.MptDmrEmergencyEnabledNetworks(provider)
         If Not invalidNetworks.Any Then
            Dim strMsg As String = TerminalSupportSoftwareResources.Properties.Resources.AllEmergencyFunctionKeysWillBeResetToNoneAsNoMptNetworksHaveValidEmergencyConfiguration
            tier.Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation)
            For Each i As Integer In keyNumbers
               fKeyName = "FunctionKey" & i
               provider.Field(fKeyName).ValueLong(1) = 0
            Next
         End If
      End If
   End Sub


   Public Function OnDeleteChannel(objTier As Itier, lngChannelId As Integer) As Boolean
      '---
      ' Invoked when a Channel has been deleted to validate whether it is in use by
      ' any Function Keys. If it is first check whether user wishes to proceed.
      ' If so replace the Function Key action with None.
      '+++

      Dim objField_FnKey As IdbField
      Dim objField_ZoneID As IdbField
      Dim objField_ChanID As IdbField
      Dim lblFnkey As String
      Dim strChannelReference As String = TerminalSupportSoftwareResources.Properties.Resources.ThisChannelIsReferencedByAFunctionKeyIfYouProceedTheActionOfTheFunctionKeyWillBeSetToNoneDoYouWishTo
      Dim strZoneField As String = String.Empty

      ' Substitution Variables
      Dim strZoneRef As String = String.Empty
      Dim strChanRef As String = String.Empty

      Dim lngFnChan As Integer
      Dim lngFnZone As Integer
      Dim lngChanNo As Integer
      Dim I As Integer
      Dim vbResult As MsgBoxResult
      Dim tblFnKey As IdbItem
      Dim tblFnKeyPress As IdbItem

      With objTier.CurrentProvider

         tblFnKey = .Items(15)
         tblFnKeyPress = .Items(1099) 'FunctionKeyPressProcessing

         For I = 1 To tblFnKey.RecordCount
            lblFnkey = CStr(I)
            strZoneField = "FunctionKey" & lblFnkey
            If tblFnKeyPress.Fields.Exists(strZoneField) Then

               objField_FnKey = tblFnKeyPress.Fields(strZoneField)
               If objField_FnKey.ValueLong(1) = 20 Then
                  strZoneRef = "FK" & lblFnkey & "Parameter1"
                  strChanRef = "FK" & lblFnkey & "Parameter2"
                  objField_ZoneID = .Field(strZoneRef)
                  objField_ChanID = .Field(strChanRef)

                  ' Parameter 1 holds the zone as text and parameter 2 the channel. Together they
                  ' resolve to a channel ID that is compared with the deleted one.
                  lngFnZone = CInt(objField_ZoneID.ValueString(1))
                  lngFnChan = objField_ChanID.ValueLong(1)
                  lngChanNo = gobjLocalTier.ZoneUtilities.GetChannelID(objTier, lngFnZone, lngFnChan)

                  ' Does Function Key Point to Deleted Channel
                  If lngChanNo = lngChannelId Then

                     ' Yes. If Not already done so, check whether it is OK to set to none.
                     If vbResult <> MsgBoxResult.Yes Then
                        vbResult = objTier.Messenger.MsgBox(strChannelReference, MsgBoxStyle.Information Or MsgBoxStyle.YesNo)

                        'User do not want to set to none, get out
                        If vbResult <> MsgBoxResult.Yes Then Return False

                     End If

                     ' User wants to set to none, Set to none.
                     objField_FnKey.ValueLong(1) = 0
                     objField_ZoneID.ValueString(1) = String.Empty
                     objField_ChanID.ValueLong(1) = 0

                  End If         ' lngChanNo = lngChannelId

               End If

            End If               ' Exists

         Next I
      End With

      ' True when no key referred to the channel, or when every such key was set to None.
      Return True

   End Function

   ''' <summary>
   ''' A key is flexiscan when it holds 10 or 30 and either parameter 1 is InZone or its zone and
   ''' group match a scan group with a non-zero ScanType. Zone scan groups are searched before
   ''' background ones, and no match in either gives False.
   ''' </summary>
   Public Function KeyIsFlexiscan(objTier As Itier, lngKeyNumber As Integer) As Boolean     'KeyNumber

      '*** Check The 2 Scan Modes ******************************************************************
      Dim lngFnKeyValue As Integer
      Dim strZoneField As String = String.Empty
      Dim strGroupField As String = String.Empty
      Dim strFunctionKey As String = String.Empty
      Dim intGroup As Integer
      Dim intZoneId As Integer
      Dim lngRetVal As Integer

      With objTier.CurrentProvider

         strFunctionKey = "FunctionKey" & lngKeyNumber
         strZoneField = "FK" & lngKeyNumber & "Parameter1"
         strGroupField = "FK" & lngKeyNumber & "Parameter2"

         If .DoesFieldExist("1099." & strFunctionKey) Then

            lngFnKeyValue = .Field("1099." & strFunctionKey).ValueLong(1)

            '*** The Second Check *****************************************************************
            If (lngFnKeyValue = 10) Or (lngFnKeyValue = 30) Then

               'In Zone Set Up
               If objTier.CurrentProvider.Field("1099." & strZoneField).ValueString(1) = TerminalSupportSoftwareResources.Properties.Resources.InZone Then
                  Return True ' True for flexiscan checks
               End If

               ' Past the InZone check, parameter 1 must be a zone number; other text makes CInt
               ' throw.
               intZoneId = CInt(objTier.CurrentProvider.Field("1099." & strZoneField).ValueString(1))
               intGroup = objTier.CurrentProvider.Field("1099." & strGroupField).ValueLong(1)

               '** Zone Scan Group *******************************************************************
               lngRetVal = .Items(16).FindMatch(New String() {"ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI"}, _
                                      New Object() {intZoneId, intGroup}, _
                                      MatchType.mtFirst)
               ' FindMatch gives a positive record number on a match.
               If lngRetVal > 0 Then
                  Return (.Items(16).Fields("ScanType").ValueLong(lngRetVal) <> 0)
               End If

               '** Background Scan Group **************************************************************
               lngRetVal = .Items(1016).FindMatch(New String() {"ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI"}, _
                                      New Object() {intZoneId, intGroup}, _
                                      MatchType.mtFirst)
               If lngRetVal > 0 Then
                  Return (.Items(1016).Fields("ScanType").ValueLong(lngRetVal) <> 0)
               End If
            End If
         End If
      End With
      Return False

   End Function

   ''' <summary>
   ''' Resets to None every preset channel or scan key whose parameter 1 is the deleted zone,
   ''' without asking. InZone keys are left as they are. Always returns True.
   ''' </summary>
   Public Function OnDeleteZone(ByVal objTier As Itier, ByVal lngZoneId As Integer) As Boolean

      Dim tblFnKeyPress As IdbItem
      Dim I As Integer
      Dim lngNumOfRecs As Integer
      Dim lngFKValue As Integer
      Dim strZoneParameter1 As String
      Dim blnBelongToZone As Boolean

      With objTier.CurrentProvider
         lngNumOfRecs = .Items(15).RecordCount
         tblFnKeyPress = .Items(1099) ' FunctionKeyPressProcessing

         For I = 1 To lngNumOfRecs

            lngFKValue = tblFnKeyPress.Fields("FunctionKey" & I).ValueLong(1)

            If lngFKValue = 10 _
              OrElse lngFKValue = 30 _
              OrElse lngFKValue = 20 Then

               '--- Check that the Function Key Point to deleted Zone ---
               strZoneParameter1 = tblFnKeyPress.Fields("FK" & I & "Parameter1").ValueString(1)

               blnBelongToZone = False
               If strZoneParameter1 = TerminalSupportSoftwareResources.Properties.Resources.InZone Then
                  blnBelongToZone = False
               ElseIf CInt(strZoneParameter1) = lngZoneId Then
                  ' Zone Group Scan
                  blnBelongToZone = True
               End If

               If blnBelongToZone Then
                  '--- Set Back to None ---
                  tblFnKeyPress.Fields("FunctionKey" & I).ValueLong(1) = 0
                  tblFnKeyPress.Fields("FK" & I & "Parameter1").ValueString(1) = "0"
                  tblFnKeyPress.Fields("FK" & I & "Parameter2").ValueLong(1) = 0
               End If

            End If
         Next I

      End With

      Return True

   End Function

   ''' <summary>
   ''' Maps the head actions on a key's short and long press to a combination value; the up and down
   ''' presses are not read. The parameters always come back as "0" and 0.
   ''' </summary>
   Public Overrides Function GetHeadFnKeyCombo(tblHeadFnProxy As IdbItem, tblHeadProgAction As IdbItem, lngShortPress As Integer, lngLongPress As Integer, lngUp As Integer, lngDown As Integer, lngRec As Integer, lngMode As Integer) As FunctionKeyComboData
      'This routine will parse the programmable actions from the table FunctionKeyProxies 
      'and derive the function key combinations
      GetHeadFnKeyCombo.fkcFunctionKeyCombo = 0
      GetHeadFnKeyCombo.strParam1 = "0"
      GetHeadFnKeyCombo.lngParam2 = 0

      Dim topAction As FunctionKeyRawData   'this will determine the function key combination
      Dim secondAction As FunctionKeyRawData 'this will add a label or a parameter to the action

      topAction = GetHeadActionFromPointer(tblHeadFnProxy, tblHeadProgAction, lngShortPress, lngMode)
      secondAction = GetHeadActionFromPointer(tblHeadFnProxy, tblHeadProgAction, lngLongPress, lngMode)

      Select Case topAction.headAction
         Case uicmpa_uiProgrammableActionType_t.UICMPA_NULL_ACTION
            ' Clock configuration on the long press with no short press gives 79.
            If (secondAction.headAction = uicmpa_uiClockConfiguration) Then
               GetHeadFnKeyCombo.fkcFunctionKeyCombo = 79
            End If

         Case uicmpa_uiProgrammableActionType_t.UICMPA_ACTIVATE_BACKLIGHTING
            Select Case secondAction.headAction
               ' Backlight timer alone gives 3; with the toggle on the long press it gives 5.
               Case uicmpa_uiProgrammableActionType_t.UICMPA_NULL_ACTION
                  GetHeadFnKeyCombo.fkcFunctionKeyCombo = 3
               Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONTINUOUS_BACKLIGHTING
                  GetHeadFnKeyCombo.fkcFunctionKeyCombo = 5
               Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_SILENT_MODE, _
                  uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_QUIET_MODE, _
                  uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_AUDIBLE_INDICATOR_LEVEL
                  'no combination for these actions
               Case Else

            End Select

         Case uicmpa_uiProgrammableActionType_t.UICMPA_PORTABLE_LONEWORKER_TOGGLE
            ' Lone worker activation gives 62 on keys 1 to 6 and 63 on keys 7 and up.
            If lngRec <= 6 Then
               GetHeadFnKeyCombo.fkcFunctionKeyCombo = 62
            Else
               GetHeadFnKeyCombo.fkcFunctionKeyCombo = 63
            End If

         Case uicmpa_uiAudioPause
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 46

         Case uicmpa_uiProgrammableActionType_t.UICMPA_LOCK_UI
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 34

         Case uicmpa_uiDigitalIOControl
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 40

         Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_AUDIBLE_INDICATOR_LEVEL
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 1

         Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONFIDENCE_TONE_LEVEL
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 13

         Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONFIDENCE_TONES
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 12

         Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONTINUOUS_BACKLIGHTING
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 4

         Case uicmpa_uiMessagingLogs
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 51

         Case uicmpa_uiAudioPlayback
            Select Case secondAction.headAction
               Case uicmpa_uiProgrammableActionType_t.UICMPA_NULL_ACTION
                  GetHeadFnKeyCombo.fkcFunctionKeyCombo = 45
               Case uicmpa_uiAudioPause
                  GetHeadFnKeyCombo.fkcFunctionKeyCombo = 48
            End Select

         Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_QUIET_MODE
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 22

         Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_SILENT_MODE
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 27

         Case uicmpa_uiDTMFToneList
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 50

         Case uicmpa_uiLeaveALM
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 39

         Case uicmpa_uiRecordGreeting
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 38

         Case uicmpa_uiToggleConncode
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 42

         Case uicmpa_uiControlStationAudioMode
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 49

         Case uicmpa_uiCallRouting
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 57

         Case uicmpa_uiProgrammableActionType_t.UICMPA_ADDRESS_BOOK
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 58

         Case uicmpa_uiGPSCall
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 59

         Case uicmpa_uiGPSEcho
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 65

         Case uicmpa_uiRecorderMode
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 66

         Case uicmpa_uiVoicemailDeposit
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 67

         Case uicmpa_uiCallSetupMode
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 71

         Case uicmpa_uiCallDiversion
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 85

         Case uicmpa_uiProgrammableActionType_t.UICMPA_VIEW_TIME_AND_DATE
            GetHeadFnKeyCombo.fkcFunctionKeyCombo = 78
      End Select
   End Function

   ''' <summary>
   ''' Reverse of GetFKActionsFromVirtual for torso actions. It reads the short, long and up proxies
   ''' and returns a combination with its parameters. The parameters default to "0" and 0, and the
   ''' combination keeps its default when no case matches.
   ''' </summary>
   Public Overrides Function GetTorsoFnKeyCombo(objTier As Itier, objTorsoPart As IdbPartition, tblHeadFnProxy As IdbItem, tblTorsoFnProxy As IdbItem, lngShortPress As Integer, lngLongPress As Integer, lngUp As Integer, lngDown As Integer, lngRec As Integer, lngMode As Integer) As FunctionKeyComboData
      'this routine will parse the programmable actions from the table FunctionKeyProxies 
      'and derive the function key combinations.
      'if the actions are specific to the torso or to a mix of torso and head
      Dim topAction As FunctionKeyRawData   'this will determine the function key combination
      Dim secondAction As FunctionKeyRawData 'this will add parameter to the action
      Dim upAction As FunctionKeyRawData  'this is specific to key up
      GetTorsoFnKeyCombo.strParam1 = "0"
      GetTorsoFnKeyCombo.lngParam2 = 0

      topAction = GetTorsoActionFromPointer(tblHeadFnProxy, tblTorsoFnProxy, lngShortPress, lngMode)
      secondAction = GetTorsoActionFromPointer(tblHeadFnProxy, tblTorsoFnProxy, lngLongPress, lngMode)
      upAction = GetTorsoActionFromPointer(tblHeadFnProxy, tblTorsoFnProxy, lngUp, lngMode)

      Select Case topAction.torsoAction
         Case uicmpa_radioProgrammableActionType_t.UICMPA_ACTIVATE_EMERGENCY_MODE
            ' Value 8 is only produced on the APCO tier outside mode 2. Everywhere else a
            ' short-press emergency gives 61.
            If IsApcoProgTier(objTier.CurrentTierInfo.TierName) AndAlso lngMode <> 2 Then
               GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 8
            Else
               GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 61
            End If

            Select Case topAction.param1
               Case 0
                  GetTorsoFnKeyCombo.strParam1 = "Non Stealth"
               Case 1
                  GetTorsoFnKeyCombo.strParam1 = "Stealth"
               Case 2
                  GetTorsoFnKeyCombo.strParam1 = "Deactivate"
            End Select
            ' param2 is the zero-based key record; for example, key 3 gives 2.
            GetTorsoFnKeyCombo.lngParam2 = lngRec - 1

         'S+8267 Presets
         Case uicmpa_radioProgrammableActionType_t.UICMPA_CHANNEL_PRESET_CALL
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 7
            ' A stored index of 0 shows as "Preset 1".
            GetTorsoFnKeyCombo.strParam1 = "Preset " & (topAction.param1 + 1)
            GetTorsoFnKeyCombo.lngParam2 = lngRec - 1

         Case uicmpa_radioProgrammableActionType_t.UICMPA_CLEARDOWN_CALL
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 6

         Case uicmpa_radioProgrammableActionType_t.UICMPA_GLOBAL_PRESET_ACTIVATION
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 32
            ' The global preset index is zero-based and records are one-based, so index 0 reads
            ' the first name.
            GetTorsoFnKeyCombo.strParam1 = objTorsoPart.Items(80).Fields("DSDBM_GLOBAL_PRESET_NAME").ValueString(topAction.param1 + 1)

         ' S+7961 MPT Sequence Address Book Entry
         Case uicmpa_radioProgrammableActionType_t.UICMPA_INITATE_DTMF_PATCH_CALL_REQUEST
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 19
            ' There is no + 1 here, unlike the presets; GetFKActionsFromVirtual parses this text
            ' with base 1.
            GetTorsoFnKeyCombo.strParam1 = "Sequence " & topAction.param1
         ' END MPT Sequence Address Book Entry

         Case uicmpa_radioProgrammableActionType_t.UICMPA_MPT_PRESET_CALL
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 36
            GetTorsoFnKeyCombo.strParam1 = "Preset " & (topAction.param1 + 1)       ' S+9232

         Case uicmpa_radioProgrammableActionType_t.UICMPA_NETWORK_FREE_FORM_PRESET_CALL
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 17
            GetTorsoFnKeyCombo.strParam1 = "Preset " & (topAction.param1 + 1)

         Case uicmpa_radioProgrammableActionType_t.UICMPA_NUISANCE_DELETE
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 18

         Case uicmpa_radioProgrammableActionType_t.UICMPA_NULL_TORSO_ACTION
            ' With no short-press action, an up-press hardware pin action gives 2, and a
            ' long-press emergency gives 8 or 60. The emergency check runs second, so it wins when
            ' both are present.
            Select Case upAction.torsoAction
               Case uicmpa_radioProgrammableActionType_t.UICMPA_ACTION_DIGITAL_OUTPUT_LINE
                  GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 2
            End Select
            Select Case secondAction.torsoAction
               Case uicmpa_radioProgrammableActionType_t.UICMPA_ACTIVATE_EMERGENCY_MODE   'Long Press second Function is Emergency
                  If IsApcoProgTier(objTier.CurrentTierInfo.TierName) AndAlso lngMode <> 2 Then
                     GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 8
                  Else
                     GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 60
                  End If

                  Select Case secondAction.param1
                     Case 0
                        GetTorsoFnKeyCombo.strParam1 = "Non Stealth"
                     Case 1
                        GetTorsoFnKeyCombo.strParam1 = "Stealth"
                     Case 2
                        GetTorsoFnKeyCombo.strParam1 = "Deactivate"
                  End Select
                  GetTorsoFnKeyCombo.lngParam2 = lngRec - 1
            End Select

         Case uicmpa_radioProgrammableActionType_t.UICMPA_PRESET_CHANNEL
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 20
            ' Channel block record param1 + 1 supplies both the zone reference and the channel
            ' number.
            GetTorsoFnKeyCombo.strParam1 = CStr(objTorsoPart.Items(7).Fields("CibChannelBlockRec").ValueLong(topAction.param1 + 1))
            GetTorsoFnKeyCombo.lngParam2 = objTorsoPart.Items(7).Fields("DSDBM_CIB_CHANNEL_NUMBER").ValueLong(topAction.param1 + 1)

         Case uicmpa_radioProgrammableActionType_t.UICMPA_RESET_MONITOR
            Select Case secondAction.torsoAction
               Case uicmpa_radioProgrammableActionType_t.UICMPA_NULL_TORSO_ACTION
                  GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 25
               Case uicmpa_radioProgrammableActionType_t.UICMPA_CLEARDOWN_CALL
                  GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 26
            End Select

            ' S+8919
         Case uicmpa_radioProgrammableActionType_t.UICMPA_SEND_UNSOLICITED_GPS_POSITION
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 43

         Case uicmpa_radioProgrammableActionType_t.UICMPA_SINGLE_INBAND_TONE
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 28

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_CALL_QUEUING
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 35

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_DO_NOT_DISTURB
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 37

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_EXTERNAL_ALERT
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 33

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_GROUP_ACTIVITY
            Select Case secondAction.torsoAction
               Case uicmpa_radioProgrammableActionType_t.UICMPA_NULL_TORSO_ACTION
                  GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 10
               Case uicmpa_radioProgrammableActionType_t.UICMPA_NUISANCE_DELETE
                  GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 30
            End Select
            ' Zone and group number come from zone scan group record param1 + 1. This reverses the
            ' record - 1 written by GetFKActionsFromVirtual.
            GetTorsoFnKeyCombo.strParam1 = CStr(objTorsoPart.Items(16).Fields("ZoneId").ValueLong(topAction.param1 + 1)) ' Zone Scan Group
            GetTorsoFnKeyCombo.lngParam2 = objTorsoPart.Items(16).Fields("DSDBM_GROUP_GROUP_NUMBER").ValueLong(topAction.param1 + 1)

            ' IF its the scanning group in the current zone then show it as in zone.
            If gobjLocalTier.ScanGroups.IsGroupInZoneScanning(objTier, 16, CInt(GetTorsoFnKeyCombo.strParam1), GetTorsoFnKeyCombo.lngParam2) Then
               GetTorsoFnKeyCombo.strParam1 = TerminalSupportSoftwareResources.Properties.Resources.InZone
               GetTorsoFnKeyCombo.lngParam2 = 0
            End If

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_LOW_POWER_TRANSMIT_MODE
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 14

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_MONITOR
            ' 15 is set before the inner check, so a long press other than none or squelch
            ' override still yields 15.
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 15
            Select Case secondAction.torsoAction
               Case uicmpa_radioProgrammableActionType_t.UICMPA_NULL_TORSO_ACTION
                  GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 15
               Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_SQUELCH_OVERRIDE
                  GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 16
            End Select

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_PUBLIC_ADDRESS
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 21

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_REPEATER_TALK_AROUND
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 24

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_SCRAMBLER_STATUS
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 9

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_SQUELCH_OVERRIDE
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 29

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_T99_DECODEING
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 11

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_VOX_ACTIVATION
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 31

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TX_REPEATER_ACCESS_TONE
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 23

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_CONVENTIONAL_MPT_MODE
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 47

         Case uicmpa_radioBackgroundRxToggle
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 44

         Case uicmpa_radioTestAndSightHost
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 54

         Case uicmpa_radioReadyToRxAudio
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 53

         Case uicmpa_radioSystemSiteSelect
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 55

         Case uicmpa_radioSetModeWithoutCall
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 56

         Case uicmpa_radioLoneWorkerConfirm
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 63

         Case uicmpa_radioSetIndependentTxRxFreqs
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 68

         Case uicmpa_radioMptNoResponseCall
            GetTorsoFnKeyCombo.fkcFunctionKeyCombo = 70

      End Select
   End Function

   ''' <summary>
   ''' Expands one key's combination value and parameters into four raw action slots. Slots left as
   ''' nullRawAction mean no action. The slot that holds an action matters, because the conversions
   ''' read the slots by position.
   ''' </summary>
   Public Overrides Function GetFKActionsFromVirtual(objTier As Itier, objProvider As Iprovider, _
                                       fldFk As IdbField, fldParam1 As IdbField, fldParam2 As IdbField, _
                                       tblAnnunciators As IdbItem, lngRec As Integer, opMode As rdclcm_uiOpMode_t) As FunctionKeyRawData()

      ' T15473: New function key 'Reset Monitor / Call Cleardown' added.

      Dim intKeyArray As FnKeyActions
      Dim intParam2 As Integer
      Dim myKeyList(3) As FunctionKeyRawData

      Dim lngFnKeyValue As Integer
      Dim lngSrchrecord As Integer
      Dim intParam1 As Integer
      Dim strParam1 As String = String.Empty
      Dim intZone As Integer
      Dim intChan As Integer

      For I As Integer = 0 To 3
         myKeyList(I) = nullRawAction()
      Next

      strParam1 = fldParam1.ValueString(1)
      ' This is the zero-based key record, lngRec - 1. For example, key 7
      ' gives 6, and key 1 gives 0.
      intParam2 = lngRec - 1
      'Get the Function Key combination value.
      lngFnKeyValue = fldFk.ValueLong(1)

      Select Case lngFnKeyValue

         Case 2
            ' Digital output line fills the down and up slots, both with hardware pin actions.
            myKeyList(FnKeyActions.actDown).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actDown).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_ACTION_DIGITAL_OUTPUT_LINE
            myKeyList(FnKeyActions.actDown).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

            myKeyList(FnKeyActions.actUp).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actUp).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_ACTION_DIGITAL_OUTPUT_LINE
            myKeyList(FnKeyActions.actUp).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 1
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_AUDIBLE_INDICATOR_LEVEL
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 62
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_PORTABLE_LONEWORKER_TOGGLE
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 3
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_ACTIVATE_BACKLIGHTING
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 5
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_ACTIVATE_BACKLIGHTING
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)
            myKeyList(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actLong).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONTINUOUS_BACKLIGHTING
            myKeyList(FnKeyActions.actLong).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 4
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONTINUOUS_BACKLIGHTING
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 6
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_CLEARDOWN_CALL
            myKeyList(FnKeyActions.actShort).param2 = intParam2
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 35
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_CALL_QUEUING
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 7
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_CHANNEL_PRESET_CALL
            ' Parameter 1 text such as "Preset 1" is turned back into a zero-based index. This
            ' reverses the "Preset " & (param1 + 1) written by GetTorsoFnKeyCombo.
            myKeyList(FnKeyActions.actShort).param1 = GetParamIdFromString(strParam1, CVOptBase.optBaseZero)
            myKeyList(FnKeyActions.actShort).param2 = intParam2
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 37
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_DO_NOT_DISTURB
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

            ' S+7961
         Case 19
            ' Sequence parameter 1 is parsed with base 1, unlike the presets, because
            ' GetTorsoFnKeyCombo writes "Sequence " & param1 without adding 1.
            intParam1 = GetParamIdFromString(strParam1, CVOptBase.optBaseOne)
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_INITATE_DTMF_PATCH_CALL_REQUEST
            myKeyList(FnKeyActions.actShort).param1 = intParam1
            myKeyList(FnKeyActions.actShort).param2 = intParam2
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)
            myKeyList(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actLong).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_INITATE_DTMF_PATCH_CALL_RELEASE
            myKeyList(FnKeyActions.actLong).param1 = intParam1
            myKeyList(FnKeyActions.actLong).param2 = intParam2
            myKeyList(FnKeyActions.actLong).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 45
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiAudioPlayback
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 8, 60, 61
            ' The emergency slot depends on the combination. Value 60, and 8 on the APCO tier, use
            ' the slot written as the long press. Value 61, and 8 elsewhere, use the slot written
            ' as the short press. This matches where GetTorsoFnKeyCombo finds them.
            If (IsApcoProgTier(objTier.CurrentTierInfo.TierName) AndAlso lngFnKeyValue = 8) Then
               ' S+8078
               ' modified for APCO and 8200 trunked mode to 
               ' use same index for Stealth
               intKeyArray = FnKeyActions.actLong
            Else
               Select Case lngFnKeyValue
                  Case 60 ' S+8141
                     intKeyArray = FnKeyActions.actLong
                  Case Else
                     ' S+8117
                     intKeyArray = FnKeyActions.actShort
                     ' END S+8117
               End Select
            End If

            myKeyList(intKeyArray).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction

            myKeyList(intKeyArray).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_ACTIVATE_EMERGENCY_MODE
            myKeyList(intKeyArray).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)
            ' These literals must match the ones GetTorsoFnKeyCombo writes: "Non Stealth" is 0,
            ' "Stealth" is 1 and "Deactivate" is 2. Any other text leaves param1 as nullRawAction
            ' set it.
            Select Case strParam1
               Case "Non Stealth"
                  myKeyList(intKeyArray).param1 = 0
               Case "Stealth"
                  myKeyList(intKeyArray).param1 = 1
               Case "Deactivate"
                  myKeyList(intKeyArray).param1 = 2
            End Select
            myKeyList(intKeyArray).param2 = intParam2
            ' END S+7972

         Case 9
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_SCRAMBLER_STATUS
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 33
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_EXTERNAL_ALERT
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 32
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_GLOBAL_PRESET_ACTIVATION
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)
            ' FindString gives a record number or -1. A match is made zero-based; no match leaves
            ' param1 as nullRawAction set it.
            lngSrchrecord = objProvider.Items(80).Fields("DSDBM_GLOBAL_PRESET_NAME").FindString(strParam1, CVSearchDirection.searchForward)
            If lngSrchrecord <> -1 Then
               lngSrchrecord = lngSrchrecord - 1
               myKeyList(FnKeyActions.actShort).param1 = lngSrchrecord
            End If

         Case 10
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_GROUP_ACTIVITY
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)
            'check if the group is inzone(scanning) in the current zone
            If strParam1 = TerminalSupportSoftwareResources.Properties.Resources.InZone Then
               gobjLocalTier.ScanGroups.GetInZoneScanGroup(objTier, intZone, intChan)
            Else
               intZone = CInt(strParam1)
               intChan = fldParam2.ValueLong(1) 'group number
            End If
            '*** Zone Scan Group *******************************************************************
            lngSrchrecord = objProvider.Items(16).FindMatch(New String() {"ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI"}, _
                                   New Object() {intZone, intChan}, _
                                   MatchType.mtFirst)
            If lngSrchrecord <> -1 Then
               lngSrchrecord = lngSrchrecord - 1
            End If
            myKeyList(FnKeyActions.actShort).param1 = lngSrchrecord
            ' param2 marks a flexiscan key: 1 when KeyIsFlexiscan holds, else 0.
            If gobjLocalTier.KeySettings.KeyIsFlexiscan(objTier, lngRec) Then
               myKeyList(FnKeyActions.actShort).param2 = 1
            Else
               myKeyList(FnKeyActions.actShort).param2 = 0
            End If

         Case 12
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONFIDENCE_TONES
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 13
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONFIDENCE_TONE_LEVEL
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 14
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_LOW_POWER_TRANSMIT_MODE
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 15
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_MONITOR
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 16
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_MONITOR
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)
            myKeyList(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actLong).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_SQUELCH_OVERRIDE
            myKeyList(FnKeyActions.actLong).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 36
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_MPT_PRESET_CALL
            myKeyList(FnKeyActions.actShort).param1 = GetParamIdFromString(strParam1, CVOptBase.optBaseZero)
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 17
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_NETWORK_FREE_FORM_PRESET_CALL
            myKeyList(FnKeyActions.actShort).param1 = GetParamIdFromString(strParam1, CVOptBase.optBaseZero)
            myKeyList(FnKeyActions.actShort).param2 = intParam2
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 18
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_NUISANCE_DELETE
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 20
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_PRESET_CHANNEL
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)
            ' Parameter 1 must be numeric here; InZone or empty text makes CInt throw.
            intZone = CInt(strParam1)
            intChan = fldParam2.ValueLong(1)
            ' The channel is stored as the zero-based channel block record for the zone and
            ' channel pair.
            myKeyList(FnKeyActions.actShort).param1 = gobjLocalTier.CibTable.FindCibRec(objTier, intZone, intChan, CVOptBase.optBaseZero)
            myKeyList(FnKeyActions.actShort).param2 = intParam2

         Case 21
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_PUBLIC_ADDRESS
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 22
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_QUIET_MODE
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 34
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_LOCK_UI
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 23
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TX_REPEATER_ACCESS_TONE
            myKeyList(FnKeyActions.actShort).param2 = intParam2
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 24
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_REPEATER_TALK_AROUND
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 25
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_RESET_MONITOR
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 26
            'a call clear down has to follow the reset monitor
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_RESET_MONITOR
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

            myKeyList(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actLong).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_CLEARDOWN_CALL
            myKeyList(FnKeyActions.actLong).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 30      'S+8036
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_GROUP_ACTIVITY

            'check if the group is inzone(scanning) in the current zone
            If strParam1 = TerminalSupportSoftwareResources.Properties.Resources.InZone Then
               gobjLocalTier.ScanGroups.GetInZoneScanGroup(objTier, intZone, intChan)
            Else
               intZone = CInt(strParam1)
               intChan = fldParam2.ValueLong(1) 'group number
            End If
            '*** Zone Scan Group *******************************************************************
            lngSrchrecord = objProvider.Items(16).FindMatch(New String() {"ZoneID", "DSDBM_GROUP_GROUP_NUMBER_UI"}, _
                                   New Object() {intZone, intChan}, _
                                   MatchType.mtFirst)
            If lngSrchrecord <> -1 Then
               lngSrchrecord = lngSrchrecord - 1
            End If
            myKeyList(FnKeyActions.actShort).param1 = lngSrchrecord
            If gobjLocalTier.KeySettings.KeyIsFlexiscan(objTier, lngRec) Then
               myKeyList(FnKeyActions.actShort).param2 = 1
            Else
               myKeyList(FnKeyActions.actShort).param2 = 0
            End If
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

            myKeyList(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actLong).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_NUISANCE_DELETE
            myKeyList(FnKeyActions.actLong).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)
            'End S+8036

         Case 43
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_SEND_UNSOLICITED_GPS_POSITION
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 28
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_SINGLE_INBAND_TONE
            myKeyList(FnKeyActions.actShort).param2 = intParam2
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 27
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_SILENT_MODE
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 46
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiAudioPause
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 29
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_SQUELCH_OVERRIDE
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 40
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiDigitalIOControl
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 47
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_CONVENTIONAL_MPT_MODE
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 51
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiMessagingLogs
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 66
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiRecorderMode
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)
            myKeyList(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actLong).headAction = uicmpa_uiVoicemailDeposit
            myKeyList(FnKeyActions.actLong).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 67
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiVoicemailDeposit
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 79
            ' Clock configuration sits alone in the long-press slot with the short press empty.
            ' GetHeadFnKeyCombo reads that pattern back as 79.
            myKeyList(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actLong).headAction = uicmpa_uiClockConfiguration
            myKeyList(FnKeyActions.actLong).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 44
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioBackgroundRxToggle
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 11
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_T99_DECODEING
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 31
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_VOX_ACTIVATION
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 48
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiAudioPlayback
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)
            myKeyList(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actLong).headAction = uicmpa_uiAudioPause
            myKeyList(FnKeyActions.actLong).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 38
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiRecordGreeting
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 42
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiToggleConncode
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 54
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioTestAndSightHost
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 53
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioReadyToRxAudio
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 49
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiControlStationAudioMode
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 50
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiDTMFToneList
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 39
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiLeaveALM
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 55
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioSystemSiteSelect
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 56
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioSetModeWithoutCall
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 57
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiCallRouting       ' S+9022
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 58
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_ADDRESS_BOOK
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 59
            ' S+9314
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiGPSCall
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 65
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiGPSEcho
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 63
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioLoneWorkerConfirm
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 68
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioSetIndependentTxRxFreqs
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)
            myKeyList(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actLong).torsoAction = uicmpa_radioSetTxRxScanFrequencies
            myKeyList(FnKeyActions.actLong).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 70
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myKeyList(FnKeyActions.actShort).torsoAction = uicmpa_radioMptNoResponseCall
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 71
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiCallSetupMode
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 85
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiCallDiversion
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)

         Case 78
            myKeyList(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myKeyList(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_VIEW_TIME_AND_DATE
            myKeyList(FnKeyActions.actShort).Label = FunctionKeyComboLabels(fldFk, opMode)(lngFnKeyValue)
      End Select

      Return myKeyList
   End Function

   Public Sub CopyTorsoKeyConfigToHead(objTier As Itier)
      '---
      ' Copies Non-Control Head Function Keys from Torso Partition
      ' to Control Head Partition.
      '+++
      Dim lngIdx As Integer
      Dim torsoPartition As IdbPartition
      Dim headPartition As IdbPartition
      Dim tblDestFKProxies As IdbItem
      ' Tables 14, 15 and 24 are the private key, key and action tables, as Db25ToDb26 and
      ' Db26ToDb25 use them.
      Dim arrCopyTables() As Integer = New Integer() {14, 15, 24}

      ' The provider must implement IProviderReader(Of IdbPartition); otherwise CType throws
      ' InvalidCastException.
      headPartition = CType(objTier.CurrentProvider, IProviderReader(Of IdbPartition)).HeadPartition
      torsoPartition = CType(objTier.CurrentProvider, IProviderReader(Of IdbPartition)).TorsoPartition

      ' Reset the Head Control-Head-only tables.
      For lngIdx = VB6ArrayMethods.LBound6(arrCopyTables, 1) To VB6ArrayMethods.UBound6(arrCopyTables, 1)
         tblDestFKProxies = headPartition.Items(arrCopyTables(lngIdx))

         ' Each head table is emptied before the torso copy is written into it.
         tblDestFKProxies.EmptyItem(True)

         torsoPartition.Items(arrCopyTables(lngIdx)).CopyToItem(headPartition.Items(arrCopyTables(lngIdx)))
      Next lngIdx

   End Sub

   ''' <summary>
   ''' Converts each older-layout key in the source head partition into the newer layout in the
   ''' destination, rebuilding the private key table and the action table.
   ''' </summary>
   Public Sub Db25ToDb26(objSrcProvider As Iprovider, objDestProvider As Iprovider)
      Dim objActions() As FunctionKeyRawData
      Dim lstPrivateFKeys() As String
      Dim lngMode As Integer
      Dim lngCountNewActions As Integer
      Dim torsoPartition As IdbPartition
      Dim headPartition As IdbPartition
      Dim providerSrcHead As IdbPartition
      Dim tblSrcFKeys As IdbItem
      Dim tblSrcProgAct As IdbItem
      Dim tblDestFKeys As IdbItem
      Dim tblDestPrivFKeys As IdbItem
      Dim tblDestProgAct As IdbItem
      Dim tblDestRIOutput As IdbItem
      Dim strFnKeyID As String = String.Empty

      providerSrcHead = CType(objSrcProvider, IProviderReader(Of IdbPartition)).HeadPartition

      headPartition = CType(objDestProvider, IProviderReader(Of IdbPartition)).HeadPartition
      torsoPartition = CType(objDestProvider, IProviderReader(Of IdbPartition)).TorsoPartition

      ' Source tables.
      tblSrcProgAct = providerSrcHead.Items(24)
      tblSrcFKeys = providerSrcHead.Items(15)

      With headPartition.Items
         tblDestFKeys = .Item(15)
         tblDestPrivFKeys = .Item(14)
         tblDestProgAct = .Item(24)
      End With

      'Empty Function key tables
      tblDestPrivFKeys.EmptyItem(True)
      tblDestPrivFKeys.AddRecord()
      tblDestProgAct.EmptyItem(True)
      tblDestProgAct.AddRecord()
      tblDestRIOutput = torsoPartition.Items(12)

      ' Key IDs come from the field's default string, one '|'-separated entry per key; key 1 takes
      ' entry 0. The string must hold at least as many entries as there are source keys.
      strFnKeyID = tblDestFKeys.Fields("DSDBM_FN_KEY_ID").RecordDefaults
      lstPrivateFKeys = SplitString(strFnKeyID, "|", -1, CompareMethod.Binary)
      lngCountNewActions = 0

      For I As Integer = 1 To tblSrcFKeys.RecordCount

         ' List the button combinations.
         lngMode = tblSrcFKeys.Fields("DSDBM_FN_KEY_OP_MODE").ValueLong(I)

         objActions = ConvertToDb26(tblSrcFKeys, tblSrcProgAct, I, lngMode)

         SetActionsToDb(objActions, tblDestFKeys, tblDestPrivFKeys, tblDestProgAct, tblDestRIOutput, lngCountNewActions, lngMode, I)

         'Vdfk
         tblDestFKeys.Fields("DSDBM_FN_KEY_ID").ValueLong(I) = CInt(lstPrivateFKeys(I - 1))

      Next
   End Sub

   ''' <summary>
   ''' Rebuilds the older key layout from the newer one. Each key's four proxy references are
   ''' resolved to head or torso actions and re-encoded as fresh action records.
   ''' </summary>
   Public Sub Db26ToDb25(objSrcProvider As Iprovider, objDestProvider As Iprovider)
      Dim KeyActions(3) As FunctionKeyRawData
      Dim lngRec As Integer
      Dim lngMode As Integer
      Dim lngActionID As Integer
      Dim torsoPartition As IdbPartition
      Dim headPartition As IdbPartition
      Dim torsoSrcPartition As IdbPartition
      Dim headSrcPartition As IdbPartition
      Dim tblSrcFKeys As IdbItem
      Dim tblSrcPrivFKeys As IdbItem
      Dim tblSrcProgAct As IdbItem
      Dim tblSrcRIOutput As IdbItem
      Dim tblDestFKeys As IdbItem
      Dim tblDestProgAct As IdbItem

      torsoSrcPartition = CType(objSrcProvider, IProviderReader(Of IdbPartition)).TorsoPartition
      headSrcPartition = CType(objSrcProvider, IProviderReader(Of IdbPartition)).HeadPartition

      ' Destination partition items.
      headPartition = CType(objDestProvider, IProviderReader(Of IdbPartition)).HeadPartition
      torsoPartition = CType(objDestProvider, IProviderReader(Of IdbPartition)).TorsoPartition

      ' Source tables.
      With headSrcPartition.Items
         tblSrcFKeys = .Item(15)
         tblSrcProgAct = .Item(24)
         tblSrcPrivFKeys = .Item(14)
      End With
      tblSrcRIOutput = torsoSrcPartition.Items(12)

      ' Destination tables.
      With headPartition.Items
         tblDestFKeys = .Item(15)
         tblDestProgAct = .Item(24)
      End With

      ' Empty destination Programmable Action table.
      tblDestProgAct.EmptyItem(True)

      For I As Integer = 1 To tblSrcFKeys.RecordCount

         ' List the button combinations.
         lngRec = I

         ' Get the Channel type.
         lngMode = tblSrcFKeys.Fields("DSDBM_FN_KEY_OP_MODE").ValueLong(lngRec)

         ' Load all the Actions to work with.
         For iOffset As Integer = 0 To 3
            ' Offsets 0 to 3 take the down, up, short-press and long-press references, in that
            ' order. Stored references are zero-based and records one-based, so a reference of 0
            ' reads record 1.
            Select Case iOffset
               Case 2
                  lngActionID = tblSrcFKeys.Fields("DSDBM_FN_KEY_SHORT_PRESS_PROXY_REF").ValueLong(lngRec) + 1
               Case 3
                  lngActionID = tblSrcFKeys.Fields("DSDBM_FN_KEY_LONG_PRESS_PROXY_REF").ValueLong(lngRec) + 1
               Case 0
                  lngActionID = tblSrcFKeys.Fields("DSDBM_FN_KEY_DOWN_PROXY_REF").ValueLong(lngRec) + 1
               Case 1
                  lngActionID = tblSrcFKeys.Fields("DSDBM_FN_KEY_UP_PROXY_REF").ValueLong(lngRec) + 1
            End Select
            KeyActions(iOffset) = GetHeadActionFromPointer(tblSrcPrivFKeys, tblSrcProgAct, lngActionID, lngMode)
            ' Each reference is tried as a head action first. It is read as a torso action only
            ' when the head lookup gives no action defined.
            If KeyActions(iOffset).actionType = rdclcm_proxyActionType_t.rdclcm_NoActionDefined Then
               'Cannot get the head action try for torso action
               KeyActions(iOffset) = GetTorsoActionFromPointer(tblSrcPrivFKeys, tblSrcRIOutput, lngActionID, lngMode)
            End If
         Next

         SetFunctionKeyToDb25(KeyActions, tblDestFKeys, tblDestProgAct, lngRec)

      Next

      'Update the db with its concatenated values
      tblDestFKeys.CopyToItem(torsoPartition.Items(15))
      tblDestProgAct.CopyToItem(torsoPartition.Items(24))
   End Sub

   Private Sub SetFunctionKeyToDb25(ByRef arrActions() As FunctionKeyRawData, tblDestFK As IdbItem, tblDestProgActions As IdbItem, lngIdx As Integer)

      ' Separated to methods by action type.
      Select Case arrActions(FnKeyActions.actShort).actionType
         Case rdclcm_proxyActionType_t.rdclcm_NoActionDefined
            Select Case arrActions(FnKeyActions.actDown).actionType
               Case rdclcm_proxyActionType_t.rdclcm_NoActionDefined
                  tblDestFK.Fields("FnKeyDownActionID").ValueLong(lngIdx) = 0
                  tblDestFK.Fields("FnKeyUpActionID").ValueLong(lngIdx) = 0
                  tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = 0
                  tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngIdx) = 0

               Case rdclcm_proxyActionType_t.rdclcm_torsoAction
                  SetTorsoActionToDB25(arrActions, tblDestFK, tblDestProgActions, lngIdx)

               Case rdclcm_proxyActionType_t.rdclcm_headAction
                  SetHeadActionToDB25(arrActions, tblDestFK, tblDestProgActions, lngIdx)
            End Select

         Case rdclcm_proxyActionType_t.rdclcm_torsoAction
            SetTorsoActionToDB25(arrActions, tblDestFK, tblDestProgActions, lngIdx)

         Case rdclcm_proxyActionType_t.rdclcm_headAction
            SetHeadActionToDB25(arrActions, tblDestFK, tblDestProgActions, lngIdx)
      End Select
   End Sub

   Private Sub SetTorsoActionToDB25(ByRef arrActions() As FunctionKeyRawData, tblDestFK As IdbItem, tblDestProgActions As IdbItem, lngIdx As Integer)
      Dim lngNewRef As Integer

      'ensure the U/D key reference is empty
      tblDestFK.Fields("FnKeyDownActionID").ValueLong(lngIdx) = 0
      tblDestFK.Fields("FnKeyUpActionID").ValueLong(lngIdx) = 0
      tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = 0
      tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngIdx) = 0

      Select Case arrActions(FnKeyActions.actShort).torsoAction
         Case uicmpa_radioProgrammableActionType_t.UICMPA_ACTIVATE_EMERGENCY_MODE
            ' Each action gets a new record, and the record number AddRecord returns is the ID
            ' stored on the key. Type numbers are the Db25FunctionKeyMapping member minus 1, e.g.
            ' 17 for emergency because eFKEmergencyCall is 18.
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 17
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_CHANNEL_PRESET_CALL
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 15
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_CLEARDOWN_CALL
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 24
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_GLOBAL_PRESET_ACTIVATION
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 31
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_INITATE_DTMF_PATCH_CALL_REQUEST
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 27
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2
            ' The sequence call goes on the short press and the step-through action (type 28) on
            ' the long press, each in its own record.
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 28
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actLong).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actLong).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_MPT_PRESET_CALL
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 40
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_NETWORK_FREE_FORM_PRESET_CALL
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 14
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_NUISANCE_DELETE
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 13
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_NULL_TORSO_ACTION
            Select Case arrActions(FnKeyActions.actDown).torsoAction
               Case uicmpa_radioProgrammableActionType_t.UICMPA_ACTION_DIGITAL_OUTPUT_LINE
                  ' A digital output line is stored on the down and up presses rather than on the
                  ' short press, both with type 20 and each with its own parameters.
                  lngNewRef = tblDestProgActions.AddRecord
                  tblDestFK.Fields("FnKeyDownActionID").ValueLong(lngIdx) = lngNewRef
                  tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 20
                  tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actDown).param1
                  tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actDown).param2
                  lngNewRef = tblDestProgActions.AddRecord
                  tblDestFK.Fields("FnKeyUpActionID").ValueLong(lngIdx) = lngNewRef
                  tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 20
                  tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actUp).param1
                  tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actUp).param2
            End Select

         Case uicmpa_radioProgrammableActionType_t.UICMPA_PRESET_CHANNEL
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 9
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_MONITOR
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 8
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2
            ' Squelch override is only added as a long press when the next slot holds it; monitor
            ' alone writes just the short press.
            Select Case arrActions(FnKeyActions.actLong).torsoAction
               Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_SQUELCH_OVERRIDE
                  lngNewRef = tblDestProgActions.AddRecord
                  tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngIdx) = lngNewRef
                  tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 16
                  tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actLong).param1
                  tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actLong).param2
            End Select

         Case uicmpa_radioProgrammableActionType_t.UICMPA_SINGLE_INBAND_TONE
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 29
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_CALL_QUEUING
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 33
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_DO_NOT_DISTURB
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 34
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_EXTERNAL_ALERT
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 21
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_GROUP_ACTIVITY
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 12
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

            Select Case arrActions(FnKeyActions.actLong).torsoAction
               Case uicmpa_radioProgrammableActionType_t.UICMPA_NUISANCE_DELETE
                  lngNewRef = tblDestProgActions.AddRecord
                  tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngIdx) = lngNewRef
                  tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 13
                  tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actLong).param1
                  tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actLong).param2
            End Select

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_LOW_POWER_TRANSMIT_MODE
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 7
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_RESET_MONITOR
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 19
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2
            Select Case arrActions(FnKeyActions.actLong).torsoAction
               Case uicmpa_radioProgrammableActionType_t.UICMPA_CLEARDOWN_CALL
                  lngNewRef = tblDestProgActions.AddRecord
                  tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngIdx) = lngNewRef
                  tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 24
                  tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actLong).param1
                  tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actLong).param2
            End Select

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_PUBLIC_ADDRESS
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 10
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_REPEATER_TALK_AROUND
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 11
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_SCRAMBLER_STATUS
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 4
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_SQUELCH_OVERRIDE
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 16
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_T99_DECODEING
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 26
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_VOX_ACTIVATION
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 30
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TX_REPEATER_ACCESS_TONE
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 23
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_CONVENTIONAL_MPT_MODE
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 32
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_radioBackgroundRxToggle
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 43
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

      End Select

   End Sub

   Private Sub SetHeadActionToDB25(ByRef arrActions() As FunctionKeyRawData, tblDestFK As IdbItem, tblDestProgActions As IdbItem, lngIdx As Integer)
      Dim lngNewRef As Integer

      'ensure the U/D key reference is empty
      tblDestFK.Fields("FnKeyDownActionID").ValueLong(lngIdx) = 0
      tblDestFK.Fields("FnKeyUpActionID").ValueLong(lngIdx) = 0
      tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = 0
      tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngIdx) = 0

      Select Case arrActions(FnKeyActions.actShort).headAction
         Case uicmpa_uiProgrammableActionType_t.UICMPA_ACTIVATE_BACKLIGHTING
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 18
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2
            ' Backlight timer with a toggle is stored as two records, type 18 on the short press
            ' and type 3 on the long press.
            Select Case arrActions(FnKeyActions.actLong).headAction
               Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONTINUOUS_BACKLIGHTING
                  lngNewRef = tblDestProgActions.AddRecord
                  tblDestFK.Fields("FnKeyLongPressActionID").ValueLong(lngIdx) = lngNewRef
                  tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 3
                  tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actLong).param1
                  tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actLong).param2
            End Select

         Case uicmpa_uiProgrammableActionType_t.UICMPA_LOCK_UI
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 22
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_AUDIBLE_INDICATOR_LEVEL
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 2
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONFIDENCE_TONE_LEVEL
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 6
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONFIDENCE_TONES
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 5
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONTINUOUS_BACKLIGHTING
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 3
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_QUIET_MODE
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 1
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

         Case uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_SILENT_MODE
            lngNewRef = tblDestProgActions.AddRecord
            tblDestFK.Fields("FnKeyShortPressActionID").ValueLong(lngIdx) = lngNewRef
            tblDestProgActions.Fields("ProgrammableActionType").ValueLong(lngNewRef) = 0
            tblDestProgActions.Fields("Parameter1").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param1
            tblDestProgActions.Fields("Parameter2").ValueLong(lngNewRef) = arrActions(FnKeyActions.actShort).param2

      End Select
   End Sub

#Region "Torso Conversions"

   ''' <summary>
   ''' Turns one older-layout key into four raw action slots for the newer layout. The short-press
   ''' action decides what the key is. The long press only adds a second slot for backlight timer,
   ''' group activity, monitor, reset monitor and patch call request. The up reference is read only
   ''' when the short press is empty.
   ''' </summary>
   Private Function ConvertToDb26(tblFnKey As IdbItem, tblProgAction As IdbItem, lngRec As Integer, lngMode As Integer) As FunctionKeyRawData()

      Dim lngUpID As Integer
      Dim lngShortPressID As Integer
      Dim lngLongPressID As Integer

      Dim fldProgAction As IdbField
      Dim fldParam1 As IdbField
      Dim fldParam2 As IdbField

      Dim lngProgAction As Integer

      Dim myProgActions(3) As FunctionKeyRawData

      ' header data drives action.
      For I As Integer = 0 To 3
         myProgActions(I) = nullRawAction()
      Next
      lngUpID = tblFnKey.Fields("FnKeyUpActionID").ValueLong(lngRec)
      lngShortPressID = tblFnKey.Fields("FnKeyShortPressActionID").ValueLong(lngRec)
      lngLongPressID = tblFnKey.Fields("FnKeyLongPressActionID").ValueLong(lngRec)

      fldProgAction = tblProgAction.Fields("ProgrammableActionType")
      fldParam1 = tblProgAction.Fields("Parameter1")
      fldParam2 = tblProgAction.Fields("Parameter2")

      ' A short-press reference of 0 means the key has no short press. lngProgAction then stays 0,
      ' selects eFKNone, and falls through to the up-reference check. Any other reference is a
      ' record number in the action table, and its type is shifted by 1 to match the enum.
      lngProgAction = 0
      If lngShortPressID <> 0 Then
         lngProgAction = fldProgAction.ValueLong(lngShortPressID) + 1
      End If

      Select Case lngProgAction

         Case Db25FunctionKeyMapping.eFKAudibleIndicatorsVolume
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myProgActions(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_AUDIBLE_INDICATOR_LEVEL
            myProgActions(FnKeyActions.actShort).Label = "Audible Indicators Volume"

         Case Db25FunctionKeyMapping.eFKBacklightOnOff
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myProgActions(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONTINUOUS_BACKLIGHTING
            myProgActions(FnKeyActions.actShort).Label = "Backlighting Toggle"

         Case Db25FunctionKeyMapping.eFKBacklightTimer
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myProgActions(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_ACTIVATE_BACKLIGHTING
            myProgActions(FnKeyActions.actShort).Label = "Backlighting Timer"
            ' The long press only changes the result when it holds the backlight toggle. Any other
            ' long-press action is not carried into the slots.
            If lngLongPressID <> 0 Then
               'This could have a Long Press Action
               'BACKLIGHTING ON LONG PRESS -> BACKLIGHT TOGGLING
               If fldProgAction.ValueLong(lngLongPressID) + 1 = Db25FunctionKeyMapping.eFKBacklightOnOff Then
                  myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
                  myProgActions(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_ACTIVATE_BACKLIGHTING
                  myProgActions(FnKeyActions.actShort).Label = "Backlighting Timer"

                  myProgActions(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
                  myProgActions(FnKeyActions.actLong).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONTINUOUS_BACKLIGHTING
                  myProgActions(FnKeyActions.actLong).Label = "Backlighting Toggle"
               End If
            End If

         Case Db25FunctionKeyMapping.eFKCallCleardown
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_CLEARDOWN_CALL
            myProgActions(FnKeyActions.actShort).param2 = fldParam2.ValueLong(lngShortPressID)
            myProgActions(FnKeyActions.actShort).Label = "Call Cleardown"

         Case Db25FunctionKeyMapping.eFKCallQueuing
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_CALL_QUEUING
            myProgActions(FnKeyActions.actShort).Label = "Call Queuing"

         Case Db25FunctionKeyMapping.eFKChannelPresetCall
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_CHANNEL_PRESET_CALL
            myProgActions(FnKeyActions.actShort).param1 = fldParam1.ValueLong(lngShortPressID)
            myProgActions(FnKeyActions.actShort).param2 = fldParam2.ValueLong(lngShortPressID)
            myProgActions(FnKeyActions.actShort).Label = "Channel Preset Call"

         Case Db25FunctionKeyMapping.eFKDoNotDisturb
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_DO_NOT_DISTURB
            myProgActions(FnKeyActions.actShort).Label = "Do Not Disturb"

         Case Db25FunctionKeyMapping.eFKDTMFPatchCallRequest
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_INITATE_DTMF_PATCH_CALL_REQUEST
            myProgActions(FnKeyActions.actShort).param1 = fldParam1.ValueLong(lngShortPressID)
            myProgActions(FnKeyActions.actShort).param2 = fldParam2.ValueLong(lngShortPressID)
            myProgActions(FnKeyActions.actShort).Label = "Patch Call Request/Release"
            ' Request and release become one sequence call, with the step-through action in the
            ' slot that is later written as the long press.
            myProgActions(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actLong).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_INITATE_DTMF_PATCH_CALL_RELEASE
            myProgActions(FnKeyActions.actLong).param1 = fldParam1.ValueLong(lngLongPressID)
            myProgActions(FnKeyActions.actLong).param2 = fldParam2.ValueLong(lngLongPressID)
            myProgActions(FnKeyActions.actLong).Label = "Patch Call Request/Release"

         Case Db25FunctionKeyMapping.eFKEmergencyCall
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_ACTIVATE_EMERGENCY_MODE
            myProgActions(FnKeyActions.actShort).Label = "Emergency Mode"
            myProgActions(FnKeyActions.actShort).param1 = fldParam1.ValueLong(lngShortPressID)
            myProgActions(FnKeyActions.actShort).param2 = fldParam2.ValueLong(lngShortPressID)

         Case Db25FunctionKeyMapping.eFKEncryption
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_SCRAMBLER_STATUS
            myProgActions(FnKeyActions.actShort).Label = "Encryption"

         Case Db25FunctionKeyMapping.eFKExternalAlert
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_EXTERNAL_ALERT
            myProgActions(FnKeyActions.actShort).Label = "External Alert"

         Case Db25FunctionKeyMapping.eFKGlobalPreset
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_GLOBAL_PRESET_ACTIVATION
            myProgActions(FnKeyActions.actShort).Label = "Address Book Call"
            myProgActions(FnKeyActions.actShort).param1 = fldParam1.ValueLong(lngShortPressID)

         Case Db25FunctionKeyMapping.eFKGroupActivity
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_GROUP_ACTIVITY
            myProgActions(FnKeyActions.actShort).Label = "Group Scanning Activity"
            myProgActions(FnKeyActions.actShort).param1 = fldParam1.ValueLong(lngShortPressID)
            myProgActions(FnKeyActions.actShort).param2 = fldParam2.ValueLong(lngShortPressID)
            'check for long presses for nuisance delete (it is incorporated into single key press scan)
            If lngLongPressID <> 0 Then
               If fldProgAction.ValueLong(lngLongPressID) + 1 = Db25FunctionKeyMapping.eFKNuisanceDelete Then
                  myProgActions(FnKeyActions.actShort).Label = "Scanning / Nuisance Delete"

                  myProgActions(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
                  myProgActions(FnKeyActions.actLong).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_NUISANCE_DELETE
                  myProgActions(FnKeyActions.actLong).Label = "Scanning / Nuisance Delete"
               End If
            End If

         Case Db25FunctionKeyMapping.eFKKeypressTonesOnOff
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myProgActions(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONFIDENCE_TONES
            myProgActions(FnKeyActions.actShort).Label = "Keypress Tones Toggle"

         Case Db25FunctionKeyMapping.eFKKeypressTonesVolume
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myProgActions(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_CONFIDENCE_TONE_LEVEL
            myProgActions(FnKeyActions.actShort).Label = "Keypress Tones Volume"

         Case Db25FunctionKeyMapping.eFKLowPowerTransmit
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_LOW_POWER_TRANSMIT_MODE
            myProgActions(FnKeyActions.actShort).Label = "Low Power Transmit"

         Case Db25FunctionKeyMapping.eFKMonitor
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_MONITOR
            If lngLongPressID <> 0 Then
               'This could have a Long Press Action
               'MONITOR PRESS ON LONG PRESS -> MONITOR/SQUELCH OVERRIDE
               If fldProgAction.ValueLong(lngLongPressID) + 1 = Db25FunctionKeyMapping.eFKSquelchOverride Then
                  myProgActions(FnKeyActions.actShort).Label = "Monitor / Squelch Override"
                  myProgActions(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
                  myProgActions(FnKeyActions.actLong).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_SQUELCH_OVERRIDE
                  myProgActions(FnKeyActions.actLong).Label = "Monitor / Squelch Override"
               End If
            End If

         Case Db25FunctionKeyMapping.eFKMptPresetCall
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_MPT_PRESET_CALL
            myProgActions(FnKeyActions.actShort).param1 = fldParam1.ValueLong(lngShortPressID)
            myProgActions(FnKeyActions.actShort).Label = "Preset Call"

         Case Db25FunctionKeyMapping.eFKNetworkFreeFormPresetCalls
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_NETWORK_FREE_FORM_PRESET_CALL
            myProgActions(FnKeyActions.actShort).param1 = fldParam1.ValueLong(lngShortPressID)
            myProgActions(FnKeyActions.actShort).param2 = fldParam2.ValueLong(lngShortPressID)
            myProgActions(FnKeyActions.actShort).Label = "Network Preset Calls"

         Case Db25FunctionKeyMapping.eFKNone
            ' If up field is actually an action reference
            If lngUpID <> 0 Then
               Select Case fldProgAction.ValueLong(lngUpID) + 1
                  Case Db25FunctionKeyMapping.eFKActionDigitalOutputLine
                     myProgActions(FnKeyActions.actDown).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
                     myProgActions(FnKeyActions.actDown).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_ACTION_DIGITAL_OUTPUT_LINE
                     myProgActions(FnKeyActions.actDown).Label = "Action Digital Output Line"
                     myProgActions(FnKeyActions.actUp).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
                     myProgActions(FnKeyActions.actUp).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_ACTION_DIGITAL_OUTPUT_LINE
                     myProgActions(FnKeyActions.actUp).Label = "Action Digital Output Line"
                     myProgActions(FnKeyActions.actUp).param1 = fldParam1.ValueLong(lngUpID)
                     myProgActions(FnKeyActions.actUp).param2 = fldParam2.ValueLong(lngUpID)
                     Dim lngDownID As Integer = tblFnKey.Fields("FnKeyDownActionID").ValueLong(lngRec)
                     If lngDownID <> 0 Then
                        myProgActions(FnKeyActions.actDown).param1 = fldParam1.ValueLong(lngDownID)
                        myProgActions(FnKeyActions.actDown).param2 = fldParam2.ValueLong(lngDownID)
                     End If
               End Select
            End If

         Case Db25FunctionKeyMapping.eFKNuisanceDelete
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_NUISANCE_DELETE
            myProgActions(FnKeyActions.actShort).Label = "Nuisance Delete"

         Case Db25FunctionKeyMapping.eFKPinEntry
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myProgActions(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_LOCK_UI
            myProgActions(FnKeyActions.actShort).Label = "Lock Radio"

         Case Db25FunctionKeyMapping.eFKPresetChannel
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_PRESET_CHANNEL
            myProgActions(FnKeyActions.actShort).Label = "Preset Channel"
            myProgActions(FnKeyActions.actShort).param1 = fldParam1.ValueLong(lngShortPressID)
            myProgActions(FnKeyActions.actShort).param2 = fldParam2.ValueLong(lngShortPressID)

         Case Db25FunctionKeyMapping.eFKPublicAddress
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_PUBLIC_ADDRESS
            myProgActions(FnKeyActions.actShort).Label = "Public Address"

         Case Db25FunctionKeyMapping.eFKQuietOperation
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myProgActions(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_QUIET_MODE
            myProgActions(FnKeyActions.actShort).Label = "Quiet Operation"

         Case Db25FunctionKeyMapping.eFKRepeaterAccessToneTx
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TX_REPEATER_ACCESS_TONE
            myProgActions(FnKeyActions.actShort).param2 = fldParam2.ValueLong(lngShortPressID)
            myProgActions(FnKeyActions.actShort).Label = "Repeater Access Tone Tx"

         Case Db25FunctionKeyMapping.eFKRepeaterTalkAround
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_REPEATER_TALK_AROUND
            myProgActions(FnKeyActions.actShort).Label = "Repeater Talkaround"

         Case Db25FunctionKeyMapping.eFKResetMonitor
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_RESET_MONITOR
            myProgActions(FnKeyActions.actShort).Label = "Reset Monitor"
            If lngLongPressID <> 0 Then
               If fldProgAction.ValueLong(lngLongPressID) + 1 = Db25FunctionKeyMapping.eFKCallCleardown Then
                  myProgActions(FnKeyActions.actShort).Label = "Reset Monitor/Call Cleardown"
                  myProgActions(FnKeyActions.actLong).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
                  myProgActions(FnKeyActions.actLong).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_CLEARDOWN_CALL
                  myProgActions(FnKeyActions.actLong).Label = "Reset Monitor/Call Cleardown"
               End If
            End If

         Case Db25FunctionKeyMapping.eFKSendGPSPos
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_SEND_UNSOLICITED_GPS_POSITION
            myProgActions(FnKeyActions.actShort).Label = "Send GPS Position"

         Case Db25FunctionKeyMapping.eFKSIBT
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_SINGLE_INBAND_TONE
            myProgActions(FnKeyActions.actShort).param2 = fldParam2.ValueLong(lngShortPressID)
            myProgActions(FnKeyActions.actShort).Label = "Single In-Band Tone"

         Case Db25FunctionKeyMapping.eFKSilentOperation
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_headAction
            myProgActions(FnKeyActions.actShort).headAction = uicmpa_uiProgrammableActionType_t.UICMPA_TOGGLE_SILENT_MODE
            myProgActions(FnKeyActions.actShort).Label = "Silent Operation"

         Case Db25FunctionKeyMapping.eFKSquelchOverride
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_SQUELCH_OVERRIDE
            myProgActions(FnKeyActions.actShort).Label = "Squelch Override"

         Case Db25FunctionKeyMapping.eFKToggleConvMptMode
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_CONVENTIONAL_MPT_MODE
            myProgActions(FnKeyActions.actShort).Label = "Switch Mode"

         Case Db25FunctionKeyMapping.eFKType99Decoding
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_T99_DECODEING
            myProgActions(FnKeyActions.actShort).Label = "Ignore Two-Tone"

         Case Db25FunctionKeyMapping.eFKVOXActivation
            myProgActions(FnKeyActions.actShort).actionType = rdclcm_proxyActionType_t.rdclcm_torsoAction
            myProgActions(FnKeyActions.actShort).torsoAction = uicmpa_radioProgrammableActionType_t.UICMPA_TOGGLE_VOX_ACTIVATION
            myProgActions(FnKeyActions.actShort).Label = "VOX Activation"

      End Select

      Return myProgActions
   End Function
#End Region

   Private Function GetFunctionKeyMode(provider As Iprovider, strUIID As String) As rdclcm_uiOpMode_t
      Dim intFnKeyNumber As Integer
      ' The key number is taken from the UIID, e.g. "FK3Parameter1" gives 3. It is used as the
      ' record number in table 15.
      intFnKeyNumber = GetFunctionKeyNumberByUiid(strUIID)
      Return provider.Items(15).Fields("DSDBM_FN_KEY_OP_MODE").ValueLong(intFnKeyNumber)
   End Function

   Protected Overrides Function ValidateTierSpecificLeftSelectionKey(tier As Itier, newValue As Integer) As Boolean
      'Nothing to do here just accept the change in the T8200
      Return True
   End Function
#End Region

End Class
