Imports Types
Imports System
Imports System.Collections.Generic

Imports T9000.modType99
Imports ComVectorLib1
Imports XpaCore.CommonGlobals
Imports DorteTia.VB6Library

Module modType99
    Private Const cLIST_DELIMITER As String = "," ' Common delimiter used to separate numbers in a list of numbers.

    ''' <summary>
    ''' Each duration list has five comma-separated values, read by eType99Constraint position. The
    ''' order must stay the same across all these constants.
    ''' </summary>
    Private Const cCNE_FIRST_TONE_PERIOD_MIN As String = "200, 1000, 500, 50, -1"
    Private Const cCNE_FIRST_TONE_PERIOD_MAX As String = "1000, 4000, 1500, 50, -1"
    Private Const cCNE_GAP_PERIOD_MIN As String = "0, 200, 0, 50, 50"
    Private Const cCNE_GAP_PERIOD_MAX As String = "0, 1000, 500, 50, 50"
    Private Const cCNE_SECOND_TONE_PERIOD_MIN As String = "200, 1000, 500, 50, -1"
    Private Const cCNE_SECOND_TONE_PERIOD_MAX As String = "3000, 6000, 4000, 50, -1"
    Private Const cCNE_ALL_CALL_TONE_PERIOD_MIN As String = "0, 0, 0, 0, -1"
    Private Const cCNE_ALL_CALL_TONE_PERIOD_MAX As String = "0, 0, 0, 0, -1"
    '  CCN-533 Min/Max is from 75 - 75 in either direction asymetrical (these are intervals).
    Private Const cCNE_FREQUENCY_DEFAULT As String = "0" ' Flagged with a zero.
    ''' <summary>
    ''' The offsets are applied to frequencies stored in tenths of Hz, so 75 means 7.5 Hz.
    ''' </summary>
    Private Const cCNE_FREQUENCY_LB_OFFSET As Int16 = 75
    Private Const cCNE_FREQUENCY_UB_OFFSET As Int16 = 75
    'System defines the list of frequencies that are toned
    'CCN-533 CNE format frequency list
    Private Const cCNE_STD_TONE_FREQUENCIES As String = "0,517.5,532.5,547.5,562.5,577.5,592.5,607.5,622.5,637.5,652.5,667.5,682.5,697.5,712.5,727.5,742.5,757.5,772.5,787.5,802.5,817.5,832.5,847.5,862.5,877.5,892.5,907.5,922.5,937.5,952.5,967.5"
    Private Const cCNE_MIXING_FREQUENCY As Int16 = 1100
    ' T9000-3741 - Starting and ending frequencies.
    Private Const cCNE_FREQUENCY_MIN As Single = 517.5
    Private Const cCNE_FREQUENCY_MAX As Single = 967.5
    Private Const cCNE_FREQUENCY_EXCLUSIONS As String = "" 'CCN 533 ToneD no longer part of requirements contract.
    Private Const cCNE_CUSTOM_FREQ_PRECISION As Int16 = 1 ' Number of decimal places.

    '  CCN-533 Motorola format.
    Private Const cMOT_FIRST_TONE_PERIOD_MIN As String = "200, 1000, 500, 50, -1"
    Private Const cMOT_FIRST_TONE_PERIOD_MAX As String = "1000, 12000, 5000, 50, -1"
    Private Const cMOT_GAP_PERIOD_MIN As String = "0, 200, 0, 50, 50"
    Private Const cMOT_GAP_PERIOD_MAX As String = "0, 1000, 500, 50, 50"
    Private Const cMOT_SECOND_TONE_PERIOD_MIN As String = "200, 4000, 2000, 50, -1"
    Private Const cMOT_SECOND_TONE_PERIOD_MAX As String = "1000, 12000, 12000, 50, -1"
    Private Const cMOT_ALL_CALL_TONE_PERIOD_MIN As String = "1000, 8000, 7000, 50, -1"
    Private Const cMOT_ALL_CALL_TONE_PERIOD_MAX As String = "8000, 12000, 12000, 50, -1"
    '  CCN-533 Min/Max is from 75 - 75 in either direction asymetrical (these are intervals).
    Private Const cMOT_FREQUENCY_LB_OFFSET As Int16 = 75
    Private Const cMOT_FREQUENCY_UB_OFFSET As Int16 = 75
    Private Const cMOT_FREQUENCY_DEFAULT As String = "0" ' Flagged with a zero.
    'System defines the list of frequencies that are toned
    Private Const cMOT_STD_TONE_FREQUENCIES As String = "0,288.5,296.5,304.7,313.0,321.7,330.5,339.6,349.0,358.6,368.5,378.6,389.0,399.8,410.8,422.1,433.7,445.7,457.9,457.9,470.5,483.5,496.8,510.5,524.6,539.0,553.9,569.1,584.8,600.9,617.4,634.5,651.9,669.9,688.3,707.3,726.8,746.8,767.4,788.5,810.2,832.5,855.5,879.0,903.2,928.1,953.7,979.9,1006.9,1034.7,1063.2,1092.4,1122.5,1153.4,1185.2,1217.8,1251.4,1285.8,1321.2,1357.6,1395.0,1433.4,1472.9,1513.5,1555.2,1598.0,1642.0,1687.2,1733.7,1781.5,1830.5,1881.0,1930.2,1989.0,2043.8,2094.5,2155.6,2212.2,2271.7,2334.6,2401.0,2468.2"
    Private Const cMOT_MIXING_FREQUENCY As Int16 = 1413 ' Hz
    ' T9000-3741 changed the values.
    Private Const cMOT_FREQUENCY_MIN As Single = 288.5
    Private Const cMOT_FREQUENCY_MAX As Single = 2468.2
    ' T9000-3541 - Exclusions changed to 1397.5-1431.5.
    Private Const cMOT_FREQUENCY_EXCLUSIONS As String = "1397.5 - 1431.5"
    ''' <summary>
    ''' This is in tenths of Hz like the stored list, so it stands for 3100.0 Hz.
    ''' </summary>
    Private Const cMOT_TONE_D_VALUE As Int16 = 31000 ' Flagged with ten-thousand too high.
    Private Const cMOT_CUSTOM_FREQ_PRECISION As Int16 = 1 ' Number of decimal places.

    ''' <summary>
    ''' The order is four groups of tones A to D. A field's position here becomes its 1-based remap
    ''' number and its index into T99TableFreq.
    ''' </summary>
    Private Const cTONE_FREQ_FIELD_ALL As String = "37.T99ToneA,37.T99ToneB,37.T99ToneC,37.T99ToneD,37.T99ToneA2,37.T99ToneB2,37.T99ToneC2,37.T99ToneD2,37.T99ToneA3,37.T99ToneB3,37.T99ToneC3,37.T99ToneD3,37.T99ToneA4,37.T99ToneB4,37.T99ToneC4,37.T99ToneD4"
    Private Const cTONE_FREQ_FIELD As String = "37.T99ToneA,37.T99ToneB,37.T99ToneC,37.T99ToneD"
    Private Const cTONE_FREQ_FIELD2 As String = "37.T99ToneA2,37.T99ToneB2,37.T99ToneC2,37.T99ToneD2"
    Private Const cTONE_FREQ_FIELD3 As String = "37.T99ToneA3,37.T99ToneB3,37.T99ToneC3,37.T99ToneD3"
    Private Const cTONE_FREQ_FIELD4 As String = "37.T99ToneA4,37.T99ToneB4,37.T99ToneC4,37.T99ToneD4"
    Private Const cCUSTOM_TONE_FREQ_FIELD_ALL As String = "37.T99CustomToneA,37.T99CustomToneB,37.T99CustomToneC,37.T99CustomToneD,37.T99CustomToneA2,37.T99CustomToneB2,37.T99CustomToneC2,37.T99CustomToneD2,37.T99CustomToneA3,37.T99CustomToneB3,37.T99CustomToneC3,37.T99CustomToneD3,37.T99CustomToneA4,37.T99CustomToneB4,37.T99CustomToneC4,37.T99CustomToneD4"
    Private Const cCUSTOM_TONE_FREQ_FIELD As String = "37.T99CustomToneA,37.T99CustomToneB,37.T99CustomToneC,37.T99CustomToneD"

#Region " Defaults "

    ' The Default value for any given frequency.
    Public Function GetDefaultFrequency(ByVal eFormat As eType99Format) As String
        Select Case eFormat
            Case eType99Format.eCNE
                Return LocalizeString(cCNE_FREQUENCY_DEFAULT)
            Case eType99Format.eMotorola
                Return LocalizeString(cMOT_FREQUENCY_DEFAULT)
            Case Else
                Throw New ArgumentException("Unsupported format " & eFormat)
        End Select
    End Function

#End Region

#Region " Provider functions "

    ' Offset used to set the LB.
    Public Function GetLowerBoundOffset(ByVal eFormat As eType99Format) As Int32
        Select Case eFormat
            Case eType99Format.eCNE
                Return cCNE_FREQUENCY_LB_OFFSET
            Case eType99Format.eMotorola
                Return cMOT_FREQUENCY_LB_OFFSET
            Case Else
                Throw New ArgumentException("Unsupported format " & eFormat)
        End Select
    End Function

    ' Offset used to set the UB.
    Public Function GetUpperBoundOffset(ByVal eFormat As eType99Format) As Int32
        Select Case eFormat
            Case eType99Format.eCNE
                Return cCNE_FREQUENCY_UB_OFFSET
            Case eType99Format.eMotorola
                Return cMOT_FREQUENCY_UB_OFFSET
            Case Else
                Throw New ArgumentException("Unsupported format " & eFormat)
        End Select
    End Function

    ' Mixing Frequency used in T9000-3541 add to existing values to get the actual frequency including the mixing value.
    Public Function GetMixingFrequency(ByVal eFormat As eType99Format) As Int32
        Select Case eFormat
            Case eType99Format.eCNE
                Return cCNE_MIXING_FREQUENCY
            Case eType99Format.eMotorola
                Return cMOT_MIXING_FREQUENCY
            Case Else
                Throw New ArgumentException("Unsupported format " & eFormat)
        End Select
    End Function

    ' Returns the minimum frequency.
    Public Function GetFrequencyMin(ByVal format As eType99Format) As Double
        Select Case format
            Case eType99Format.eCNE
                Return LocalizeString(CStr(cCNE_FREQUENCY_MIN))
            Case eType99Format.eMotorola
                Return LocalizeString(CStr(cMOT_FREQUENCY_MIN))
            Case Else
                Throw New ArgumentException("Unsupported format " & format)
        End Select
    End Function

    ' Returns the maximum frequency.
    Public Function GetFrequencyMax(ByVal format As eType99Format) As Double
        Select Case format
            Case eType99Format.eCNE
                Return LocalizeString(CStr(cCNE_FREQUENCY_MAX))
            Case eType99Format.eMotorola
                Return LocalizeString(CStr(cMOT_FREQUENCY_MAX))
            Case Else
                Throw New ArgumentException("Unsupported format " & format)
        End Select
    End Function

    ' Returns the list of excluded frequencies.
    Public Function GetFrequencyExclusions(ByRef format As eType99Format) As String()
        Dim sDecimalSymbol As String = String.Empty

        Dim arrExclusions() As String
        Dim idx As Int32
        Select Case format
            Case eType99Format.eCNE
                '  CCN-533.
                arrExclusions = SplitString(cCNE_FREQUENCY_EXCLUSIONS, cLIST_DELIMITER, -1, CompareMethod.Binary)
            Case eType99Format.eMotorola
                ' The delimiter is a comma, so "1397.5 - 1431.5" stays one range string and is not
                ' split into two numbers.
                arrExclusions = SplitString(cMOT_FREQUENCY_EXCLUSIONS, cLIST_DELIMITER, -1, CompareMethod.Binary)
            Case Else
                Throw New ArgumentException("Unsupported format " & format)
        End Select

        ' Unlike the tone list, the symbol is read again on every call, so exclusions follow the
        ' current regional setting.
        sDecimalSymbol = DecimalSymbol()

        'T9000-3160 Make sure the repository do not have the wrong format of data if the language has been changed. 
        For idx = LBound6(arrExclusions) To UBound6(arrExclusions)
            arrExclusions(idx) = Replace(arrExclusions(idx), ".", sDecimalSymbol)
        Next
        Return arrExclusions
    End Function

    ' Returns a list of frequencies (% 32) for the specified format and activity.
    Public Function GetToneFrequencyList(ByVal provider As Iprovider, ByVal Format As eType99Format) As String()

        Static bInit As Boolean = False

        Const cLIST_DELIMITER As String = ","

        ' The standard tone frequencies are a subset of the full range.
        Static strCNEFrequencies() As String
        Static strMotorolaFrequencies() As String
        Static sDecimalSymbol As String

        Static idx As Integer

        ' The lists are built once per process. The decimal symbol in force on the first call
        ' stays for every later call.
        If bInit = False Then
            ' Load the lists of standard tone frequencies.
            bInit = True
            '  CCN-533.
            strCNEFrequencies = SplitString(cCNE_STD_TONE_FREQUENCIES, cLIST_DELIMITER, -1, CompareMethod.Binary)
            strMotorolaFrequencies = SplitString(cMOT_STD_TONE_FREQUENCIES, cLIST_DELIMITER, -1, CompareMethod.Binary)

            '  Replace the "." with the current decimal separatror symbol for different regions
            sDecimalSymbol = DecimalSymbol()

            'NOTE: This is temporary as the strings do not provide a replace function to chage the "." 
            'to the new symbol for the language.
            For idx = LBound6(strCNEFrequencies) To UBound6(strCNEFrequencies)
                strCNEFrequencies(idx) = Replace(strCNEFrequencies(idx), ".", sDecimalSymbol)
            Next

            For idx = LBound6(strMotorolaFrequencies) To UBound6(strMotorolaFrequencies)
                strMotorolaFrequencies(idx) = Replace(strMotorolaFrequencies(idx), ".", sDecimalSymbol)
            Next
        End If

        Select Case Format
            Case eType99Format.eCNE
                '  CCN-533
                GetToneFrequencyList = strCNEFrequencies
            Case eType99Format.eMotorola
                GetToneFrequencyList = strMotorolaFrequencies
            Case Else
                Throw New ArgumentException("Unsupported format " & Format)
        End Select

    End Function

#End Region

#Region " Durations "

    ' Returns the specified constraint for a given format and duration type.
    Public Function GetToneDurationConstraint(ByVal eFormat As eType99Format, ByVal eDuration As eType99Duration, _
                                              ByVal eConstraint As eType99Constraint) As Int32
        Select Case eFormat
            Case eType99Format.eCNE
                ' eDuration is passed by its numeric value into the format-specific enum, so both
                ' duration enums must keep the same numbering as eType99Duration.
                Return GetCNEToneDurationConstraint(eDuration, eConstraint)
            Case eType99Format.eMotorola
                Return GetMOTToneDurationConstraint(eDuration, eConstraint)
            Case Else
                Throw New ArgumentException("Unsupported format " & eFormat)
        End Select
    End Function

    '  CCN-533 Function molded on Motorola since this is what they will follow.
    Private Function GetCNEToneDurationConstraint(ByVal eDurationType As eType99CNEDuration, ByVal eConstraint As eType99Constraint) As Int32
        ' The array has eCount + 1 slots (0 to 8). The range check below rejects eCount, so the
        ' last slot is never filled or read.
        Static recValues(eType99CNEDuration.eCount) As Object
        Static bInit As Boolean = False

        ' Make sure that the parameters do not occur outside the known range.
        If Not eDurationType >= eType99CNEDuration.eFirstToneMin Or Not eDurationType < eType99CNEDuration.eCount Then Throw New IndexOutOfRangeException("Invalid argument: eDurationType is out of bounds.")
        If Not eConstraint >= eType99Constraint.eMin Or Not eConstraint < eType99Constraint.eCount Then Throw New IndexOutOfRangeException("Invalid argument: eConstraint is out of bounds.")

        If bInit = False Then
            bInit = True

            recValues(eType99CNEDuration.eFirstToneMin) = Split2(cCNE_FIRST_TONE_PERIOD_MIN, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99CNEDuration.eFirstToneMax) = Split2(cCNE_FIRST_TONE_PERIOD_MAX, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99CNEDuration.eGapMin) = Split2(cCNE_GAP_PERIOD_MIN, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99CNEDuration.eGapMax) = Split2(cCNE_GAP_PERIOD_MAX, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99CNEDuration.eSecondToneMin) = Split2(cCNE_SECOND_TONE_PERIOD_MIN, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99CNEDuration.eSecondToneMax) = Split2(cCNE_SECOND_TONE_PERIOD_MAX, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99CNEDuration.eAllCallToneMin) = Split2(cCNE_ALL_CALL_TONE_PERIOD_MIN, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99CNEDuration.eAllCallToneMax) = Split2(cCNE_ALL_CALL_TONE_PERIOD_MAX, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)

        End If

        ' Each entry is the split constant list, and eConstraint picks one of its five numbers.
        ' Every duration constant must therefore keep five comma-separated values in
        ' eType99Constraint order.
        Return CInt(CType(recValues(eDurationType), Object())(eConstraint))

    End Function

    Private Function GetMOTToneDurationConstraint(ByVal eDurationType As eType99MOTDuration, ByVal eConstraint As eType99Constraint) As Int32
        Static recValues(eType99MOTDuration.eCount) As Object
        Static bInit As Boolean = False

        ' Make sure that the parameters do not occur outside the known range.
        If Not eDurationType >= eType99MOTDuration.eFirstToneMin Or Not eDurationType < eType99MOTDuration.eCount Then Throw New IndexOutOfRangeException("Invalid argument: eDurationType is out of bounds.")
        If Not eConstraint >= eType99Constraint.eMin Or Not eConstraint < eType99Constraint.eCount Then Throw New IndexOutOfRangeException("Invalid argument: eConstraint is out of bounds.")

        If bInit = False Then
            bInit = True

            recValues(eType99MOTDuration.eFirstToneMin) = Split2(cMOT_FIRST_TONE_PERIOD_MIN, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99MOTDuration.eFirstToneMax) = Split2(cMOT_FIRST_TONE_PERIOD_MAX, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99MOTDuration.eGapMin) = Split2(cMOT_GAP_PERIOD_MIN, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99MOTDuration.eGapMax) = Split2(cMOT_GAP_PERIOD_MAX, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99MOTDuration.eSecondToneMin) = Split2(cMOT_SECOND_TONE_PERIOD_MIN, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99MOTDuration.eSecondToneMax) = Split2(cMOT_SECOND_TONE_PERIOD_MAX, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99MOTDuration.eAllCallToneMin) = Split2(cMOT_ALL_CALL_TONE_PERIOD_MIN, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)
            recValues(eType99MOTDuration.eAllCallToneMax) = Split2(cMOT_ALL_CALL_TONE_PERIOD_MAX, cLIST_DELIMITER, -1, CompareMethod.Binary, VariantType.Integer, 0)

        End If

        Return CInt(CType(recValues(eDurationType), Object())(eConstraint))

    End Function

#End Region

#Region " Defaults "

    ' Sets default values for the specified table and record.
    Public Sub SetDefaultValues(ByVal provider As Iprovider, ByVal format As eType99Format, _
                                ByVal recordNumber As Int32, ByVal isAddRecord As Boolean)

        ' Set all of the standard tone frequencies (% 32) to default values.

        ' Flag which type of set this is.
        With provider.Items(TableIDs.t99)
            Dim strStandardFields() As String
            Dim strCustomFields() As String
            ' Only the value 1 marks a custom set. Any other value is treated as standard.
            Dim bIsCustomSet As Boolean = (.Fields("T99CustomSet").ValueLong(recordNumber) = 1)
            If (bIsCustomSet) Then
                strStandardFields = GetCustomFrequencyFields(provider)
                strCustomFields = GetFrequencyFields(provider)
            Else
                strStandardFields = GetFrequencyFields(provider)
                strCustomFields = GetCustomFrequencyFields(provider)
            End If

            ' Set standard tones only if appropriate (i.e. not switching over, would be blanking it there).
            Dim strEachField As String
            ' An existing record that is custom keeps its values, so switching it over does not
            ' blank what the user entered. A new record always gets defaults.
            If bIsCustomSet = False Or isAddRecord = True Then
                For Each strEachField In strStandardFields
                    provider.Field(strEachField).ValueString(recordNumber) = GetDefaultFrequency(format)
                Next strEachField
            End If

            ' Set custom tones.
            Dim strEachCustomField As String
            For Each strEachCustomField In strCustomFields
                provider.Field(strEachCustomField).ValueString(recordNumber) = GetDefaultFrequency(format)
            Next strEachCustomField

            ' Set all of the timer values to default values.
            .Fields("T99MinFirstTonePeriod").ValueLong(recordNumber) = GetToneDurationConstraint(format, eType99Duration.eFirstToneMin, eType99Constraint.eDefaultValue)
            .Fields("T99MaxFirstTonePeriod").ValueLong(recordNumber) = GetToneDurationConstraint(format, eType99Duration.eFirstToneMax, eType99Constraint.eDefaultValue)
            .Fields("T99MinGapPeriod").ValueLong(recordNumber) = GetToneDurationConstraint(format, eType99Duration.eGapMin, eType99Constraint.eDefaultValue)
            .Fields("T99MaxGapPeriod").ValueLong(recordNumber) = GetToneDurationConstraint(format, eType99Duration.eGapMax, eType99Constraint.eDefaultValue)
            .Fields("T99MinSecondTonePeriod").ValueLong(recordNumber) = GetToneDurationConstraint(format, eType99Duration.eSecondToneMin, eType99Constraint.eDefaultValue)
            .Fields("T99MaxSecondTonePeriod").ValueLong(recordNumber) = GetToneDurationConstraint(format, eType99Duration.eSecondToneMax, eType99Constraint.eDefaultValue)
            .Fields("T99MinAllCallTonePeriod").ValueLong(recordNumber) = GetToneDurationConstraint(format, eType99Duration.eAllCallToneMin, eType99Constraint.eDefaultValue)
            .Fields("T99MaxAllCallTonePeriod").ValueLong(recordNumber) = GetToneDurationConstraint(format, eType99Duration.eAllCallToneMax, eType99Constraint.eDefaultValue)

        End With

    End Sub

#End Region

#Region " Field lists. "

    ' Returns the list of of second level fields.
    Public Function GetCustomFrequencyFields(ByVal provider As Iprovider) As String()
        ' Tiers whose key starts with TM8200 get only the first group of four fields. All other
        ' tiers get all sixteen.
        If provider.TierKey Like "TM8200*" Then
            Return cCUSTOM_TONE_FREQ_FIELD.Split(CChar(","))
        Else
            Return cCUSTOM_TONE_FREQ_FIELD_ALL.Split(CChar(","))
        End If

    End Function

    ' Returns the list of frequency fields which are populated.
    Private strFrequencyFields As String
    ''' <summary>
    ''' strFrequencyFields is module-level, so each call overwrites the value the last call left
    ''' there.
    ''' </summary>
    Public Function GetFrequencyFields(ByVal provider As Iprovider, Optional ByVal strFieldName As String = "") As String()
        If String.IsNullOrEmpty(strFieldName) Then
            If provider.TierKey Like "TM8200*" Then
                strFrequencyFields = cTONE_FREQ_FIELD
            Else
                strFrequencyFields = cTONE_FREQ_FIELD_ALL
            End If
        Else
            ' Only the last character of the name picks the group. "2", "3" or "4" select that
            ' group, and anything else selects the first group.
            Select Case Microsoft.VisualBasic.Right(strFieldName, 1)
                Case "2"
                    strFrequencyFields = cTONE_FREQ_FIELD2
                Case "3"
                    strFrequencyFields = cTONE_FREQ_FIELD3
                Case "4"
                    strFrequencyFields = cTONE_FREQ_FIELD4
                Case Else
                    strFrequencyFields = cTONE_FREQ_FIELD
            End Select
        End If
        Return strFrequencyFields.Split(CChar(","))
    End Function

#End Region

#Region " Frequency utilities. "

    ' Pulls the frequency values from the repository in the expected format.
    Public Sub GetToneFrequencies(ByVal provider As Iprovider, ByVal derivedFieldID As String, ByVal recordNumber As Int32)
        Dim str As String = String.Empty
        Dim dbl As Double
        Dim i As Int32
        Dim vLngFreqList As VLong
        With provider.Items(TableIDs.t99)
            Dim bIsCustomSet As Boolean = (.Fields("T99CustomSet").ValueLong(recordNumber) = 1)
            Dim Format As eType99Format = CType(.Fields("T99TableFormat").ValueLong(recordNumber), eType99Format)
            vLngFreqList = .Fields("T99TableFreq").ValueNumList(recordNumber)

            ' Display list based on whether this is Standard or Custom frequencies.
            Dim strStandardFields() As String
            Dim strCustomFields() As String
            ' In a custom set the roles swap. The custom field names receive the stored list and
            ' the standard names are reset. The same swap appears in SetDefaultValues.
            If (bIsCustomSet) Then
                strStandardFields = GetCustomFrequencyFields(provider)
                strCustomFields = GetFrequencyFields(provider)
            Else
                strStandardFields = GetFrequencyFields(provider)
                strCustomFields = GetCustomFrequencyFields(provider)
            End If

            ' Set standard tones.
            With vLngFreqList

                For i = 0 To (strStandardFields.Length - 1)

                    ' The list stores tenths of Hz, for example 5175 becomes 517.5. It must hold
                    ' at least as many entries as there are fields, because entries are taken by
                    ' position.
                    dbl = .Item(i) / 10
                    If bIsCustomSet Then
                        ' A custom set is always checked against the Motorola range, whatever the
                        ' table format. Anything outside the range, including the 31000 tone-D
                        ' marker, is shown as 0.
                        If dbl < GetFrequencyMin(eType99Format.eMotorola) Or dbl > GetFrequencyMax(eType99Format.eMotorola) Then dbl = 0
                    Else
                        If dbl < GetFrequencyMin(Format) Or dbl > GetFrequencyMax(Format) Then dbl = 0
                    End If
                    ' Zero is written without a forced decimal place. Every other value is written
                    ' with exactly one decimal place.
                    If dbl = 0 Then
                        str = FormatNumber(dbl, Nothing, TriState.True, TriState.UseDefault, False)
                    Else
                        str = FormatNumber(dbl, 1, TriState.True, TriState.UseDefault, False)
                    End If
                    provider.Field(strStandardFields(i)).ValueString(recordNumber) = str

                Next
            End With

            ' Set custom tones to default value.
            Dim strEachCustomField As String
            ' Only the fields not fed from the list are reset to the default, so the inactive set
            ' always starts out blank.
            For Each strEachCustomField In strCustomFields
                provider.Field(strEachCustomField).ValueString(recordNumber) = GetDefaultFrequency(Format)
            Next strEachCustomField
        End With
    End Sub

    ' Sets the Tone Frequencies to the pre-T9000-3541 format.
    Public Sub SetToneFrequencies(ByVal provider As Iprovider, ByVal recordNumber As Int32)
        With provider.Items(TableIDs.t99)
            Dim bIsCustomSet As Boolean = (.Fields("T99CustomSet").ValueLong(recordNumber) = 1)
            Dim Format As eType99Format = CType(.Fields("T99TableFormat").ValueLong(recordNumber), eType99Format)

            Dim i As Int32
            Dim dblFreq As Int32
            Dim strFreq As String
            Dim recordCount As String
            Dim vFreq As VString

            ' Display list based on whether this is Standard or Custom frequencies.
            Dim strStandardFields() As String
            If (bIsCustomSet) Then
                strStandardFields = GetCustomFrequencyFields(provider)
            Else
                strStandardFields = GetFrequencyFields(provider)
            End If

            ' This is 4 or 16 depending on the tier, and it sets how many entries every output
            ' list gets.
            Dim iMax As Integer = strStandardFields.Length

            Dim vAllFreq As New VLong
            Dim vUpperBounds As VLong
            Dim vLowerBounds As VLong
            Dim vRemapTable As VLong

            With vAllFreq
                ' 16 is the largest field count, so no list grows past its initial capacity.
                .Capacity = 16
            End With

            vFreq = New VString
            With vFreq
                ' With sorting on, Item(i) below returns keys in ascending order rather than in
                ' the order they were added.
                .Sorted = True
                .Capacity = 16
            End With

            ' Create the list of frequencies now, which does not include the mixing frequency.
            For i = 0 To (iMax - 1)
                ' Fields hold Hz with one decimal, and the table stores whole tenths, so "517.5"
                ' becomes 5175. Converting to Int32 rounds any finer digit away. The text must
                ' parse as a number in the current regional format or the conversion throws.
                dblFreq = CType(provider.Field(strStandardFields(i)).ValueString(recordNumber), Double) * 10
                ' A zero (unset) field is stored as 31000 tenths (3100.0 Hz). That value lies
                ' above both formats' maximum, so GetToneFrequencies reads it back as 0.
                If dblFreq = 0 Then dblFreq = cMOT_TONE_D_VALUE ' T9000-3403.
                vAllFreq.Add(dblFreq)
                ' Sort key is the frequency padded to 7 digits followed by the 1-based field
                ' position padded to 3, so 517.5 Hz in the second field gives "0005175002". With
                ' fixed widths the sorted string order matches numeric frequency order, and equal
                ' frequencies fall back to field order.
                recordCount = dblFreq.ToString("0000000") & (i + 1).ToString("000")
                vFreq.Add(recordCount)
            Next i

            Dim mixingFrequency As Int32 = GetMixingFrequency(Format)
            Dim minTemp As Int32 = GetLowerBoundOffset(Format)
            Dim maxTemp As Int32 = GetUpperBoundOffset(Format)

            vRemapTable = New VLong
            With vRemapTable
                .Capacity = 16
            End With

            vUpperBounds = New VLong
            With vUpperBounds
                .Capacity = 16
            End With

            vLowerBounds = New VLong
            With vLowerBounds
                .Capacity = 16
            End With

            For i = 0 To (iMax - 1)
                strFreq = vFreq.Item(i)
                ' The last three characters are the field position, so the frequency is everything
                ' before them.
                dblFreq = CType(Left(strFreq, Len6(strFreq) - 3), Int32)
                ' The remap table lists the 1-based field positions in ascending-frequency order,
                ' so entry k names the field that holds the k-th lowest frequency. Bounds and
                ' remap entries share that sorted order, while T99TableFreq keeps the field order.
                vRemapTable.Add(CType(Right(strFreq, 3), Int32))
                ' A blank or tone-D entry keeps equal lower and upper bounds with no offset.
                ' Because zero is replaced with 31000 above, the zero branch only applies if that
                ' replacement is removed.
                If dblFreq = 0 Or dblFreq = cMOT_TONE_D_VALUE Then
                    vLowerBounds.Add(dblFreq)
                    vUpperBounds.Add(dblFreq)
                Else
                    ' The offsets are added to tenths of Hz, so 75 widens the window by 7.5 Hz
                    ' each way. For 517.5 Hz (5175) the bounds become 5100 and 5250.
                    vLowerBounds.Add(dblFreq - minTemp)
                    vUpperBounds.Add(dblFreq + maxTemp)
                End If
            Next i

            ' Set the output values into the tables.
            .Fields("T99TableFreq").ValueNumList(recordNumber) = vAllFreq
            .Fields("T99ToneSetUpperBound").ValueNumList(recordNumber) = vUpperBounds
            .Fields("T99ToneSetLowerBound").ValueNumList(recordNumber) = vLowerBounds
            .Fields("T99ToneSetRemapTable").ValueNumList(recordNumber) = vRemapTable
            ' The mixing frequency is stored as the raw per-format constant (1100 or 1413) and is
            ' not scaled to tenths like the frequencies.
            .Fields("T99ToneSetMixingFreq").ValueLong(recordNumber) = _
              mixingFrequency
        End With
    End Sub

#End Region

#Region " Implementation "

    ' Enumeration used to index within the time list.
    Friend Enum eType99CNEDuration
        eFirstToneMin = 0
        eFirstToneMax = 1
        eGapMin = 2
        eGapMax = 3
        eSecondToneMin = 4
        eSecondToneMax = 5
        eAllCallToneMin = 6
        eAllCallToneMax = 7
        eCount = 8
    End Enum

#End Region


End Module
