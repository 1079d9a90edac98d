Imports Types
Imports TerminalSupportSoftwareResources.NotTranslated
Imports XpaCore
Imports XpaCore.CommonTier
Imports DorteTia.VB6Library.VB6Methods

Partial Friend Class clsAudibleIndicators
   ''' <summary>
   ''' Used twice: as a minimum record count, and plus one as the 1-based record number read from
   ''' ProgIndex.
   ''' </summary>
   Const cUIMCH_MPT_GTC_TONE As Short = &H2E
   ''' <summary>
   ''' Picks TONESET_3 or TONESET_2 from the tone count of the cadence record that ProgIndex points
   ''' at. destField is left unchanged when the progdata item has too few records.
   ''' </summary>
   Public Sub Db26ToDb30AudibleIndicatorToneset(ByVal sourceProv As Iprovider, ByVal destField As IdbField, ByVal lngRecordNr As Integer)
      With sourceProv
         Dim PcappsProgIndex As Integer
         Dim tonesPerIndic As Integer
         ' RecordCount must exceed the constant, or record constant+1 would not exist.
         If .Items(pcapps_mpt_progdata_id).Fields("ProgIndex").RecordCount > cUIMCH_MPT_GTC_TONE Then
            ' ProgIndex is stored zero-based while records are 1-based, so +1 is added before it
            ' is used as a cadence record number.
            PcappsProgIndex = .Items(pcapps_mpt_progdata_id).Fields("ProgIndex").ValueLong(cUIMCH_MPT_GTC_TONE + 1)
            tonesPerIndic = .Items(cadence_progdataid).Fields("TonesPerIndicator").ValueLong(PcappsProgIndex + 1)

            ' Any tone count other than 3, including 0, maps to TONESET_2.
            If tonesPerIndic = 3 Then
               destField.ValueLong(lngRecordNr) = uimch_mpt_indicator_tones.uimch_MPT_GTC_TONESET_3
            Else
               destField.ValueLong(lngRecordNr) = uimch_mpt_indicator_tones.uimch_MPT_GTC_TONESET_2
            End If
         End If
      End With
   End Sub

   ''' <summary>
   ''' True only when the indicator offers more than one option and its EnabledFlag is exactly 1.
   ''' Any other flag value blocks selection.
   ''' </summary>
   Public Function CanSelectIndicatorOption(Provider as IProvider, recordNumber as Integer) as Boolean
      Dim fkRelationship As New ForeignKeyRelationships.AudibleIndicatorsForeignKeyRelationship
      If ( Not fkRelationship.HasMoreThanOneOption(Provider, recordNumber) ) OrElse (Provider.Items(mpt_audible_indicators).Fields("EnabledFlag").ValueLong(recordNumber) <> 1 ) Then
         Return False
      End If
      Return True
   End Function

   ''' <summary>
   ''' Copies lngVal into every field that depends on the changed parent. The speech-calls parent
   ''' covers all five subtypes, but individual calls cover only the last three. An unknown UIID
   ''' returns False and writes nothing.
   ''' </summary>
   Public Function OnChangeAlertCallType(ByVal objTier As Itier, ByVal strUIID As String, ByVal lngVal As Integer, ByVal lngRec As Integer) As Boolean
      Dim strArFields() As String
      Dim objMPTProg As IdbItem
      Dim strField As String
      Select Case strUIID
      Case "DSDBM_MPT_ALERT_SPEECH_CALLS"
         objMPTProg = objTier.CurrentProvider.Items(mpt_alerts)
         strArFields = {"DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS", "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS", _
          "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS"}
      Case "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS"
         objMPTProg = objTier.CurrentProvider.Items(mpt_alerts)
         strArFields = {"DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS", _
         "DSDBM_MPT_ALERT_SPEECH_INCLUDE_CALLS"}
      Case "DSDBM_MPT_ALERT_NPD_CALLS"
         objMPTProg = objTier.CurrentProvider.Items(mpt_alerts)
         strArFields = {"DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS", "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS"}

      Case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_CALLS"
         objMPTProg = objTier.CurrentProvider.Items(mpt_external_alerts)
         strArFields = {"DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS", _
          "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS"}
      Case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS"
         objMPTProg = objTier.CurrentProvider.Items(mpt_external_alerts)
         strArFields = {"DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS", _
         "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INCLUDE_CALLS"}
      Case "DSDBM_MPT_EXTERNAL_ALERT_NPD_CALLS"
         objMPTProg = objTier.CurrentProvider.Items(mpt_external_alerts)
         strArFields = {"DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS", "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS"}
      Case Else
         Return False
      End Select

      ' Reached only for a matched UIID, so objMPTProg and strArFields are always assigned here.
      For Each strField In strArFields
         objMPTProg.Fields(strField).ValueLong(lngRec) = lngVal
      Next
      Return True
   End Function

   ''' <summary>
   ''' Keeps each pair of opposite subtypes from both being unchecked. Only a value other than
   ''' CHECKED triggers the pair check. Checking a box never fails here.
   ''' </summary>
   Public Function ValidateAlertCallSubtype(ByVal objTier As Itier, ByVal strUIID As String, ByVal lngVal As Integer, ByVal lngRec As Integer) As Boolean
      Dim strAdditionalFld As String = String.Empty
      Dim strFieldLabel As String = String.Empty
      Dim strOppFieldLabel As String = String.Empty
      Dim strMsg As String = String.Empty
      ValidateAlertCallSubtype = True

      If lngVal <> uimch_mpt_responses.uimch_CHECKED Then
         Select Case strUIID
         Case "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS"
            strAdditionalFld = "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS"
         Case "DSDBM_MPT_ALERT_SPEECH_GROUP_CALLS"
            strAdditionalFld = "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS"
         Case "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS"
            strAdditionalFld = "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS"
         Case "DSDBM_MPT_ALERT_SPEECH_EMERGENCY_CALLS"
            strAdditionalFld = "DSDBM_MPT_ALERT_SPEECH_NON_EMERGENCY_CALLS"
         Case "DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS"
            strAdditionalFld = "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS"
         Case "DSDBM_MPT_ALERT_NPD_EMERGENCY_CALLS"
            strAdditionalFld = "DSDBM_MPT_ALERT_NPD_NON_EMERGENCY_CALLS"

         Case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS"
            strAdditionalFld = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS"
         Case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_GROUP_CALLS"
            strAdditionalFld = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS"
         Case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS"
            strAdditionalFld = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS"
         Case "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_EMERGENCY_CALLS"
            strAdditionalFld = "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_NON_EMERGENCY_CALLS"
         Case "DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS"
            strAdditionalFld = "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS"
         Case "DSDBM_MPT_EXTERNAL_ALERT_NPD_EMERGENCY_CALLS"
            strAdditionalFld = "DSDBM_MPT_EXTERNAL_ALERT_NPD_NON_EMERGENCY_CALLS"

         End Select

         With objTier
            ' Fails only when the partner field of the same record is already UNCHECKED. The
            ' message names both fields by their UI labels.
            If .CurrentProvider.Field(strAdditionalFld).ValueLong(lngRec) = uimch_mpt_responses.uimch_UNCHECKED Then
               strMsg = TerminalSupportSoftwareResources.Properties.Resources.Tk0_And_Tk1_CannotBothBeUnchecked
               strFieldLabel = .Messenger.GetFieldLabel(strUIID)
               strOppFieldLabel = .Messenger.GetFieldLabel(strAdditionalFld)
               .Messenger.MsgBox(strMsg, MsgBoxStyle.Exclamation, strFieldLabel, strOppFieldLabel)
               ValidateAlertCallSubtype = False
            End If
         End With
      End If
      ' The cascade runs only for the two individual-call IDs, and only after validation passed.
      ' It runs for both check and uncheck, and the comparison is case-sensitive.
      If ((ValidateAlertCallSubtype) AndAlso ((StrComp(strUIID, "DSDBM_MPT_EXTERNAL_ALERT_SPEECH_INDIVIDUAL_CALLS", CompareMethod.Binary) = 0) Or (StrComp(strUIID, "DSDBM_MPT_ALERT_SPEECH_INDIVIDUAL_CALLS", CompareMethod.Binary) = 0))) Then
         ValidateAlertCallSubtype = OnChangeAlertCallType(objTier, strUIID, lngVal, lngRec)
      End If
   End Function

   ''' <summary>
   ''' Reads the lower 16 bits of the stored cadence and shows the first TonesPerIndicator of them
   ''' as a string of 0s and 1s. For example, cadence 40960 (&amp;HA000) with 3 tones gives "101".
   ''' </summary>
   Public Sub GetCadence(ByVal objTier As Itier, ByVal strDerivedFieldID As String, ByVal lngRec As Integer)
      Dim lngProgDataRec As Integer
      Dim lngNumTones As Integer
      Dim lngCadence As Integer
      Dim strCadence As String = String.Empty
      With objTier
         lngProgDataRec = getProgDataRecForDerivedField(objTier, strDerivedFieldID)
         ' -1 means no progdata record matched, and the derived field keeps its old value.
         If lngProgDataRec = -1 Then
            Exit Sub
         End If

         With .CurrentProvider
            lngNumTones = .Items(cadence_progdataid).Fields("TonesPerIndicator").ValueLong(lngProgDataRec + 1)
            lngCadence = .Items(cadence_progdataid).Fields("AudibleIndicatorCadence").ValueLong(lngProgDataRec + 1)

            ' all cadences since MT/MTB/IVPG/TP9200-10-12 firmware will be 16 bits
            strCadence = Convert.ToString(lngCadence, 2).PadLeft(32, "0"c)
            ' Characters 17-32 of the padded string are bits 15..0, so the upper 16 bits are
            ' dropped. Left then keeps the leading tone count, and a count of 0 gives an empty
            ' string.
            strCadence = Left(Mid(strCadence, 17), lngNumTones)

            .Field(strDerivedFieldID).ValueString(lngRec) = strCadence
         End With
      End With
   End Sub

   ''' <summary>
   ''' Inverse of GetCadence. The string length becomes the tone count, and the string is padded on
   ''' the right with "0" (char code 48) to 16 characters before it is parsed as binary. For
   ''' example, "101" becomes "1010000000000000", which is 40960 with 3 tones.
   ''' </summary>
   Public Sub SetCadence(ByVal objTier As Itier, ByVal strDerivedFieldID As String, ByVal lngRec As Integer)
      Dim lngProgDataRec As Integer
      Dim lngNumTones As Integer
      Dim lngCadence As Integer
      Dim strCadence As String = String.Empty
      With objTier
         lngProgDataRec = getProgDataRecForDerivedField(objTier, strDerivedFieldID)
         If lngProgDataRec = -1 Then
            Exit Sub
         End If

         With .CurrentProvider
            strCadence = .Field(strDerivedFieldID).ValueString(lngRec)
            ' The length is taken before padding, so it is the user's tone count and not 16.
            lngNumTones = Len6(strCadence)
            If (lngNumTones < 16) Then
               strCadence = Left(strCadence & String6(16, 48), 16)
            End If

            ' Throws on any character other than 0 or 1, or on more than 32 digits.
            lngCadence = Convert.ToInt32(strCadence, 2)

            With .Items(cadence_progdataid)
               ' Both values go to the same cadence record, ProgIndex + 1.
               .Fields("TonesPerIndicator").ValueLong(lngProgDataRec + 1) = lngNumTones
               .Fields("AudibleIndicatorCadence").ValueLong(lngProgDataRec + 1) = lngCadence
            End With
         End With
      End With
   End Sub

   ''' <summary>
   ''' Finds the progdata record for the current toneset and this indicator, and returns its
   ''' ProgIndex. Returns -1 when neither the toneset nor the generic toneset has a match.
   ''' </summary>
   Private Function getProgDataRecForDerivedField(ByVal objTier As Itier, ByVal strDerivedFieldID As String) As Integer
      Dim lngProgDataRecord As Integer
      Dim eAudibleIndicator As uicmau_audibleIndicatorIdList_t
      ' Toneset 7800 applies when the item holding the chosen toneset is absent. Only record 1 of
      ' that item is read.
      Dim eToneSet As pcapps_mptToneSet_t = pcapps_mptToneSet_t.PCAPPS_MPT_TONE_SET_GARTENO
      With objTier.CurrentProvider
         eAudibleIndicator = indicatorIdForDerivedField(strDerivedFieldID)
         If .Items.Exists(uimch_mpt_progdata_id) Then
            eToneSet = .Items(uimch_mpt_progdata_id).Fields("DSDBM_AUDIBLE_INDICATOR_TONESET").ValueLong(1)
         End If

         With .Items(pcapps_mpt_progdata_id)
            lngProgDataRecord = .FindMatchBinary({"DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID"}, {eToneSet, eAudibleIndicator})
            If lngProgDataRecord = 0 Then
               ' See if there is is a generic tone
               lngProgDataRecord = .FindMatchBinary({"DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID"}, {pcapps_mptToneSet_t.PCAPPS_MPT_TONE_SET_ALL, eAudibleIndicator})
            End If
            ' Any nonzero record number counts as a match.
            If lngProgDataRecord Then
               lngProgDataRecord = .Fields("ProgIndex").ValueLong(lngProgDataRecord)
            Else
               lngProgDataRecord = -1
            End If
         End With
      End With
      Return lngProgDataRecord
   End Function

   ''' <summary>
   ''' Unlisted field IDs reach End Function and return the enum's default of 0.
   ''' </summary>
   Private Function indicatorIdForDerivedField(ByVal strDerivedField As String) As uicmau_audibleIndicatorIdList_t
      Select Case strDerivedField
      Case "1118.SelcallIndivCallRxCadence1"
         Return uicmau_audibleIndicatorIdList_t.UICMAU_INDV1_CALL_RECEIVED_RINGING_TONE
      Case "1118.SelcallIndivCallRxCadence2"
         Return uicmau_audibleIndicatorIdList_t.UICMAU_INDV2_CALL_RECEIVED_RINGING_TONE
      Case "1118.SelcallGroupCallRxCadence"
         Return uicmau_audibleIndicatorIdList_t.UICMAU_GROUP_CALL_RECEIVED_RINGING_TONE
      Case "1118.T99AllCallRxCadence"
         Return uicmau_AudibleIndicatorDemandAllCall
      Case "1118.SelcallPriorityCallRxCadence"
         Return uicmau_audibleIndicatorIdList_t.UICMAU_PRIORITY_CALL_RECEIVED_RINGING_TONE
      Case "1118.SelcallEmergencyCallRxCadence"
         Return uicmau_audibleIndicatorIdList_t.UICMAU_EMERGENCY_CALL_RECEIVED_RINGING_TONE
      End Select
   End Function
End Class
