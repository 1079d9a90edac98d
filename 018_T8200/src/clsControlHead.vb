Option Strict Off
Option Explicit On
Imports System.Text
Imports DorteTia.VB6Library
Imports Types
Imports XpaCore


Friend Class clsControlHead
	Inherits clsControlHeadBase
	
	Private Const cCH_GPIO1 As Short = 36
	
	
	Public Sub MapUIIndicatorsToControlHead(ByVal provider As Iprovider)
		
		Dim torsoPartition As IdbPartition = provider.TorsoPartition 'Shortcut to access torso partition
		Dim headPartition As IdbPartition = provider.HeadPartition
		
		'UPGRADE_NOTE: Object ObjItemTorso may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		Dim ObjItemTorso As IdbItem
		If headPartition IsNot Nothing Then
			' This copies torso item 3 into head item 3, from torso to head. The head item is
			' emptied first so the copy starts from an empty item.
			ObjItemTorso = headPartition.Items(3)
			ObjItemTorso.EmptyItem(True)
			
			torsoPartition.Items(3).CopyToItem(ObjItemTorso)
		End If
		
	End Sub
	

	Public Sub MapIndicatorsToControlHead(ByVal provider As Iprovider)
		
		Dim torsoPartition As IdbPartition = provider.TorsoPartition 'Shortcut to access torso partition
		Dim headPartition As IdbPartition = provider.HeadPartition
		
		'UPGRADE_NOTE: Object ObjItemControlHead may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		Dim ObjItemControlHead As IdbItem
		
		If headPartition IsNot Nothing Then
			' This copies torso item 10 into head item 10, from torso to head, after emptying the
			' head item.
			ObjItemControlHead = headPartition.Items(10)
			ObjItemControlHead.EmptyItem(True)
			
			torsoPartition.Items(10).CopyToItem(ObjItemControlHead)
		End If
		
	End Sub
	
	
	
	Public Sub GetSecurityPIN(ByVal objProvider As Iprovider)
		
		'======OBSOLETE AND NOT CALLED (implemented within Cfg_Parameter_PIN.OnPostReadProcessing)===========================
		modTierSupport.gobjLocalTier.SecurityPinCode.OnPostReadProcessing(objProvider.Items(22), "DSDBM_SECURITY_PIN{0}", "DSDBM_SECURITY_LOCK_PIN_CODE")
		
	End Sub
	
	
	Public Sub SetSecurityPIN(ByVal objProvider As Iprovider)
		
		'======OBSOLETE AND NOT CALLED (implemented within Cfg_Parameter_PIN.OnPreWriteProcessing)===========================
		modTierSupport.gobjLocalTier.SecurityPinCode.OnPreWriteProcessing(objProvider.Items(22), "DSDBM_SECURITY_LOCK_PIN_CODE", "DSDBM_SECURITY_PIN{0}")
		
	End Sub
	
	' PURPOSE : Special function for retrieving 1 data at a time through probe
	'           instruction for the IO pins(Line 55)
	'
	' GICS Section: 150616
	Public Function MapProgIOToControlHead(ByVal objTier As Itier, ByVal objProvider As Iprovider, ByVal strItemNr As String) As Boolean
		
		Dim torsoPartition As IdbPartition = objProvider.TorsoPartition 'Shortcut to access torso partition
		Dim headPartition As IdbPartition = objProvider.HeadPartition
		
		Dim lngSetLoop As Integer
		Dim lngFromRecordNr As Integer
		Dim blnReturn As Boolean
		dim lngSourceRecord as integer
		
		lngSetLoop = 1
		blnReturn = False
		
		If headPartition IsNot Nothing Then
			Dim objItemTorso As IdbItem = torsoPartition.Items(strItemNr)
			Dim objItemControlHead As IdbItem = headPartition.Items(strItemNr)
			
			' "55" searches the input pin list. Any other item number searches the output pin list
			' (item 56).
			If strItemNr = "55" Then
				For lngSourceRecord = 1 To objProvider.Field("55.DigitalIOInputPinID").RecordCount
					'getting the 'lngSourceRecord' instance from objProvider.Field("55.DigitalIOInputPinID") for fast access
					If objProvider.Field("55.DigitalIOInputPinID").ValueLong(lngSourceRecord) = cCH_GPIO1 Then
						'Record of GPIO 1 has been found; copy header info and fix record offset
						lngFromRecordNr = lngSourceRecord
						objItemTorso.CopyRecordToItem(lngFromRecordNr, objItemControlHead, lngSetLoop)
						Exit For
					End If
				Next
			Else
				' Only the output path makes sure the head item has a record before copying; the
				' "55" path does not.
				If objItemControlHead.RecordCount = 0 Then
					objItemControlHead.AddRecord()
				End If
				
				For lngSourceRecord = 1 To objProvider.Field("56.DigitalIOOutputPinID").RecordCount
					'getting the 'lngSourceRecord' instance from objProvider.Field("56.DigitalIOOutputPinID") for fast access
					
					If objProvider.Field("56.DigitalIOOutputPinID").ValueLong(lngSourceRecord) = cCH_GPIO1 Then
						'Record of GPIO 1 has been found; copy header info and fix record offset
						lngFromRecordNr = lngSourceRecord
						objItemTorso.CopyRecordToItem(lngFromRecordNr, objItemControlHead, lngSetLoop)
						Exit For
					End If
				Next
			End If
		End If
		
		' Always returns True, even when there is no head partition or no matching record.
		Return True
		
	End Function
	
	
	'   PURPOSE : Get the Audible Mode fields
	'
	' GICS Section: 250612
	Public Sub GetUIPrefsAudibleMode(ByVal Provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)
		
		' SilentMode takes priority. If both flags are 1, the derived value is 2 (silent); if only
		' QuietMode is 1, it is 1; otherwise it is 0.
		If Provider.Field("SilentMode").ValueLong(RecordNr) = 1 Then
			Provider.Field(DerivedFieldID).ValueLong(RecordNr) = 2
		ElseIf Provider.Field("QuietMode").ValueLong(RecordNr) = 1 Then 
			Provider.Field(DerivedFieldID).ValueLong(RecordNr) = 1
		Else
			Provider.Field(DerivedFieldID).ValueLong(RecordNr) = 0
		End If
		
	End Sub
	
	'   PURPOSE : Set the Audible Mode fields
	'
	' GICS Section: 250612
	Public Sub SetUIPrefsAudibleMode(ByVal Provider As Iprovider, ByVal DerivedFieldID As String, ByVal RecordNr As Integer)
		
		' This is the inverse of GetUIPrefsAudibleMode. A derived value of 2 sets only SilentMode,
		' 1 sets only QuietMode, and any other value clears both. Reading both flags as 1 and
		' writing the value back leaves only SilentMode set.
		If Provider.Field(DerivedFieldID).ValueLong(RecordNr) = 2 Then
			Provider.Field("SilentMode").ValueLong(RecordNr) = 1
		Else
			Provider.Field("SilentMode").ValueLong(RecordNr) = 0
		End If
		
		If Provider.Field(DerivedFieldID).ValueLong(RecordNr) = 1 Then
			Provider.Field("QuietMode").ValueLong(RecordNr) = 1
		Else
			Provider.Field("QuietMode").ValueLong(RecordNr) = 0
		End If
		
	End Sub
	
	
	Public Sub MapFieldFromControlHead(ByVal objTier As Itier, ByVal objProvider As Iprovider, ByVal strHeadFieldName As String, ByVal strTorsoFieldName As String, ByVal lngRecordNr As Integer)
		
		Dim torsoPartition As IdbPartition = objProvider.TorsoPartition 'Shortcut to access torso partition
		Dim headPartition As IdbPartition = objProvider.HeadPartition
		
		Dim objField As IdbField
		Dim objTorsoField As IdbField
		
		If headPartition IsNot Nothing Then
			objField = headPartition.Field(strHeadFieldName)
			objTorsoField = torsoPartition.Field(strTorsoFieldName)
			
			' If either field has VectorType vNotUsed, nothing is copied and nothing is thrown.
			' Fields of different types throw ArgumentException, and so do unhandled types.
			If (objField.VectorType <> VType.VTUndefined) And (objTorsoField.VectorType <> VType.VTUndefined) Then
				If objField.VectorType <> objTorsoField.VectorType Then
					Throw New ArgumentException
				End If
				
				Select Case objTorsoField.VectorType
					' The same record number is used on both sides; the head field is the source
					' and the torso field is the target.
					Case VType.VTDouble : objTorsoField.ValueDouble(lngRecordNr) = objField.ValueDouble(lngRecordNr)
					Case VType.VTDoubleList : objTorsoField.ValueDblList(lngRecordNr) = objField.ValueDblList(lngRecordNr)
					Case VType.VTLong : objTorsoField.ValueLong(lngRecordNr) = objField.ValueLong(lngRecordNr)
					Case VType.VTNumList : objTorsoField.ValueNumList(lngRecordNr) = objField.ValueNumList(lngRecordNr)
					Case VType.VTString : objTorsoField.ValueString(lngRecordNr) = objField.ValueString(lngRecordNr)
					Case VType.VTUndefined
						'DO NOTHING
					Case Else
						Throw New ArgumentException
				End Select
			End If
		End If
		
	End Sub
	
	
	''' <summary>
	''' The source field name comes first here too. The torso name is the first string argument,
	''' which is the reverse of MapFieldFromControlHead.
	''' </summary>
	Public Sub MapFieldToControlHead(ByVal objTier As Itier, ByVal objProvider As Iprovider, ByVal strTorsoFieldName As String, ByVal strHeadFieldName As String, ByVal lngRecordNr As Integer)
				
		Dim torsoPartition As IdbPartition = objProvider.TorsoPartition 'Shortcut to access torso partition
		Dim headPartition As IdbPartition = objProvider.HeadPartition
		
		Dim objTorsoField As IdbField
		Dim objField As IdbField
		
		If headPartition IsNot Nothing Then
			objTorsoField = torsoPartition.Field(strTorsoFieldName)
			objField = headPartition.Field(strHeadFieldName)
			
			If (objTorsoField.VectorType <> VType.VTUndefined) And (objField.VectorType <> VType.VTUndefined) Then
				If objTorsoField.VectorType <> objField.VectorType Then
					Throw New ArgumentException
				End If
				
				Select Case objField.VectorType
					' The torso field is the source and the head field is the target, at the same
					' record number on both sides.
					Case VType.VTDouble : objField.ValueDouble(lngRecordNr) = objTorsoField.ValueDouble(lngRecordNr)
					Case VType.VTDoubleList : objField.ValueDblList(lngRecordNr) = objTorsoField.ValueDblList(lngRecordNr)
					Case VType.VTLong : objField.ValueLong(lngRecordNr) = objTorsoField.ValueLong(lngRecordNr)
					Case VType.VTNumList : objField.ValueNumList(lngRecordNr) = objTorsoField.ValueNumList(lngRecordNr)
					Case VType.VTString : objField.ValueString(lngRecordNr) = objTorsoField.ValueString(lngRecordNr)
					Case VType.VTUndefined
						'DO NOTHING
					Case Else
						Throw New ArgumentException
				End Select
			End If
		End If
		
	End Sub
	
	
	Public Function IsValidDataForControlHead(ByVal objTier As Itier, ByVal targetRadioInfo As IRadioInfo) As Boolean
		
		Dim sControlHead As String = targetRadioInfo.ControlHead
		' An unreported control head is validated as TMAC4.
		If sControlHead = "Unknown" Then
			sControlHead = "TMAC4"
		End If
		
		' Only the TM8200 tier is checked. Other tiers, and heads not listed below, always pass.
		If targetRadioInfo.TierName = "TM8200" Then
			Select Case sControlHead
				Case "TMAC4", "TMAC5", "TMAC2"
					' This is a pipe-separated list of key values, split by
					' InvalidSecurityPinKeys. For these heads a match only asks the user, and
					' answering Yes lets the write continue.
					Dim invalidKeys As String = CStr(21) & "|" & CStr(20)
					
					If InvalidSecurityPinKeys(objTier, invalidKeys) Then
						
						Dim message As String = TerminalSupportSoftwareResources.Properties.Resources.InvalidFunctionKeysAreBeingUsedForTheSecurityPinCodeOfTheAttachedRadioDoYouWishToContinue
						If objTier.Messenger.MsgBox(message, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
							Return False
						End If
					End If
					
				Case "TMAC6"
					' TMAC6 runs the full validation, which can block the write.
					If Not Validate8235Radio(objTier) Then
						Return False
					End If
			End Select
		End If
		
		Return True

	End Function
	
	''' <summary>
	''' Builds one report with an errors section and a warnings section. Any error blocks the write;
	''' warnings are shown and the user may cancel.
	''' </summary>
	Private Function Validate8235Radio(ByVal objTier As Itier) As Boolean

		Dim sProgIOActionName As String
		Dim bError As Boolean
		Dim lngLoop As Integer
		Dim intLoop2 As Integer
		Dim intProgrammableKeyValue As Integer
		Dim sErrors As String = String.Empty
		Dim sIndent As String = "    "
		Dim sKeyText As String = String.Empty
		Dim sFunctionKey As String = String.Empty
		Dim sSelectedItem As String = String.Empty
		Dim sSecurityPin As String = String.Empty
		Dim bWarning As Boolean
		Dim bCancel As Boolean
		Dim bCallQueuingShown As Boolean
		Dim bDtmfDiallingShown As Boolean
		Dim objProvider As Iprovider
		Dim objTransMsg As ITransMessage
		Dim blnOrgUpdateUIStatus As Boolean
		Dim sbErrWarningMessages As StringBuilder
		
		'Set shortcut to interface
		objProvider = objTier.CurrentProvider
		objTransMsg = objTier.Messenger
		
		'Save the current UI setting as we are going to set this off
		blnOrgUpdateUIStatus = objProvider.UpdateUIOnFieldChange
		
		'Initialise string
		sbErrWarningMessages = New StringBuilder
		
		' UpdateUIOnFieldChange is turned off only inside this Try, so the Finally restores the
		' caller's setting on every return path and when an exception is thrown.
		Try
			'Switching the UI update flag off so that the UI will not be updated
			objProvider.UpdateUIOnFieldChange = False
			
			sbErrWarningMessages.AppendLine("VALIDATION ERRORS:")
			
			If objProvider.Items(1119).Fields("ZoneID").RecordCount > 1 Then
				bError = True
				sErrors = TerminalSupportSoftwareResources.Properties.Resources.OnlyOneZoneIsPermittedWithThisRadio
				sbErrWarningMessages.AppendLine()
				sbErrWarningMessages.Append(sIndent)
				sbErrWarningMessages.Append(sErrors)
			End If
			
			' Limits are checked against record counts: at most 1 zone, 100 conventional channels,
			' 10 scan groups, and 100 for item 5 and scan groups combined. For example, 95 + 6 =
			' 101 fails.
			If objProvider.Items(1123).RecordCount > 100 Then
				bError = True
				sErrors = TerminalSupportSoftwareResources.Properties.Resources.TheNumberOfConventionalChannelsExceeds
				sbErrWarningMessages.AppendLine()
				sbErrWarningMessages.Append(sIndent)
				sbErrWarningMessages.Append(sErrors)
				' The limit is appended directly after the message text.
				sbErrWarningMessages.Append(CStr(100))
			End If
			
			If objProvider.Items(1016).RecordCount > 10 Then
				bError = True
				sErrors = TerminalSupportSoftwareResources.Properties.Resources.TheNumberOfScanGroupsExceeds
				sbErrWarningMessages.AppendLine()
				sbErrWarningMessages.Append(sIndent)
				sbErrWarningMessages.Append(sErrors)
				sbErrWarningMessages.Append(CStr(10))
			End If
			
			If objProvider.Items(5).RecordCount + objProvider.Items(1016).RecordCount > 100 Then
				bError = True
				sErrors = TerminalSupportSoftwareResources.Properties.Resources.TheTotalNumberOfChannelsAndScanGroupsExceeds
				sbErrWarningMessages.AppendLine()
				sbErrWarningMessages.Append(sIndent)
				sbErrWarningMessages.Append(sErrors)
				sbErrWarningMessages.Append(CStr(100))
			End If
			
			' 1. COMMS MODE - DIGITAL
			For lngLoop = 1 To objProvider.Field("SignallingType").RecordCount
				If objProvider.Field("SignallingType").ValueLong(lngLoop) <> 0 Then
					bError = True
					sErrors = TerminalSupportSoftwareResources.Properties.Resources.ASignallingSystemIsAssignedToNetwork
					sbErrWarningMessages.AppendLine()
					sbErrWarningMessages.Append(sIndent)
					sbErrWarningMessages.Append(sErrors)
					' The record number is appended to identify the network. Each failing network
					' adds its own line.
					sbErrWarningMessages.Append(CStr(lngLoop))
				End If
				
				If objProvider.Field("SIBTEnabled_t9k").ValueLong(lngLoop) = 1 Then
					bError = True
					sErrors = TerminalSupportSoftwareResources.Properties.Resources.SibtIsEnabledOnNetwork
					sbErrWarningMessages.AppendLine()
					sbErrWarningMessages.Append(sIndent)
					sbErrWarningMessages.Append(sErrors)
					sbErrWarningMessages.Append(CStr(lngLoop))
				End If
			Next
			
			' When there are no errors, "None" is written under the errors heading; the warnings
			' heading is always added.
			If Not bError Then
				sErrors = TerminalSupportSoftwareResources.Properties.Resources.None
				sbErrWarningMessages.AppendLine()
				sbErrWarningMessages.Append(sIndent)
				sbErrWarningMessages.Append(sErrors)
			End If
			
			sErrors = TerminalSupportSoftwareResources.Properties.Resources.Warnings
			sbErrWarningMessages.AppendLine()
			sbErrWarningMessages.AppendLine(sErrors)
			
			Dim conChannels As IdbItem = objProvider.Items(1123)
			For lngLoop = 1 To conChannels.RecordCount
				' Channel numbers above 999, for example 1000, are warned about one line per
				' channel, showing the zone and the number.
				If (conChannels.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngLoop) > 999) Then
					bWarning = True
					sbErrWarningMessages.AppendLine()
					sbErrWarningMessages.Append(sIndent)
					sbErrWarningMessages.Append(TerminalSupportSoftwareResources.Properties.Resources.ChannelNumberWillBeTruncatedZone)
					sbErrWarningMessages.Append(conChannels.Fields("ZoneID").ValueLong(lngLoop))
					sbErrWarningMessages.Append(TerminalSupportSoftwareResources.Properties.Resources.Number)
					sbErrWarningMessages.Append(conChannels.Fields("DSDBM_CHANNEL_CHANNEL_NUMBER").ValueLong(lngLoop))
				End If
			Next
			conChannels = Nothing
			
			Dim conScanGroups As IdbItem = objProvider.Items(1016)
			For lngLoop = 1 To conScanGroups.RecordCount
				If (conScanGroups.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngLoop) > 999) Then
					bWarning = True
					sbErrWarningMessages.AppendLine()
					sbErrWarningMessages.Append(sIndent)
					sbErrWarningMessages.Append(TerminalSupportSoftwareResources.Properties.Resources.ScanGroupNumberWillBeTruncatedZone)
					sbErrWarningMessages.Append(conScanGroups.Fields("ZoneID").ValueLong(lngLoop))
					sbErrWarningMessages.Append(TerminalSupportSoftwareResources.Properties.Resources.Number)
					sbErrWarningMessages.Append(conScanGroups.Fields("DSDBM_GROUP_GROUP_NUMBER_UI").ValueLong(lngLoop))
				End If
			Next
			conScanGroups = Nothing
			
			' ------------------------------------------
			' 2.1 VALIDATE SECURITY PIN UI
			' ------------------------------------------
			sSecurityPin = CStr(18) & "|" & CStr(19) & "|" & CStr(12) & "|" & CStr(13)
			If InvalidSecurityPinKeys(objTier, sSecurityPin) Then
				bWarning = True
				sbErrWarningMessages.AppendLine()
				sbErrWarningMessages.Append(sIndent)
				sbErrWarningMessages.Append(TerminalSupportSoftwareResources.Properties.Resources.InvalidFunctionKeysAreBeingUsedForTheSecurityPinCode)
			End If
			
			
			'---------------------------------------------------------
			' 2. VALIDATE CONCURRENT FUNCTION KEYS ASSIGNED TO RADIO
			'---------------------------------------------------------
			Dim strFKey() As String
			Dim objFKeyValue() As String
			For lngLoop = 1 To objProvider.Items(15).RecordCount
				strFKey = DorteTia.VB6Library.VBMigrationPartner_Support.CloneArray6(objProvider.Field("FunctionKey" & lngLoop).ComboIndexArray, False)
				objFKeyValue = DorteTia.VB6Library.VBMigrationPartner_Support.CloneArray6(objProvider.Field("FunctionKey" & lngLoop).ComboItemArray, False)
				
				' Keys 1-6 are conventional and keys 7 onward are MPT, numbered from 1 within each
				' group; for example key 8 is shown as MPT key 2.
				sKeyText = If(lngLoop < 7, lngLoop, lngLoop - 6)
				' Finds the position of the stored value in the combo index array; objFKeyValue at
				' that same position supplies the text shown in the message, so the stored value
				' is expected to appear in ComboIndexArray.
				For intLoop2 = LBound6(strFKey) To UBound6(strFKey)
					If objProvider.Field("FunctionKey" & lngLoop).ValueLong(1) = Double.Parse(strFKey(intLoop2)) Then
						Exit For
					End If
				Next intLoop2
				
				' Only the first two keys of each group (1, 2, 7, 8) are usable; the other keys
				' are handled by the ElseIf branch.
				If lngLoop = 1 Or lngLoop = 2 Or lngLoop = 7 Or lngLoop = 8 Then
					If lngLoop < 7 Then
						sFunctionKey = TerminalSupportSoftwareResources.Properties.Resources.ConvFunctionKey
					Else
						sFunctionKey = TerminalSupportSoftwareResources.Properties.Resources.MptFunctionKey
					End If
					sSelectedItem = TerminalSupportSoftwareResources.Properties.Resources.IsInvalid
					
					Select Case objProvider.Field("FunctionKey" & lngLoop).ValueLong(1)
						Case 19, 31, 34, 44, 45, 46, 48, 51
							bWarning = True
							sbErrWarningMessages.AppendLine()
							sbErrWarningMessages.Append(sIndent)
							sbErrWarningMessages.Append(String.Format("{0}{1} - '{2}' {3}", sFunctionKey, sKeyText, objFKeyValue(intLoop2), sSelectedItem))
						Case 43
							'UNSUPPORTED in 8235, but SUPPORTED in 8200
							If lngLoop < 7 Then
								bWarning = True
								sbErrWarningMessages.AppendLine()
								sbErrWarningMessages.Append(sIndent)
								sbErrWarningMessages.Append(String.Format("{0}{1} - '{2}' {3}", sFunctionKey, sKeyText, objFKeyValue(intLoop2), sSelectedItem))
							End If
							
						Case Else
							'Valid setting: do nothing
					End Select
					
				ElseIf objProvider.Field("FunctionKey" & lngLoop).ValueLong(1) <> 0 Then
					bWarning = True
					sbErrWarningMessages.AppendLine()
					sbErrWarningMessages.Append(sIndent)
					sbErrWarningMessages.Append(String.Format("{0}{1} - '{2}' {3}", sFunctionKey, sKeyText, objFKeyValue(intLoop2), TerminalSupportSoftwareResources.Properties.Resources.WillBeIgnored))
				End If
			Next lngLoop
			
			
			'---------------------------------------------------------
			' 3. PROG_IO PINS SETTINGS
			'---------------------------------------------------------
			
			For lngLoop = 1 To objProvider.Items("1108").RecordCount
				sProgIOActionName = objProvider.Field("1108.Action").ValueString(lngLoop)
				' Only input pins are checked. Direction is compared with localized resource text,
				' so the stored string must match that text exactly.
				If objProvider.Field("1108.Direction").ValueString(lngLoop) = TerminalSupportSoftwareResources.Properties.Resources.Info_Input Then
					intProgrammableKeyValue = objTier.ProgIODefinitions.GetDigitalIOActionID(sProgIOActionName)
					Select Case intProgrammableKeyValue
						Case 36, 38, 40
							bWarning = True
							' The message shows the name returned for the action ID, not the
							' stored action text.
							sProgIOActionName = objTier.ProgIODefinitions.GetDigitalIOActionName(CByte(intProgrammableKeyValue), True)
							sbErrWarningMessages.AppendLine()
							sbErrWarningMessages.Append(sIndent)
							sbErrWarningMessages.Append(TerminalSupportSoftwareResources.Properties.Resources.ProgIoActionOf)
							sbErrWarningMessages.Append(String.Format("{0} {1}", sProgIOActionName, TerminalSupportSoftwareResources.Properties.Resources.IsInvalidAndWillBeIgnored))
							
						Case Else
					End Select
				End If
			Next lngLoop
			
			' ------------------------------------------------
			' 4. VALIDATE CALL OPTIONS UI SETTINGS
			' ------------------------------------------------
			'4.1 - Call Queueing options available
			'4.2 - DTMF dialing option not available ?
			For lngLoop = 1 To objProvider.Items(106).RecordCount
				' Any value other than 0 or 4 triggers the warning. The text is added once, while
				' the loop continues for the DTMF check.
				If Not objProvider.Field("DSDBM_MPT_CALL_QUEUING").ValueLong(lngLoop) = 0 And Not objProvider.Field("DSDBM_MPT_CALL_QUEUING").ValueLong(lngLoop) = 4 Then
					bWarning = True
					
					sErrors = TerminalSupportSoftwareResources.Properties.Resources.CallOptionsCallQueuingWillBeTreatedAsSetToSingleUnansweredOnAllMptNetworks
					If Not bCallQueuingShown Then
						sbErrWarningMessages.AppendLine()
						sbErrWarningMessages.Append(sIndent)
						sbErrWarningMessages.Append(sErrors)
					End If
					bCallQueuingShown = True
				End If
				
				
				If objProvider.Field("DSDBM_MPT_DTMF_DIALLING_ENABLED").ValueLong(lngLoop) = 1 Then
					bWarning = True
					
					sErrors = TerminalSupportSoftwareResources.Properties.Resources.CallOptionsDtmfDiallingOptionWillBeTreatedAsSetToUncheckedOnAllMptNetworks
					If Not bDtmfDiallingShown Then
						sbErrWarningMessages.AppendLine()
						sbErrWarningMessages.Append(sIndent)
						sbErrWarningMessages.Append(sErrors)
					End If
					bDtmfDiallingShown = True
				End If
				
				
			Next lngLoop
			
			
			
			'---------------------------------------------------------
			' 5. Hook switch and Monitor overrides
			'---------------------------------------------------------
			
			For lngLoop = 1 To objProvider.Field("SignallingType").RecordCount
				' One warning covers all networks; the loop stops at the first network where
				' either value is 0.
				If (objProvider.Field("HookswitchMonitorOverrides_t9k").ValueLong(lngLoop) = 0) Or (objProvider.Field("MonitorOverrides_t9k").ValueLong(lngLoop) = 0) Then
					bWarning = True
					sErrors = TerminalSupportSoftwareResources.Properties.Resources.HookswitchMonitorOverridesmonitorOverridesWillBeTreatedAsSetToAllMutesOnAllNetworks
					sbErrWarningMessages.AppendLine()
					sbErrWarningMessages.Append(sIndent)
					sbErrWarningMessages.Append(sErrors)
					Exit For
				End If
			Next lngLoop
			
			' Values 2 and 4 are accepted; any other value at record 1 is warned about.
			If Not (objProvider.Field("DSDBM_MPT_IDLE_DISPLAY").ValueLong(1) = 2) And Not (objProvider.Field("DSDBM_MPT_IDLE_DISPLAY").ValueLong(1) = 4) Then
				bWarning = True
				sErrors = TerminalSupportSoftwareResources.Properties.Resources.MptUiIdleDisplayOptionWillBeTreatedAsSetToLastDialledNumberOrTalkgroupDisplay
				sbErrWarningMessages.AppendLine()
				sbErrWarningMessages.Append(sIndent)
				sbErrWarningMessages.Append(sErrors)
			End If
			
			If objProvider.Field("DSDBM_MPT_CHANNEL_DISPLAY").ValueLong(1) = 1 Then
				bWarning = True
				sErrors = TerminalSupportSoftwareResources.Properties.Resources.MptUiChannelDisplayWillBeTreatedAsUnchecked
				sbErrWarningMessages.AppendLine()
				sbErrWarningMessages.Append(sIndent)
				sbErrWarningMessages.Append(sErrors)
			End If
			
			If objProvider.Field("DSDBM_MPT_QUICK_ACCESS_MENU").ValueLong(1) <> 0 Then
				bWarning = True
				sErrors = TerminalSupportSoftwareResources.Properties.Resources.MptKeySettingsScrollKeysOptionWillBeTreatedAsSetToPresetCallsMenu
				sbErrWarningMessages.AppendLine()
				sbErrWarningMessages.Append(sIndent)
				sbErrWarningMessages.Append(sErrors)
			End If
			
			If objProvider.Field("DataOptionsEnabled").ValueLong(1) = 1 Then
				bWarning = True
				sErrors = TerminalSupportSoftwareResources.Properties.Resources.TransparentModeIsNotSupported
				sbErrWarningMessages.AppendLine()
				sbErrWarningMessages.Append(sIndent)
				sbErrWarningMessages.Append(sErrors)
			End If
			
			For lngLoop = 1 To objProvider.Field("SignallingType").RecordCount
				' One warning is added at the first network with this flag set.
				If objProvider.Field("IncludePTTSignallingWithEPTT2_t9k").ValueLong(lngLoop) = 1 Then
					bWarning = True
					sErrors = TerminalSupportSoftwareResources.Properties.Resources.VoxIsNotSupported
					sbErrWarningMessages.AppendLine()
					sbErrWarningMessages.Append(sIndent)
					sbErrWarningMessages.Append(sErrors)
					Exit For
				End If
			Next
			
			' ------------------------------------------------
			' 27.GPS UI SETTINGS
			' ------------------------------------------------
			
			If objProvider.Field("GPSEnabled").ValueLong(1) = 1 Then
				bWarning = True
				sErrors = TerminalSupportSoftwareResources.Properties.Resources.GpsDisplayIsNotSupported
				sbErrWarningMessages.AppendLine()
				sbErrWarningMessages.Append(sIndent)
				sbErrWarningMessages.Append(sErrors)
			End If
			
			If Not bWarning Then
				sErrors = TerminalSupportSoftwareResources.Properties.Resources.None
				sbErrWarningMessages.AppendLine()
				sbErrWarningMessages.Append(sIndent)
				sbErrWarningMessages.Append(sErrors)
			End If
			
			objTransMsg.ShowValidationForm(sbErrWarningMessages.ToString, bError, bWarning, bCancel)
			' An error always blocks the write. With warnings only, the result depends on bCancel
			' after the form returns.
			If (bError Or bCancel) Then
				Return False
			End If
			
			Return True
			
		Finally
			objProvider.UpdateUIOnFieldChange = blnOrgUpdateUIStatus
			
		End Try
		
	End Function
	
	
	Private Function InvalidSecurityPinKeys(ByVal objTier As Itier, ByVal strInvalidKeys As String) As Boolean
		
		Dim torsoPartition As IdbPartition = objTier.CurrentProvider.TorsoPartition 'Shortcut to access torso partition
		
		Dim lngLoop As Integer
		Dim lngLoop2 As Integer
		Dim blnSecurityLock As Boolean
		Dim blnFunctionKeySetToLockRadio As Boolean
		Dim blnProgrammableIoSetToLockRadio As Boolean
		Dim strSecurityPinUI() As String
		Dim strInvalidKey() As String
		
		'UPGRADE_NOTE: Object objItemTorso may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		Dim objItemTorso As IdbItem = torsoPartition.Items(22)
		
		strInvalidKey = XpaCore.CommonGlobals.SplitString(strInvalidKeys, "|", -1, CompareMethod.Binary)
		
		'* Security pin number on Pin code UI *
		blnSecurityLock = objItemTorso.Fields("DSDBM_SECURITY_LOCK_SETTING").ValueLong(1) = 1
		
		'1099. Function key settings on control head UI - checking for Menu/Escape option
		blnFunctionKeySetToLockRadio = FunctionKeySetToLockRadio(objTier.CurrentProvider)
		
		'1108. Programmable IO pin settings on UI check for Lock Radio action
		blnProgrammableIoSetToLockRadio = ProgrammableIoSetToLockRadio(objTier.CurrentProvider)
		
		' The PIN digits are checked only when a lock is configured: by the lock setting, a
		' function key or an IO pin. Otherwise this returns False whatever digits are stored.
		If blnSecurityLock Or blnFunctionKeySetToLockRadio Or blnProgrammableIoSetToLockRadio Then
			strSecurityPinUI = New String() {"DSDBM_SECURITY_PIN1", "DSDBM_SECURITY_PIN2", "DSDBM_SECURITY_PIN3", "DSDBM_SECURITY_PIN4"}
			
			With objItemTorso
				For lngLoop = LBound6(strInvalidKey) To UBound6(strInvalidKey)
					For lngLoop2 = LBound6(strSecurityPinUI) To UBound6(strSecurityPinUI)
						' Each entry of strInvalidKeys goes through Double.Parse, so a non-numeric
						' entry throws FormatException. The first match on any of the four PIN
						' digits returns True.
						If .Fields(strSecurityPinUI(lngLoop2)).ValueLong(1) = System.Double.Parse(strInvalidKey(lngLoop)) Then
							'At least one invalid key has been assigned to the security pin
							Return True
						End If
					Next lngLoop2
				Next lngLoop
			End With
		End If
		
		Return False
		
	End Function
	
	'1099. Function key settings on control head UI - checking for Menu/Escape option
	Private Function FunctionKeySetToLockRadio(ByVal provider As Iprovider) As Boolean
		
		Dim strKey As String
		Dim lngLoop As Integer
				
		With provider
			For lngLoop = 1 To .Items(15).RecordCount
				strKey = "1099.FunctionKey" & lngLoop
				' Keys that do not exist under item 1099 are skipped instead of read. A value of
				' 34 on any existing key returns True.
				If .DoesFieldExist(strKey) Then
					If .Field(strKey).ValueLong(1) = 34 Then
						Return True
					End If
				End If
			Next lngLoop
		End With
		
		Return False
		
	End Function
	
	'1108. Programmable IO pin settings on UI check for Lock Radio action
	Private Function ProgrammableIoSetToLockRadio(ByVal provider As Iprovider) As Boolean
		
		Dim lngLoop As Integer
		
		With provider
			' The record count comes from item 55 but the actions are read from item 1108, so item
			' 1108 must have at least as many records as item 55.
			For lngLoop = 1 To .Items(55).RecordCount
				' The action is compared with the localized LockRadioUI text.
				If .Items(1108).Fields("Action").ValueString(lngLoop) = TerminalSupportSoftwareResources.Properties.Resources.LockRadioUI Then
					Return True
				End If
			Next lngLoop
		End With
		
		Return False
		
	End Function
	
	Public Function ValidatingChannelAndScanningDisplay(ByVal tier As Itier, ByVal newValue As dsdbm_enable_t, ByVal uiidBeingValidated As String) As Boolean
		
		'Need to check the Control head department
		Dim newChannel As dsdbm_enable_t = 0 'Unchecked
		'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		Dim newScan As dsdbm_enable_t = 0 'Unchecked
		
		' There is no check for a missing head partition here, unlike the mapping methods, so a
		' head partition must be present.
		Dim headPartition As IdbPartition = tier.CurrentProvider.HeadPartition
		Dim headItems As IdbItem = headPartition.Items(100)
		
		' The new value is combined with the other field's current value at record 1. Any other
		' field name leaves both as 0 and returns True.
		If uiidBeingValidated = "DSDBM_MPT_CHANNEL_DISPLAY" Then
			newChannel = newValue
			newScan = headItems.Fields("DSDBM_MPT_SCANNING_ICON_DISPLAY").ValueLong(1)
			
		ElseIf uiidBeingValidated = "DSDBM_MPT_SCANNING_ICON_DISPLAY" Then 
			newChannel = headItems.Fields("DSDBM_MPT_CHANNEL_DISPLAY").ValueLong(1)
			newScan = newValue
		End If
		headItems = Nothing
		
		If newChannel = 1 AndAlso newScan = 1 Then
			' When both displays are on, this warns and accepts the change if the
			' toggle-scan-indication menu item is enabled; otherwise it rejects the change.
			If modTierSupport.gobjLocalTier.MenuEdit.IsMenuItemEnabled(headPartition.Items(1002), uichwm_menuActionId_t.uichwm_Action_ToggleScanIndication) Then
				tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheChannelDisplayWillOverrideTheScanningIcon, MsgBoxStyle.Exclamation)
				Return True
			Else
				tier.Messenger.MsgBox(TerminalSupportSoftwareResources.Properties.Resources.TheChannelDisplayAndTheScanningIconCannotBeDisplayed, MsgBoxStyle.Exclamation)
				Return False
			End If
		End If
		
		Return True
	End Function
	
End Class
