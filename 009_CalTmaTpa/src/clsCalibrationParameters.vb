Imports XpaCore.CommonGlobals
Imports DorteTia.VB6Library

''' <summary>
''' Holds every entry from the loaded files in load order. For each parameter name, a lookup picks
''' the entry with the highest weighting among those matching the radio.
''' </summary>
Public Class clsCalibrationParameters
    Implements Types.IcalParameters

#Region " Constants "
#End Region

#Region " Private member data "

    Private Const INI_BANDS As String = "Bands"
    Private Const INI_MODELS As String = "Models"
    Private Const INI_HW_VERSION_START As String = "HWversStart"
    Private Const INI_HW_VERSION_STOP As String = "HWversStop"
    Private Const INI_RADIO_OPTIONS As String = "RadioOptions"

    Private _parameters As New List(Of clsCalibrationParameter)

#End Region

#Region " Construction and destruction "

    Public Sub New(ByVal sourceDatPath As String, ByVal filenames As IEnumerable(Of String))

        Dim filename As String

        ' Files load in the given order, and an error in any file ends construction.
        For Each filename In filenames
            LoadFile(sourceDatPath, filename)
        Next

    End Sub

#End Region


#Region " Public functions "

    Public ReadOnly Property Version As String Implements Types.IcalParameters.Version
        Get
            Return String.Empty
        End Get
    End Property

    Public Function GetTableAndFilenames() As IEnumerable(Of Tuple(Of String, String)) Implements Types.IcalParameters.GetTableAndFilenames

        ' Tuple compares by value, so Distinct leaves one pair per table and file.
        Return _parameters.Select(Function(parameter) New Tuple(Of String, String)(parameter.Table, parameter.Filename)).Distinct()

    End Function

    Public Function IsConnectedRadioSupported(ByVal tier As Types.Itier) As Boolean Implements Types.IcalParameters.IsConnectedRadioSupported

        Dim vDictTable As Dictionary(Of String, String)

        vDictTable = Me.GetTableForConnectedRadio(tier, "RadioIsSupported")

        ' If no entries match, GetTable returns Nothing; if the table has no Supported entry, the
        ' key is missing. Both throw here. Only the exact text 1 counts as supported.
        Return vDictTable("Supported") = "1"
    End Function
    Public Function GetTableForConnectedRadio(ByVal tier As Types.Itier, ByVal table As String) As Dictionary(Of String, String) Implements Types.IcalParameters.GetTableForConnectedRadio

        Dim strBand As String = String.Empty
        Dim strHWID As String = String.Empty
        Dim strHWVers As String = String.Empty
        Dim strRadioOption As String = String.Empty
        Dim strSubModelDesignation As String = String.Empty
        Dim intHardwareVersion As Short
        Dim vVector As Types.IRadioInfo

        vVector = tier.Messenger.GetLastDecodedConfigData
        strBand = vVector.BandDescription
        strHWVers = vVector.HardwareRevision
        strHWID = vVector.TierName
        strRadioOption = vVector.RadioOption
        ' Model matching uses this HardwareIdString. TierName is only checked for being non-empty.
        strSubModelDesignation = vVector.HardwareIdString
        vVector = Nothing

        If Not String.IsNullOrEmpty(strHWVers) Then
            If Not String.IsNullOrEmpty(strHWID) Then
                If Not String.IsNullOrEmpty(strBand) Then
                    If Not String.IsNullOrEmpty(strRadioOption) Then
                        ' CType throws on text that is not numeric or lies outside Short range.
                        ' The 0 to 9999 limit is enforced later, in IsMatch.
                        intHardwareVersion = CType(strHWVers, Short)
                    Else
                        Err.Raise(0, Nothing, TerminalSupportSoftwareResources.NotTranslated.cal_InvalidValuesFromConnectedRadio)
                    End If
                Else
                    Err.Raise(0, Nothing, TerminalSupportSoftwareResources.NotTranslated.cal_InvalidValuesFromConnectedRadio)
                End If
            Else
                Err.Raise(0, Nothing, TerminalSupportSoftwareResources.NotTranslated.cal_InvalidValuesFromConnectedRadio)
            End If
        Else
            Err.Raise(0, Nothing, TerminalSupportSoftwareResources.NotTranslated.cal_InvalidValuesFromConnectedRadio)
        End If

        Return GetTable(strBand, strSubModelDesignation, intHardwareVersion, table, strRadioOption)

    End Function

    Public Function GetTable(ByVal band As String, _
                      ByVal hardwareId As String, _
                      ByVal harwdareVersion As Short, _
                      ByVal table As String, _
                      ByVal radioOption As String, _
                      Optional ByVal printTable As Boolean = False) As Dictionary(Of String, String) Implements Types.IcalParameters.GetTable

        Dim matchingParameters As New List(Of clsCalibrationParameter)
        Dim matchingTable As New Dictionary(Of String, String)
        Dim currentTable As ComVectorLib1.VString = Nothing

        If printTable Then
            currentTable = New ComVectorLib1.VString()
            currentTable.Sorted = True
        End If

        ' Get all parameters for the given radio
        For Each parameter As clsCalibrationParameter In _parameters
            ' IsMatch raises on empty input or an unset entry, so one bad value aborts the whole
            ' lookup.
            If parameter.IsMatch(band, hardwareId, harwdareVersion, table, radioOption) Then
                matchingParameters.Add(parameter)
            End If
        Next

        ' Determine the most specific value for each parameter
        For Each highCandidate As clsCalibrationParameter In matchingParameters
            Dim isHighest As Boolean = True

            For Each lowCandidate As clsCalibrationParameter In matchingParameters
                If highCandidate.GetParameterName = lowCandidate.GetParameterName Then
                    If highCandidate.GetWeighting < lowCandidate.GetWeighting Then
                        isHighest = False
                    End If
                End If
            Next

            If isHighest AndAlso Not matchingTable.ContainsKey(highCandidate.GetParameterName) Then
                ' Add parameter with most specific value
                If printTable Then
                    currentTable.Add(highCandidate.GetParameterName())
                End If
                matchingTable.Add(highCandidate.GetParameterName, highCandidate.GetValue)
            End If

        Next

        If printTable Then
            For lngC As Integer = 0 To currentTable.Count - 1
            Next
        End If

        If matchingTable.Count > 0 Then
            Return matchingTable
        Else
            ' Callers get Nothing rather than an empty dictionary when nothing matches.
            Return Nothing
        End If

    End Function

#End Region

#Region " Auxiliary functions "

    ''' <summary>
    ''' Reads filename.dat. Only CR LF separates lines, ';' starts a comment, and [name] starts a
    ''' table. Key lines set the filters for the data lines that follow them.
    ''' </summary>
    Private Sub LoadFile(ByVal sourceDatPath As String, ByVal filename As String)

        Dim strHexRecord() As String
        Dim intStartingAddr As Short
        Dim intNumWords As Short
        Dim intLineIndex As Integer
        Dim intStringPos As Integer
        Dim strBand As String = String.Empty
        Dim strHWID As String = String.Empty
        Dim strTableName As String = String.Empty
        Dim strParameterName As String
        Dim strParameterValue As String
        Dim strModels As String
        Dim strLine As String = String.Empty
        Dim strIniFile As String = String.Empty
        Dim strFileText As String = String.Empty

        strParameterName = String.Empty
        strParameterValue = String.Empty
        strModels = String.Empty

        strIniFile = GetDataPath(sourceDatPath, filename & ".dat")

        ' retrieve the contents of the file
        strFileText = ReadTextFile(strIniFile)

        ' split into array of lines
        strHexRecord = SplitString(strFileText, vbCrLf, -1, CompareMethod.Binary)

        ' process file
        For intLineIndex = 0 To VB6ArrayMethods.UBound6(strHexRecord, 1)

            ' load line and remove comment string
            strLine = strHexRecord(intLineIndex)
            intStringPos = InStr(strLine, ";")

            ' check for rest of complete line comment
            If intStringPos = 1 Then

                strLine = String.Empty

                ' check for partial line comment
            ElseIf intStringPos <> 0 Then

                ' Text from the first ';' on is dropped, so a value cannot contain ';'.
                strLine = Mid(strLine, 1, intStringPos - 1)

            End If

            ' If a new table name (section) is found, save it
            If Left(strLine, 1) = "[" Then

                strTableName = Trim(Replace(Replace(strLine, "[", ""), "]", ""))

                ' initialize variables at beginning of each table
                strModels = String.Empty
                ' The radio option goes back to Default, so a table without RadioOptions suits
                ' every radio.
                strHWID = "Default"
                strBand = String.Empty
                ' Reset to -1, so a data line placed before HWversStart, HWversStop, Bands or
                ' Models in the same table fails validation in SetParameterInformation.
                intStartingAddr = -1
                intNumWords = -1

            Else

                ' for bands, models, hardware versions and radio options
                If InStr(UCase(strLine), UCase(INI_BANDS)) > 0 Then

                    ' A key is recognised when its word appears anywhere in the line, in any case.
                    ' A data line whose name or value contains Bands, Models and so on is read as
                    ' that key instead. Without '=', the whole line is taken.
                    strBand = Trim(Mid(strLine, InStr(strLine, "=") + 1))

                ElseIf InStr(UCase(strLine), UCase(INI_MODELS)) > 0 Then

                    strModels = Trim(Mid(strLine, InStr(strLine, "=") + 1))

                ElseIf InStr(UCase(strLine), UCase(INI_HW_VERSION_START)) > 0 Then

                    ' Throws if the text after '=' is not numeric.
                    intStartingAddr = CType(Trim(Mid(strLine, InStr(strLine, "=") + 1)), Short)

                ElseIf InStr(UCase(strLine), UCase(INI_HW_VERSION_STOP)) > 0 Then

                    intNumWords = CType(Trim(Mid(strLine, InStr(strLine, "=") + 1)), Short)

                ElseIf InStr(UCase(strLine), UCase(INI_RADIO_OPTIONS)) > 0 Then

                    strHWID = Trim(Mid(strLine, InStr(strLine, "=") + 1))

                ElseIf VB6Methods.Len6(Trim(strLine)) <> 0 Then

                    ' check if this is data
                    If InStr(UCase(strLine), "=") > 0 Then

                        ' find name of parameter
                        strParameterName = Trim(Mid(strLine, 1, InStr(strLine, "=") - 1))

                        ' Find value of parameter
                        strParameterValue = Trim(Mid(strLine, InStr(strLine, "=") + 1))


                        ' The name is the text before the first '=' and the value is everything
                        ' after it, so values may contain '='. A data line before any table header
                        ' has an empty table name and is rejected.
                        Dim parameter As New clsCalibrationParameter
                        ' set parameter information
                        parameter.SetParameterInformation(strTableName, strParameterName, strBand, strModels, intStartingAddr, intNumWords, strHWID, strParameterValue, filename)
                        _parameters.Add(parameter)
                    Else

                        ' Any non-blank line without '=' that is not a key line ends the load with
                        ' an error.
                        Err.Raise(0, Nothing, TerminalSupportSoftwareResources.NotTranslated.cal_InvalidParametersFileFormat)

                    End If

                End If

            End If

        Next

    End Sub

#End Region

End Class
