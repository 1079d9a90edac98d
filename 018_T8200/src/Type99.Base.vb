Public MustInherit Class Type99Base

	Protected Const cLIST_DELIMITER As String = ","
	Protected Const cCNE_FIRST_TONE_PERIOD_MIN As String = "200, 1000, 500, 50, -1"
	Protected Const cCNE_FIRST_TONE_PERIOD_MAX As String = "1000, 4000, 1500, 50, -1"
	Protected Const cCNE_GAP_PERIOD_MIN As String = "0, 200, 0, 50, 50"
	Protected Const cCNE_GAP_PERIOD_MAX As String = "0, 1000, 500, 50, 50"
	Protected Const cCNE_SECOND_TONE_PERIOD_MIN As String = "200, 1000, 500, 50, -1"
	Protected Const cCNE_SECOND_TONE_PERIOD_MAX As String = "3000, 6000, 4000, 50, -1"
	Protected Const cCNE_ALL_CALL_TONE_PERIOD_MIN As String = "0, 0, 0, 0, -1"
	Protected Const cCNE_ALL_CALL_TONE_PERIOD_MAX As String = "0, 0, 0, 0, -1"
	Protected Const cCNE_FREQUENCY_DEFAULT As String = "0"
	Protected Const cCNE_FREQUENCY_LB_OFFSET As Short = 75
	Protected Const cCNE_FREQUENCY_UB_OFFSET As Short = 75
	Protected Const cCNE_STD_TONE_FREQUENCIES As String = "0,517.5,532.5,547.5,562.5,577.5,592.5,607.5,622.5,637.5,652.5,667.5,682.5,697.5,712.5,727.5,742.5,757.5,772.5,787.5,802.5,817.5,832.5,847.5,862.5,877.5,892.5,907.5,922.5,937.5,952.5,967.5"
	Protected Const cCNE_MIXING_FREQUENCY As Short = 1100
	Protected Const cCNE_FREQUENCY_MIN As Single = 517.5
	Protected Const cCNE_FREQUENCY_MAX As Single = 967.5
	Protected Const cCNE_FREQUENCY_EXCLUSIONS As String = ""
	Protected Const cCNE_CUSTOM_FREQ_PRECISION As Short = 1

	Protected Const cMOT_FIRST_TONE_PERIOD_MIN As String = "200, 1000, 500, 50, -1"
	Protected Const cMOT_FIRST_TONE_PERIOD_MAX As String = "1000, 12000, 5000, 50, -1"
	Protected Const cMOT_GAP_PERIOD_MIN As String = "0, 200, 0, 50, 50"
	Protected Const cMOT_GAP_PERIOD_MAX As String = "0, 1000, 500, 50, 50"
	Protected Const cMOT_SECOND_TONE_PERIOD_MIN As String = "200, 4000, 2000, 50, -1"
	Protected Const cMOT_SECOND_TONE_PERIOD_MAX As String = "1000, 12000, 12000, 50, -1"
	Protected Const cMOT_ALL_CALL_TONE_PERIOD_MIN As String = "1000, 8000, 7000, 50, -1"
	Protected Const cMOT_ALL_CALL_TONE_PERIOD_MAX As String = "8000, 12000, 12000, 50, -1"
	Protected Const cMOT_FREQUENCY_LB_OFFSET As Short = 75
	Protected Const cMOT_FREQUENCY_UB_OFFSET As Short = 75
	Protected Const cMOT_FREQUENCY_DEFAULT As String = "0"
	Protected Const cMOT_STD_TONE_FREQUENCIES As String = "0,288.5,296.5,304.7,313.0,321.7,330.5,339.6,349.0,358.6,368.5,378.6,389.0,399.8,410.8,422.1,433.7,445.7,457.9,457.9,470.5,483.5,496.8,510.5,524.6,539.0,553.9,569.1,584.8,600.9,617.4,634.5,651.9,669.9,688.3,707.3,726.8,746.8,767.4,788.5,810.2,832.5,855.5,879.0,903.2,928.1,953.7,979.9,1006.9,1034.7,1063.2,1092.4,1122.5,1153.4,1185.2,1217.8,1251.4,1285.8,1321.2,1357.6,1395.0,1433.4,1472.9,1513.5,1555.2,1598.0,1642.0,1687.2,1733.7,1781.5,1830.5,1881.0,1930.2,1989.0,2043.8,2094.5,2155.6,2212.2,2271.7,2334.6,2401.0,2468.2"
	Protected Const cMOT_MIXING_FREQUENCY As Short = 1413
	Protected Const cMOT_FREQUENCY_MIN As Single = 288.5
	Protected Const cMOT_FREQUENCY_MAX As Single = 2468.2
	Protected Const cMOT_FREQUENCY_EXCLUSIONS As String = "1397.5 - 1431.5"
	Protected Const cMOT_TONE_D_VALUE As Short = 31000
	Protected Const cMOT_CUSTOM_FREQ_PRECISION As Short = 1

	Protected Shared cTONE_FREQ_FIELD_ALL() As String = New String() _
	{"37.T99ToneA", "37.T99ToneB", "37.T99ToneC", "37.T99ToneD" _
	, "37.T99ToneA2", "37.T99ToneB2", "37.T99ToneC2", "37.T99ToneD2" _
	, "37.T99ToneA3", "37.T99ToneB3", "37.T99ToneC3", "37.T99ToneD3" _
	, "37.T99ToneA4", "37.T99ToneB4", "37.T99ToneC4", "37.T99ToneD4"}

	'line for the equipment types that support a tone set extension feature...
	Protected Shared cCUSTOM_TONE_FREQ_FIELD_ALL() As String = New String() _
	{"37.T99CustomToneA", "37.T99CustomToneB", "37.T99CustomToneC", "37.T99CustomToneD" _
	, "37.T99CustomToneA2", "37.T99CustomToneB2", "37.T99CustomToneC2", "37.T99CustomToneD2" _
	, "37.T99CustomToneA3", "37.T99CustomToneB3", "37.T99CustomToneC3", "37.T99CustomToneD3" _
	, "37.T99CustomToneA4", "37.T99CustomToneB4", "37.T99CustomToneC4", "37.T99CustomToneD4"}

	Protected Shared cCUSTOM_TONE_FREQ_FIELD() As String = New String() _
	{"37.T99CustomToneA", "37.T99CustomToneB", "37.T99CustomToneC", "37.T99CustomToneD"}

	Public Function GetAllCustomFrequencyFields() As String()
		Return cCUSTOM_TONE_FREQ_FIELD_ALL
	End Function

	''' <summary>
	''' Returns True unless the custom tones of the current Type 99 entry break the minimum spacing.
	''' Nothing is checked when there are no network records, the entry number is 0, or the set is
	''' standard.
	''' </summary>
	Public Function ValidateType99Form(ByVal tier As Types.Itier) As Boolean

		Dim FrequenciesKeyed() As String, idx, minToneSpacingStep As Integer

		Dim message As String = String.Empty
		Dim sortedTones As ComVectorLib1.VLong

		Dim type99Nr As Integer
		Dim customToneSet As Boolean

		ValidateType99Form = True
		sortedTones = New ComVectorLib1.VLong
		sortedTones.Sorted = True
		' Sorting keeps the tones ascending so that neighbours can be compared, and one-based
		' indexing means the entries run from 1 to 16.
		sortedTones.OptionBase = ComVectorLib1.CVOptBase.optBaseOne

		With tier.CurrentProvider
			type99Nr = .Field("CurrentType99Nr").ValueLong(1)
			'confirm tonesets are valid
			If .Field("T99NetworkID_t9k").RecordCount >= 1 Then
				If type99Nr <> 0 Then
					customToneSet = (tier.CurrentProvider.Items(37).Fields("T99CustomSet").ValueLong(type99Nr) = 1)
					If customToneSet Then
						FrequenciesKeyed = GetAllCustomFrequencyFields()
						sortedTones.Capacity = FrequenciesKeyed.Length 'setting the capacity even though there is nothing in it yet so that we will not have memory reallocations
						For idx = 0 To FrequenciesKeyed.Length - 1
							' Frequencies are held as whole tenths of a hertz, e.g. 517.5 Hz
							' becomes 5175, so the spacing checks compare integers.
							sortedTones.Add(CInt(CDbl(.Field(FrequenciesKeyed(idx)).ValueString(type99Nr)) * 10.0))
						Next
						'because i know the frequencies are within a certain bandwidth and that duplications are not allowed,
						'i can be assured that at least two freqs in any tonset should be at least x distance from one another
						For idx = 2 To FrequenciesKeyed.Length
							' Zero means an unset tone. Sorting puts zeros first, and they are
							' skipped rather than measured against.
							If sortedTones(idx) > 0 And sortedTones(idx - 1) > 0 Then
								' Equal neighbours have no spacing to measure and pass this check.
								If sortedTones(idx) - sortedTones(idx - 1) <> 0 Then
									If sortedTones(idx) < 545 * 10 Then
										' The minimum gap is 3.77% of the higher tone, rounded by
										' CInt. For 500.0 Hz, 5000 * 3.77 / 100 = 188.5, which
										' rounds to the even 188, i.e. 18.8 Hz.
										minToneSpacingStep = CInt(sortedTones(idx) * 3.77 / 100)
										If sortedTones(idx) - sortedTones(idx - 1) < minToneSpacingStep Then
											message = TerminalSupportSoftwareResources.Properties.Resources.EachToneMustBe375PercentOrMoreApartForFrequenciesLessThan545Hz
											' The required gap is shown to the user in hertz, so
											' the tenths are divided back by 10.
											tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, (minToneSpacingStep / 10).ToString())
											Return False
										End If
									Else
										' At 545 Hz and above the gap is a fixed 15.0 Hz (150
										' tenths).
										minToneSpacingStep = 15 * 10
										If sortedTones(idx) - sortedTones(idx - 1) < minToneSpacingStep Then
											message = TerminalSupportSoftwareResources.Properties.Resources.EachToneMustBe_Tk0_HzOrMoreApartForFrequenciesMoreThanOrEqualTo545Hz
											tier.Messenger.MsgBox(message, MsgBoxStyle.Exclamation, (minToneSpacingStep / 10).ToString())
											Return False
										End If
									End If
								End If
							End If
						Next 'idx
					End If 'custom tones activated
				End If
			End If
		End With

	End Function

	''' <summary>
	''' Checks every two-tone network in turn and stops at the first invalid tone set. Returns True
	''' when there are no two-tone networks. The user message comes from ValidToneSet.
	''' </summary>
	Public Function ValidateType99NetworksTonesets(ByVal tier As Types.Itier) As Boolean
		Dim format As eType99Format
		Dim record, tone As Integer
		Dim customSet As Boolean

		ValidateType99NetworksTonesets = True
		With tier.CurrentProvider
			For record = 1 To .Field("SignallingType").RecordCount
				If (.Field("SignallingType").ValueLong(record) = tpSignallingType.tpSignallingTypeTwoTone) Then
					' The custom set flag and table format are read from the network's two-tone record.
					tone = .Items(37).Fields("T99NetworkID").FindLong(.Items(21).Fields("NetworkSignallingID").ValueLong(record))
					customSet = (tier.CurrentProvider.Field("37.T99CustomSet").ValueLong(tone) = 1)
					format = CType(.Field("37.T99TableFormat").ValueLong(tone), eType99Format)

					If (Not ValidToneSet(tier, record, customSet, format)) Then
						Return False
					End If
				End If
			Next record
		End With
	End Function

	''' <summary>
	''' Reads the 16 tone frequencies of the tone set linked to a network. Requires a usable pair
	''' among the first four tones for the table format, and otherwise shows a message and returns
	''' False.
	''' </summary>
	Private Function ValidToneSet(ByRef tier As Types.Itier, ByVal networkRecord As Integer, ByVal customTones As Boolean, ByVal format As eType99Format) As Boolean

		Dim toneFrequencyFields() As String
		' An upper bound of 15 gives 16 slots, one for each field in either field list.
		Dim frequency(15) As Single
		Dim tone, partialRecord As Integer
		Dim toneField As Integer
		Dim twoToneSetAssigned As Boolean

		Dim invalidMessage As String = String.Empty

		'load an array with the assigned tone frequencies in the tone set

		If customTones Then
			toneFrequencyFields = GetAllCustomFrequencyFields()
		Else
			toneFrequencyFields = GetFrequencyFields()
		End If
		' Network and tone-set records are joined through this ID, not by record number.
		partialRecord = tier.CurrentProvider.Items(21).Fields("NetworkSignallingID").ValueLong(networkRecord)

		'get the matching 37 record and validate the network...
		tone = tier.CurrentProvider.Items(37).Fields("T99NetworkID").FindLong(partialRecord)
		' A missing tone set raises an exception instead of returning False, so callers must
		' handle it apart from a failed check.
		If tone = -1 Then
			Throw New ArgumentException(String.Format(TerminalSupportSoftwareResources.Properties.Resources.CannotFindTwoToneSignallingSystemForNetworkRecord_Tk0, networkRecord))
		End If

		With tier.CurrentProvider
			For toneField = 0 To frequency.Length - 1
				frequency(toneField) = .Field(toneFrequencyFields(toneField)).ValueString(tone)
			Next
		End With

		twoToneSetAssigned = False
		' Select Case True takes the first matching case. For Motorola a non-zero second tone is
		' enough on its own, and for CNE any listed pair is enough. Any other format leaves the
		' set unassigned, so it is rejected.
		Select Case format
			Case eType99Format.eMotorola
				Select Case True
					Case frequency(1) <> 0
						twoToneSetAssigned = True
					Case (frequency(0) <> 0 And frequency(1) <> 0)
						twoToneSetAssigned = True
					Case (frequency(1) <> 0 And frequency(2) <> 0)
						twoToneSetAssigned = True
				End Select
			Case eType99Format.eCNE
				Select Case True
					Case (frequency(0) <> 0 And frequency(1) <> 0)
						twoToneSetAssigned = True
					Case (frequency(0) <> 0 And frequency(3) <> 0)
						twoToneSetAssigned = True
					Case (frequency(2) <> 0 And frequency(3) <> 0)
						twoToneSetAssigned = True
				End Select
		End Select

		If Not twoToneSetAssigned Then
			invalidMessage = TerminalSupportSoftwareResources.Properties.Resources.OneOrMoreTwotoneToneSetsAreNotValidNoCallsCanBeDecodedPleaseReferToTheOnlineHelpSectionOnTwotoneDeco
			tier.Messenger.MsgBox(invalidMessage, MsgBoxStyle.Exclamation)
		End If
		Return twoToneSetAssigned

	End Function

	Public Function GetFrequencyFields() As String()
		Return cTONE_FREQ_FIELD_ALL
	End Function
End Class
