Option Explicit On
Imports Types
Imports ComVectorLib1
Imports TerminalSupportSoftwareResources.Properties
Imports System.Linq

Friend Module modvalType99
    'Type 99
    Public Function OnChangeTableFormat(objTier As Itier, UIID As String, Value As Object, RecordNr As Integer) As Boolean
        ' Records are numbered from 1; a lower number changes nothing and rejects the value.
        If RecordNr < 1 Then Return False
        Dim tableFormat = CType(CInt(Value), eType99Format)
        modType99.SetDefaultValues(objTier.CurrentProvider, tableFormat, RecordNr, False)
        Return True
    End Function

    Private Sub ShowCannotExceedMessage(ByVal tier As Itier, ByVal minField As String, ByVal maxField As String)
        Dim lbl1 As String = tier.Messenger.GetFieldLabel(minField)
        Dim lbl2 As String = tier.Messenger.GetFieldLabel(maxField)
        Dim msg As String = Resources.TheValueOf_Tk0_CannotExceedTheValueOf_Tk1_
        tier.Messenger.MsgBox(msg, vbExclamation + vbOKOnly, lbl1, lbl2)
    End Sub

    Private Function ValidateTonePeriodMinMax(ByVal tier As Itier, ByVal minValue As Integer, ByVal maxValue As Integer,
                                          ByVal minUiid As String, ByVal maxUiid As String) As Boolean
        'Check whether the provider field value is valid meaning, minValue should be less than or equal to maxValue..
        If minValue > maxValue Then
            ShowCannotExceedMessage(tier, minUiid, maxUiid)
            Return False
        End If
        Return True

    End Function

    Public Function ValidateFirstTonePeriodMin(objTier As Itier, UIID As String, Value As Object, RecordNr As Integer) As Boolean
        ' Range and step run first, so the min/max comparison only sees values that are valid on
        ' their own.
        If Not ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eFirstToneMin) Then Return False

        ' The new minimum is compared with the stored maximum of the same record; each Max
        ' validator mirrors this with the stored minimum.
        Dim curmaxval = CInt(objTier.CurrentProvider.Field("T99MaxFirstTonePeriod_t9k").ValueLong(RecordNr))
        Return ValidateTonePeriodMinMax(objTier, CInt(Value), curmaxval, "T99MinFirstTonePeriod_t9k", "T99MaxFirstTonePeriod_t9k")
    End Function

    Public Function ValidateFirstTonePeriodMax(objTier As Itier, UIID As String, Value As Object, RecordNr As Integer) As Boolean
        If Not ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eFirstToneMax) Then Return False

        Dim curminval = CInt(objTier.CurrentProvider.Field("T99MinFirstTonePeriod_t9k").ValueLong(RecordNr))
        Return ValidateTonePeriodMinMax(objTier, curminval, CInt(Value), "T99MinFirstTonePeriod_t9k", "T99MaxFirstTonePeriod_t9k")
    End Function

    Public Function ValidateGapPeriodMin(objTier As Itier, UIID As String, Value As Object, RecordNr As Integer) As Boolean
        If Not ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eGapMin) Then Return False

        Dim curmaxval = CInt(objTier.CurrentProvider.Field("T99MaxGapPeriod_t9k").ValueLong(RecordNr))
        Return ValidateTonePeriodMinMax(objTier, CInt(Value), curmaxval, "T99MinGapPeriod_t9k", "T99MaxGapPeriod_t9k")
    End Function

    Public Function ValidateGapPeriodMax(objTier As Itier, UIID As String, Value As Object, RecordNr As Integer) As Boolean
        If Not ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eGapMax) Then Return False

        Dim curminval = CInt(objTier.CurrentProvider.Field("T99MinGapPeriod_t9k").ValueLong(RecordNr))
        Return ValidateTonePeriodMinMax(objTier, curminval, CInt(Value), "T99MinGapPeriod_t9k", "T99MaxGapPeriod_t9k")
    End Function

    Public Function ValidateSecondTonePeriodMin(objTier As Itier, UIID As String, Value As Object, RecordNr As Integer) As Boolean
        If Not ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eSecondToneMin) Then Return False

        Dim curmaxval = CInt(objTier.CurrentProvider.Field("T99MaxSecondTonePeriod_t9k").ValueLong(RecordNr))
        Return ValidateTonePeriodMinMax(objTier, CInt(Value), curmaxval, "T99MinSecondTonePeriod_t9k", "T99MaxSecondTonePeriod_t9k")
    End Function

    Public Function ValidateSecondTonePeriodMax(ByRef objTier As Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer) As Boolean
        If Not ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eSecondToneMax) Then Return False

        Dim curminval = CInt(objTier.CurrentProvider.Field("T99MinSecondTonePeriod_t9k").ValueLong(RecordNr))
        Return ValidateTonePeriodMinMax(objTier, curminval, CInt(Value), "T99MinSecondTonePeriod_t9k", "T99MaxSecondTonePeriod_t9k")
    End Function

    Public Function ValidateAllCallTonePeriodMin(ByRef objTier As Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer) As Boolean
        If Not ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eAllCallToneMin) Then Return False

        Dim curmaxval = CInt(objTier.CurrentProvider.Field("T99MaxAllCallTonePeriod_t9k").ValueLong(RecordNr))
        Return ValidateTonePeriodMinMax(objTier, CInt(Value), curmaxval, "T99MinAllCallTonePeriod_t9k", "T99MaxAllCallTonePeriod_t9k")

    End Function

    Public Function ValidateAllCallTonePeriodMax(ByRef objTier As Itier, ByRef UIID As String, ByRef Value As Object, ByRef RecordNr As Integer) As Boolean
        If Not ValidateDuration(objTier, UIID, Value, RecordNr, eType99Duration.eAllCallToneMax) Then Return False

        Dim curminval = CInt(objTier.CurrentProvider.Field("T99MinAllCallTonePeriod_t9k").ValueLong(RecordNr))
        Return ValidateTonePeriodMinMax(objTier, curminval, CInt(Value), "T99MinAllCallTonePeriod_t9k", "T99MaxAllCallTonePeriod_t9k")

    End Function

    ''' <summary>
    ''' Checks run in the order range, step, then the single excluded value, and only the first
    ''' failure is reported.
    ''' </summary>
    Private Function ValidateDuration(objTier As Itier, UIID As String, Value As Object, RecordNr As Integer, eDuration As eType99Duration) As Boolean
        Dim Min As Integer, Max As Integer, Step_Renamed As Integer, Excluded As Integer
        Dim MsgHdr As String = String.Empty
        Dim msg As String
        Dim units As String = String.Empty
        Dim vArgs() As String
        Dim currenttype99format As eType99Format
        Dim valAsDouble As Integer
        Dim IsValid As Boolean = False

        MsgHdr = String.Empty
        msg = String.Empty
        units = String.Empty
        ' CInt rounds a fractional entry to a whole number, halves going to the even one, before
        ' any check.
        valAsDouble = CInt(Value)
        IsValid = True

        With objTier
            MsgHdr = .Messenger.GetFieldLabel(UIID)
            units = .UserInterface.GetUnitsByUIID(UIID, objTier.CurrentProvider)
            currenttype99format = CType(.CurrentProvider.Field("37.T99TableFormat").ValueLong(RecordNr), eType99Format)
        End With

        Min = modType99.GetToneDurationConstraint(currenttype99format, eDuration, eType99Constraint.eMin)
        Max = modType99.GetToneDurationConstraint(currenttype99format, eDuration, eType99Constraint.eMax)
        ' The step must be non-zero, since Integer Mod by zero throws.
        Step_Renamed = modType99.GetToneDurationConstraint(currenttype99format, eDuration, eType99Constraint.eStep)
        Excluded = modType99.GetToneDurationConstraint(currenttype99format, eDuration, eType99Constraint.eExcluded)

        'Check whether the value is outside of Min and Max.
        If (valAsDouble < Min) Or (valAsDouble > Max) Then
            msg = Resources.The_Tk0_MustBeAValueWithinTheRange_Tk1_To_Tk2__Tk3_
            vArgs = { _
                MsgHdr, _
                CStr(Min), _
                CStr(Max), _
                units}
            objTier.Messenger.MsgBox(msg, vbExclamation + vbOKOnly, vArgs)
            Return False
        ElseIf valAsDouble Mod (Step_Renamed) <> 0 Then
            msg = Resources.The_Tk0_MustHaveAStepOf_Tk1__Tk2_
            vArgs = { _
                MsgHdr, _
                CStr(Step_Renamed), _
                units}
            objTier.Messenger.MsgBox(msg, vbExclamation + vbOKOnly, vArgs)
            Return False
        ElseIf valAsDouble = Excluded Then
            msg = Resources.ADurationOf_Tk0_IsNotAllowedEnterAValueWithinTheRange100And_Tk1_Or0ForNoDuration
            vArgs = { _
                    CStr(Value), _
                    CStr(Max)}
            objTier.Messenger.MsgBox(msg, vbExclamation + vbOKOnly, vArgs)
            Return False
        End If
        Return IsValid
    End Function

    'Custom tone frequency validation
    'This form validation function is attached to the custom tone field 
    'service event.
    Public Function ValidateCustomTone(objTier As Itier, UIID As String, Value As Object, RecordNr As Integer) As Boolean
        Dim MIN_FREQ_VALUE As Double, MAX_FREQ_VALUE As Double
        Dim firsttoneset() As String, secondtoneset() As String
        Dim msg As String
        Dim itier_no As eType99Format
        Dim ctr As Integer
        Dim vals() As String
        Const exclusion As String = "-"
        Dim Frequency_Renamed As Double, tmpString As String, units As String
        Dim MsgHdr As String = String.Empty
        Dim exclusions() As String
        Dim excdiff As Integer
        Dim Fieldname As String
        Dim vMsg() As String
        Dim result As Boolean
        Dim uiID_Base As String

        MsgHdr = String.Empty
        units = String.Empty
        tmpString = String.Empty
        Fieldname = String.Empty

        'Ensure that it is a valid frequency format.
        If Not IsNumeric(Value) Then
            MsgHdr = Resources.InvalidFrequencyFormat
            objTier.Messenger.MsgBox(MsgHdr, vbExclamation + vbOKOnly)
            Return False
        End If

        'Determine the value type.
        With objTier
            units = .UserInterface.GetUnitsByUIID(UIID, objTier.CurrentProvider)
            ' The table format is read from the same record being validated.
            itier_no = CType(.CurrentProvider.Items(37).Fields("T99TableFormat").ValueLong(RecordNr), eType99Format)
        End With

        'Get the correct min and max for the tone type.
        'XPANEED-7980, the Min and max values are same for all formats. (Motorola,ccir,DZVEI,.....)
        'This Min,Max values are not dependent on type of format.So, to get that value we have to pass any one of the type of the format(ex_eType99Format.Motorola). 
        'In future, if we get the formats that have specific min,max values per format then need to pass exact format. 
        MIN_FREQ_VALUE = modType99.GetFrequencyMin(DirectCast(eType99Format.eMotorola, eType99Format))
        MAX_FREQ_VALUE = modType99.GetFrequencyMax(DirectCast(eType99Format.eMotorola, eType99Format))
        ' Rounding to one decimal happens before every check, so 1234.56 is tested and compared as
        ' 1234.6.
        Frequency_Renamed = modCommonGlobals.Round(CDbl(Value), 1)
        'Allow zero as null value when as a custom tone.
        If Frequency_Renamed = 0.0# Then
            Return True
        End If
        'Validate the frequency.
        'Check Min Frequency Range
        If Frequency_Renamed < MIN_FREQ_VALUE Then
            MsgHdr = Resources.ValuesBelow_Tk0__Tk1_AreNotValid
            vMsg = { _
                CStr(MIN_FREQ_VALUE), _
                units}
            objTier.Messenger.MsgBox(MsgHdr, vbExclamation + vbOKOnly, vMsg)
            Return False
        End If
        'Check Max Frequency Range
        If Frequency_Renamed > MAX_FREQ_VALUE Then
            MsgHdr = Resources.ValuesAbove_Tk0__Tk1_AreNotValid
            vMsg = { _
                CStr(MAX_FREQ_VALUE), _
                units}
            objTier.Messenger.MsgBox(MsgHdr, vbExclamation + vbOKOnly, vMsg)
            Return False
        End If
        'Check the Exclusions(-).
        exclusions = modType99.GetFrequencyExclusions(itier_no)
        ' Each exclusion is a "low-high" string split on the dash; both ends are inclusive.
        For ctr = 0 To UBound(exclusions)
            vals = modCommonGlobals.SplitString(exclusions(ctr), exclusion, -1, CompareMethod.Binary)
            MIN_FREQ_VALUE = CDbl(vals(0))
            MAX_FREQ_VALUE = CDbl(vals(1))
            If Frequency_Renamed >= MIN_FREQ_VALUE And Frequency_Renamed <= MAX_FREQ_VALUE Then
                MsgHdr = Resources.ValuesInTheRange_Tk1_To_Tk2__Tk3_AreNotValid
                ' The message tokens start at Tk1, so Fieldname only fills the unused first slot.
                vMsg = {
                    Fieldname,
                    CStr(MIN_FREQ_VALUE),
                    CStr(MAX_FREQ_VALUE),
                    units
                }
                objTier.Messenger.MsgBox(MsgHdr, vbExclamation + vbOKOnly, vMsg)
                Return False
            End If
        Next

        ' All custom tones must be unique within their own group of tones only e.g A,A2,A3,A4 or B,B2,B3,B4.

        result = True
        ' Uniqueness is compared as text against each sibling's ValueString, so this CStr form of
        ' the rounded value must match how the fields store it.
        tmpString = CStr(Frequency_Renamed)
        ' The group letter sits five characters from the end: a UIID ending in "B" plus four
        ' characters gives "B", while one ending in "B2" plus four gives "2", fails this test and
        ' is read again six from the end as "B2".
        uiID_Base = Mid(Right(UIID, 5), 1, 1)

        If uiID_Base = "A" Or uiID_Base = "B" Or uiID_Base = "C" Or uiID_Base = "D" Then
            result = IsToneValueUnique(objTier.CurrentProvider, UIID, tmpString, RecordNr, _
                                          "T99CustomToneA", "T99CustomToneB", "T99CustomToneC", "T99CustomToneD")

        Else

            uiID_Base = Mid(Right(UIID, 6), 1, 2)
            ' A UIID outside these groups keeps result True and gets no uniqueness check.
            Select Case uiID_Base
                Case "A2", "B2", "C2", "D2"
                    result = IsToneValueUnique(objTier.CurrentProvider, UIID, tmpString, RecordNr, _
                                                  "T99CustomToneA2", "T99CustomToneB2", "T99CustomToneC2", "T99CustomToneD2")
                Case "A3", "B3", "C3", "D3"
                    result = IsToneValueUnique(objTier.CurrentProvider, UIID, tmpString, RecordNr, _
                                                  "T99CustomToneA3", "T99CustomToneB3", "T99CustomToneC3", "T99CustomToneD3")
                Case "A4", "B4", "C4", "D4"
                    result = IsToneValueUnique(objTier.CurrentProvider, UIID, tmpString, RecordNr, _
                                                  "T99CustomToneA4", "T99CustomToneB4", "T99CustomToneC4", "T99CustomToneD4")
            End Select

        End If

        If Not result Then
            MsgHdr = Resources.ToneFrequenciesInADecodeSetMustBeUnique
            objTier.Messenger.MsgBox(MsgHdr, vbExclamation + vbOKOnly)
            Return False
        End If
        Return True

    End Function

    Private Function IsToneValueUnique(provider As Iprovider, uiid As String, value As String, recordNumber As Integer, ParamArray args() As String) As Boolean

        ' The edited field is found by its field name so it is left out, and only the other tones
        ' of the group are compared.
        Dim valueFieldName = provider.Field(uiid).FieldName
        Dim t99Item = provider.Items(37)

        Dim q = From fieldname In args
                Where fieldname <> valueFieldName
                Select fieldname, fieldValue = t99Item.Fields(fieldname).ValueString(recordNumber)
                Where fieldValue = value
                Select fieldValue

        ' True when no other field in the group holds the same text.
        Return Not (q.Any)
    End Function

    Public Function DeleteType99(objTier As Itier, RecordNr As Integer) As Boolean
        Dim msg As String
        Dim i As Integer

        msg = String.Empty
        Dim provider As Types.Iprovider = objTier.CurrentProvider
        Dim networks As IdbItem = provider.Items(21)
        Dim type99 As IdbItem = provider.Items(37)
        For i = 1 To networks.RecordCount
            ' Only networks whose SignallingType is 3 are matched against this record's
            ' T99NetworkID; any match blocks the delete.
            If networks.Fields("SignallingType").ValueLong(i) = 3 Then
                If (type99.Fields("T99NetworkID").ValueLong(RecordNr) = networks.Fields("NetworkSignallingID").ValueLong(i)) Then
                    msg = Resources.ThisTwoToneSystemIsBeingUsedOnOneOrMoreNetworksAndCanNotBeDeleted
                    objTier.Messenger.MsgBox(msg, vbExclamation + vbOKOnly)
                    Return False
                End If
            End If
        Next
        Dim currentType99Nr As Types.IdbField = provider.Field("CurrentType99Nr")
        ' When the current pointer is on the last record it moves back one, so it stays within the
        ' count once a record is removed; a pointer of 1 is left unchanged.
        If currentType99Nr.ValueLong(1) = type99.RecordCount Then
            If currentType99Nr.ValueLong(1) > 1 Then
                currentType99Nr.ValueLong(1) = type99.RecordCount - 1
            End If
        End If
        Return True
    End Function

    Public Function ValidateType99Form(objTier As Itier) As Boolean
        Dim blnCustomTones As Boolean
        Dim toneFields() As String
        Dim tableFormat As eType99Format
        Dim i As Integer
        Dim step_Renamed As Integer
        Dim v() As String
        Dim vTh As VLong
        Dim msg As String
        Dim record As Integer
        Dim provider As Iprovider = objTier.CurrentProvider
        Dim type99 As IdbItem
        Dim stepsize As Integer

        msg = String.Empty
        vTh = New VLong
        With vTh
            ' vTh is sorted, and the loop below compares each entry only with the one before it.
            .Sorted = True
            .OptionBase = CVOptBase.optBaseZero
        End With
        record = provider.Field("CurrentType99Nr").ValueLong(1)
        type99 = provider.Items(37)
        ' No records, or a current pointer of 0, leaves nothing to check, so the form passes.
        If type99.RecordCount < 1 Then Return True
        If record = 0 Then Return True
        'Get the format parameters.
        blnCustomTones = type99.Fields("T99CustomSet").ValueLong(record) = 1
        tableFormat = CType(type99.Fields("T99TableFormat").ValueLong(record), eType99Format)

        'Check the tone frequency spacings of the custom tone sets.
        If Not ValidToneSet(objTier, record, blnCustomTones, tableFormat) Then Return False

        'First check whether the value to be committed is required.
        'Then if the tone table format is custom,
        If blnCustomTones Then
            'Get the number of custom frequency fields.
            toneFields = GetCustomFrequencyFields(objTier.CurrentProvider)

            'Get the custom tone values.
            vTh.Capacity = UBound(toneFields)
            For i = 0 To toneFields.Length - 1
                ' Each tone is stored as an integer times ten so one decimal place survives, e.g.
                ' 1234.5 Hz becomes 12345.
                vTh.Add(CInt(provider.Field(toneFields(i)).ValueString(record) * 10))
            Next

            ' In tenths of a hertz 5450 is 545.0 Hz, and the fixed spacing of 150 below is 15.0
            ' Hz.
            Const i545HzAsInt As Integer = 5450
            Const iDiff37Percent As Double = 3.77

            For i = 1 To toneFields.Length - 1
                ' Zero means an unused custom tone, so pairs containing a zero are not spaced;
                ' equal neighbours are skipped here because duplicates are rejected per group in
                ' ValidateCustomTone.
                If vTh.Item(i) > 0 And vTh.Item(i - 1) > 0 Then
                    If vTh.Item(i) - vTh.Item(i - 1) <> 0 Then
                        ' The tone at i chooses the rule: below 545 Hz the spacing is a percentage
                        ' of it, otherwise a fixed 15 Hz.
                        If vTh.Item(i) < i545HzAsInt Then
                            ' nonhde00022350
                            ' If the two custom format table frequencies are too close, then generate a warning
                            ' Frequency spacings greater than 150Hz are not really practical to use when the custom frequency fields
                            ' in the 37 table are less than 545 Hz.
                            Dim locMiniChannelToneSpaceInHz As Integer
                            ' Values are in tenths of a hertz, so the minimum gap is 3.77% of the
                            ' tone at i. For 500.0 Hz: 5000 * 3.77 / 100 = 188.5, CInt rounds half
                            ' to even giving 188, so the previous tone must be at least 18.8 Hz
                            ' lower.
                            locMiniChannelToneSpaceInHz = CInt(vTh.Item(i) * iDiff37Percent / 100)

                            If vTh.Item(i) - vTh.Item(i - 1) < locMiniChannelToneSpaceInHz Then
                                'Tone frequencies less than 545 Hz are closer than 3.77% to the next frequency.
                                msg = Resources.EachToneMustBe375PercentOrMoreApartForFrequenciesLessThan545Hz
                                ' The spacing is shown in hertz by dividing the tenths value by
                                ' ten.
                                objTier.Messenger.MsgBox(msg, vbExclamation + vbOKOnly, CStr(locMiniChannelToneSpaceInHz / 10))
                                Return False
                            End If
                        Else
                            Dim locMiniChannelToneSpaceInHz As Integer
                            locMiniChannelToneSpaceInHz = 150

                            If vTh.Item(i) - vTh.Item(i - 1) < locMiniChannelToneSpaceInHz Then
                                'Tone frequencies >= 545 Hz but less than 15 Hz apart
                                msg = Resources.EachToneMustBe_Tk0_HzOrMoreApartForFrequenciesMoreThanOrEqualTo545Hz
                                objTier.Messenger.MsgBox(msg, vbExclamation + vbOKOnly, CStr(locMiniChannelToneSpaceInHz / 10))
                                Return False
                            End If
                        End If
                    End If
                End If
            Next

        End If
        Return True
    End Function

    Private Function ValidToneSet(objTier As Itier, lngRec As Integer, blnCustomTones As Boolean, Format As eType99Format) As Boolean
        Dim fieldsArray() As String
        Dim val_Renamed() As Single
        Dim i As Integer
        Dim tmpString As String
        tmpString = String.Empty
        'Prepare values for checks.
        ReDim val_Renamed(15)
        If blnCustomTones Then
            fieldsArray = modType99.GetCustomFrequencyFields(objTier.CurrentProvider)
        Else
            fieldsArray = modType99.GetFrequencyFields(objTier.CurrentProvider, "")
        End If
        With objTier.CurrentProvider
            ' CBool below treats any non-zero frequency as a tone that is present.
            For i = 0 To fieldsArray.Length - 1
                val_Renamed(i) = CSng(.Field(fieldsArray(i)).ValueString(lngRec))
            Next
        End With

        'Check for valid sets.
        Select Case Format
            Case eType99Format.eMotorola
                'Tones are onetone,twotone1 or 2 followed by onetone.
                Const lngMask As Boolean = True
                ' Every case needs index 1 non-zero, so a Motorola set is valid exactly when index
                ' 1 holds a tone.
                Select Case True
                    Case lngMask = CBool(val_Renamed(1))
                        ValidToneSet = True
                    Case lngMask = (CBool(val_Renamed(0)) And CBool(val_Renamed(1)))
                        ValidToneSet = True
                        ' 12/10/03 NHDE0003288
                    Case lngMask = (CBool(val_Renamed(1)) And CBool(val_Renamed(2)))
                        ValidToneSet = True
                End Select
            Case eType99Format.eCNE
                'Tones are twotone1, twotone2, the outcome of twotone3 or 4.
                Const lngMask As Boolean = True
                ' A CNE set is valid when indices 0 and 1, 0 and 3, or 2 and 3 both hold tones.
                Select Case True
                    Case lngMask = (CBool(val_Renamed(0)) And CBool(val_Renamed(1)))
                        ValidToneSet = True
                    Case lngMask = (CBool(val_Renamed(0)) And CBool(val_Renamed(3)))
                        ValidToneSet = True
                    Case lngMask = (CBool(val_Renamed(2)) And CBool(val_Renamed(3)))
                        ValidToneSet = True
                End Select
            Case Else
                ValidToneSet = True
        End Select
        ' The result starts False and is set only by a matching case, so any other combination
        ' fails and shows this message.
        If Not ValidToneSet Then
            tmpString = Resources.TwotoneToneSetIsNotValidNoCallsCanBeDecodedPleaseReferToTheOnlineHelpSectionOnTwotoneDecodeSequences
            objTier.Messenger.MsgBox(tmpString, vbExclamation + vbOKOnly)
        End If
    End Function
End Module
