Imports Types
Imports TerminalSupportSoftwareResources
Imports TerminalSupportSoftwareResources.NotTranslated
Imports XpaCore

Partial Friend Class clsAudibleIndicators

   ''' <summary>
   ''' Rebuilds the audible indicator list from progdata. Which visibility flag columns are read
   ''' depends on the tier name. An unknown tier throws before the list is touched.
   ''' </summary>
   Public Sub OnPostRead(ByVal objTier As Itier)
      Dim blnListTooSmall As Boolean
      Dim progDataRecNr As New Integer
      Dim strudbsArray As String()

      Select Case objTier.CurrentTierInfo.TierName
      Case "TM8200"
         strudbsArray = {"DSDBM_AUDIBLE_INDICATOR_DISPLAY_IN_UI"}
      Case "TM9300"
         strudbsArray = {"DSDBM_AUDIBLE_INDICATOR_TM9300_VISIBLE"}
      Case "TP9300"
         strudbsArray = {"DSDBM_AUDIBLE_INDICATOR_TP9300_VISIBLE"}
      Case "TM9000", "TM9400"
         strudbsArray = {"DSDBM_AUDIBLE_INDICATOR_TM9100_VISIBLE"}
      Case "TP9000", "TP9400"
         strudbsArray = {"DSDBM_AUDIBLE_INDICATOR_TP9100_VISIBLE"}
      Case "TM9480"
         ' Dual-model tiers list an indicator when either model's flag is 1.
         strudbsArray = {"DSDBM_AUDIBLE_INDICATOR_TM9100_VISIBLE", "DSDBM_AUDIBLE_INDICATOR_TM9300_VISIBLE"}
      Case "TP9480"
         strudbsArray = {"DSDBM_AUDIBLE_INDICATOR_TP9100_VISIBLE", "DSDBM_AUDIBLE_INDICATOR_TP9300_VISIBLE"}
      Case Else
         Throw new ArgumentException(NotTranslated.Exception_CannotDetermineModel)
      End Select

      With objTier.CurrentProvider
         Dim audibleIndicatorProgData = .Items(pcapps_mpt_progdata_id)
         Dim cadenceProgData = .Items(cadence_progdataid)
         Dim indDB = .Items(mpt_audible_indicators)
         ' The list is emptied first because every matching indicator is appended again below.
         indDB.EmptyItem(True)


         Dim eToneSet As pcapps_mptToneSet_t = pcapps_mptToneSet_t.PCAPPS_MPT_TONE_SET_GARTENO
         If .Items.Exists(uimch_mpt_progdata_id) Then
            eToneSet = .Items(uimch_mpt_progdata_id).Fields("DSDBM_AUDIBLE_INDICATOR_TONESET").ValueLong(1)
         End If


         ' Indicator IDs 0 through 91 inclusive are tried in order. The result is sorted by label
         ' afterwards.
         For eAudibleIndicator As uicmau_audibleIndicatorIdList_t = 0 To 91
            With audibleIndicatorProgData
               progDataRecNr = .FindMatchBinary({"DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID"}, {CInt(eToneSet), CInt(eAudibleIndicator)})
               ' Falls back to the generic toneset when the selected toneset has no record for
               ' this indicator.
               If progDataRecNr = 0 Then
                  ' See if there is is a generic tone
                  progDataRecNr = .FindMatchBinary({"DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID"}, {CInt(pcapps_mptToneSet_t.PCAPPS_MPT_TONE_SET_ALL), CInt(eAudibleIndicator)})
               End If
               If progDataRecNr Then
                  ' True when any of the tier's flag fields equals 1, and only then is the
                  ' indicator added.
                  Dim ishidden = strudbsArray.Any(Function(uiid) audibleIndicatorProgData.Fields(uiid).ValueLong(progDataRecNr)=1)
                  If  ishidden Then
                     Dim newItem As Integer
                     If indDB.RecordCount > indDB.MaxRecords And Not blnListTooSmall Then
                        blnListTooSmall = True
                     End If
                     newItem = indDB.AddRecord()
                     indDB.Fields("DSDBM_AUDIBLE_INDICATORS_ID").ValueLong(newItem) = eAudibleIndicator
                     ' The prog data ID and option are copied only when the schema has those
                     ' fields.
                     If audibleIndicatorProgData.Fields.Exists("DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID") Then
                        indDB.Fields("DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID").ValueLong(newItem) = audibleIndicatorProgData.Fields("DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID").ValueLong(progDataRecNr)
                     End If
                     indDB.Fields("AudibleIndicators_t9k").ValueString(newItem) = audibleIndicatorProgData.Fields("DSDBM_AUDIBLE_INDICATOR_LABEL").ValueString(progDataRecNr)
                     indDB.Fields("EnabledFlag").ValueLong(newItem) = audibleIndicatorProgData.Fields("EnabledFlag").ValueLong(progDataRecNr)
                     If cadenceProgData.Fields.Exists("DSDBM_AUDIBLE_INDICATOR_OPTION_ID") Then
                        ' ProgIndex is zero-based, so +1 reaches the cadence record whose option
                        ' ID is shown.
                        Dim indicatorOptionId = audibleIndicatorProgData.Fields("ProgIndex").ValueLong(progDataRecNr)
                        indDB.Fields("DSDBM_AUDIBLE_INDICATORS_OPTION").ValueLong(newItem) = cadenceProgData.Fields("DSDBM_AUDIBLE_INDICATOR_OPTION_ID").ValueLong(indicatorOptionId + 1)
                     End If
                  End If
               End If
            End With
         Next
         ' Sort the Audible Indicators ID list.
         indDB.SortValuesByField("AudibleIndicators_t9k")
      End With
   End Sub

   ''' <summary>
   ''' For the Audible indicator options we want to set the progdata index to 
   ''' the index of the first cadence record that is TF3 or TF2 depend on which 
   ''' indicator option is selected. Because when option 1 is selected the cadences
   ''' displayed should be TF3 and when option 2 cadences shown should be TF2 the 
   ''' tone/cadence details pg. 590 TN#7323
   ''' </summary>
   ''' <param name="provider"></param>
   Public Sub OnPreWrite(provider As Iprovider)
      ' Writes EnabledFlag back for every listed indicator. When options are supported, it also
      ' writes ProgIndex and the cadence count.
      Dim toneset As pcapps_mptToneSet_t = pcapps_mptToneSet_t.PCAPPS_MPT_TONE_SET_GARTENO
      If provider.Items.Exists(uimch_mpt_progdata_id) Then
         toneset = provider.Items(uimch_mpt_progdata_id).Fields("DSDBM_AUDIBLE_INDICATOR_TONESET").ValueLong(1)
      End If

      Dim progDataItem = provider.Items(pcapps_mpt_progdata_id)
      Dim mptProgItem = provider.Items(cadence_progdataid)
      Dim audibleIndicatorsItem = provider.Items(mpt_audible_indicators)
      ' Groups cadence record numbers by toneset, indicator ID and option, in the order
      ' RecordNumbers returns them.
      Dim audibleIndicatorsProgDataIndexByOption As New Dictionary(Of AudibleIndicator, System.Collections.Generic.IList(Of Integer))

      ' Schemas without an option field skip all ProgIndex and cadence-count updates.
      Dim supportsMultipleOptions = mptProgItem.Fields.Exists("DSDBM_AUDIBLE_INDICATOR_OPTION_ID")

      ' Build the dictionary of Audible indicator and the list of progdata index
      ' for each of its UI options
      If supportsMultipleOptions Then
         For Each audibleIndicatorRecord In mptProgItem.RecordNumbers
            Dim ai = New AudibleIndicator(mptProgItem.Fields("DSDBM_AUDIBLE_INDICATOR_TONESET").ValueLong(audibleIndicatorRecord), _
               mptProgItem.Fields("DSDBM_AUDIBLE_INDICATOR_ID").ValueLong(audibleIndicatorRecord), _
               mptProgItem.Fields("DSDBM_AUDIBLE_INDICATOR_OPTION_ID").ValueLong(audibleIndicatorRecord))
            If Not audibleIndicatorsProgDataIndexByOption.ContainsKey(ai) Then
               audibleIndicatorsProgDataIndexByOption.Add(ai, New List(Of Integer))
            End If

            audibleIndicatorsProgDataIndexByOption(ai).Add(audibleIndicatorRecord)
         Next
      End If

      For r = 1 To audibleIndicatorsItem.RecordCount
         Dim eAudibleIndicator As uicmau_audibleIndicatorIdList_t = audibleIndicatorsItem.Fields("DSDBM_AUDIBLE_INDICATORS_ID").ValueLong(r)
         Dim progDataRecNr = progDataItem.FindMatchBinary({"DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID"}, {CInt(toneset), CInt(eAudibleIndicator)})
         If progDataRecNr = 0 Then
            ' Now check generic tone set
            progDataRecNr = progDataItem.FindMatchBinary({"DSDBM_AUDIBLE_INDICATORS_TONESET", "DSDBM_AUDIBLE_INDICATORS_ID"}, {0, CInt(eAudibleIndicator)})
         End If

         If progDataRecNr Then
            If supportsMultipleOptions Then
               Dim eToneset = CType(progDataItem.Fields("DSDBM_AUDIBLE_INDICATORS_PROG_DATA_ID").ValueLong(progDataRecNr), uicmau_audibleIndicatorIdList_t)
               Dim audibleIndicatorOption = audibleIndicatorsItem.Fields("DSDBM_AUDIBLE_INDICATORS_OPTION").ValueLong(r)
               ' The key combines the current toneset with the option held in the UI record.
               Dim audibleIndicator = New AudibleIndicator(toneset, eToneset, audibleIndicatorOption)

               Dim progDataIndexes As IList(Of Integer)
               If Not audibleIndicatorsProgDataIndexByOption.TryGetValue(audibleIndicator, progDataIndexes) Then
                  ' Use the default prog data index(first one) to set the Audible Indicators cadences
                  audibleIndicator.Toneset = 0
                  progDataIndexes = audibleIndicatorsProgDataIndexByOption(audibleIndicator)
               End If

               ' For the MT/MTB the progdata index value needs to be written to the ProgIndex field in
               ' the MPT Progdata record which has been done in the Audible Indicator UI screen during 
               ' OnPostRead. In the MT/MTB GUI we are using the ProgIndex value to decide the cadences
               ' when the Audible Indicator options are changed. So to avoid any discrepancy when 
               ' the same progdata is written to the other selfdocs we have to set the proper progdataindex 
               ' and the no of cadence values to the upgraded other selfdoc before writing.
               progDataItem.Fields("ProgIndex").ValueLong(progDataRecNr) = progDataIndexes(0) - 1
               progDataItem.Fields("DSDBM_AUDIBLE_INDICATOR_NUMBER_CADENCES").ValueLong(progDataRecNr) = progDataIndexes.Count
            End If

            ' Runs whether or not options are supported. Indicators without a progdata record are
            ' skipped and keep their stored flag.
            progDataItem.Fields("EnabledFlag").ValueLong(progDataRecNr) = audibleIndicatorsItem.Fields("EnabledFlag").ValueLong(r)
         End If
      Next
   End Sub

   ''' <summary>
   ''' Dictionary key for OnPreWrite. Two keys are equal only when toneset, indicator ID and option
   ''' all match.
   ''' </summary>
   Private class AudibleIndicator
		Friend Property Toneset As pcapps_mptToneSet_t
		Friend property IndicatorId As UICMAu_audibleIndicatorIdList_t
		Friend Property OptionId As integer
		Public Sub New(tonesetValue As pcapps_mptToneSet_t, indicatorIdValue As uicmau_audibleIndicatorIdList_t, optionIdValue As IntegeR)
		  Toneset = tonesetValue
        IndicatorId = indicatorIdValue
        OptionId = optionIdValue
     End Sub

      Public Overrides Function Equals(obj As Object) As Boolean
         Dim audibleIndicatorWithOption = TryCast(obj, AudibleIndicator)
			' Nothing, or any other type, compares unequal.
			If audibleIndicatorWithOption is nothing then
				Return False
			end if
			Return Equals(audibleIndicatorWithOption)
      End Function

      Public Overloads Function Equals(other As AudibleIndicator) As Boolean
         If Toneset <> other.Toneset OrElse IndicatorId <> other.IndicatorId OrElse OptionId <> other.OptionId Then
				Return False
			End if
			Return True
      End Function

      Public Overrides Function GetHashCode() As Integer
         Return Toneset.GetHashCode() Xor (IndicatorId.GetHashCode() << 8) Xor (OptionId.GetHashCode() << 16)
      End Function
   End Class
End Class
