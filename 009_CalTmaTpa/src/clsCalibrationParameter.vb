Option Strict On
Option Explicit On

Imports Types
Imports XpaCore.CommonGlobals
Imports DorteTia.VB6Library

''' <summary>
''' One entry from a parameter file: a name and value in a table, plus the bands, models, hardware
''' version range and radio options it applies to. The matching and getter functions raise until
''' SetParameterInformation has run.
''' </summary>
Friend Class clsCalibrationParameter

#Region " Constants "

    Private Const cCALPARM_DEFAULT As String = "Default"

#End Region

#Region " Private member data "

    Private mstrParameterName As String = String.Empty
    Private mstrParameterTable As String = String.Empty
    Private mintHWVersionStart As Short = -1
    Private mintHWVersionStop As Short = -1
    Private mstrSupportedBands As String = String.Empty
    Private mvstrSupportedModels As ComVectorLib1.VString
    Private mstrSupportedRadioOptions As String = String.Empty
    Private mlngWeighting As Integer = -1
    Private mstrValue As String = String.Empty
    Private _filename As String = String.Empty
#End Region

#Region " Public functions "

    ''' <summary>
    ''' The table must match ignoring case and outer spaces, and the hardware version must fall in
    ''' the start to stop range, both ends included. Only then are band, model and radio option
    ''' tested.
    ''' </summary>
    Public Function IsMatch(ByVal strBand As String, _
                ByVal strHWID As String, _
                   ByVal intHardwareVersion As Short, _
                   ByVal strTable As String, _
                   ByVal strRadioOption As String) As Boolean

        ' initialize return flag
        Dim bolValid As Boolean

        bolValid = False

        ' validate input
        If strTable = "" Or intHardwareVersion < 0 Or intHardwareVersion > 9999 _
            Or strBand = "" Or strHWID = "" Or mstrParameterTable = "" Or mstrValue = "" _
            Or mintHWVersionStart = -1 Or mintHWVersionStop = -1 Or mstrSupportedBands = "" _
            Or mvstrSupportedModels Is Nothing Or mstrSupportedRadioOptions = "" Then

            bolValid = False
            ' Any empty or unset field, or a version outside 0 to 9999, raises rather than
            ' returning False.
            Err.Raise(0, "clsCalibrationParameter.IsMatch", "Invalid data")

        End If

        ' check for appropriate table
        If Trim(UCase(strTable)) = Trim(UCase(mstrParameterTable)) And _
               intHardwareVersion >= mintHWVersionStart And intHardwareVersion <= mintHWVersionStop Then

            ' first check band
            If IsBandDefault() Or InStr(UCase(mstrSupportedBands), "," & UCase(strBand) & ",") > 0 Then

                ' Reached when the band list holds Default or the band as a whole entry. The
                ' enclosing commas keep ",B1," from being found in ",B12,".
                bolValid = True

            End If

            ' model
            If bolValid Then
                ' Unless the model list is default, the hardware ID must match one of the stored
                ' patterns.
                If Not IsModelDefault() And Not IsSupportedModel(strHWID) Then
                    bolValid = False
                End If
            End If

            ' next check radio option
            If bolValid Then
                ' Returning here gives the same result as clearing bolValid. The option must
                ' appear as a whole entry, as with bands.
                If Not IsRadioOptionDefault() And InStr(UCase(mstrSupportedRadioOptions), "," & UCase(strRadioOption) & ",") <= 0 Then
                    'if the radio option is not selected, the parameter is obviously not applicable
                    Return False
                End If
            End If

        End If

        ' return flag
        IsMatch = bolValid

    End Function

    ''' <summary>
    ''' True when Default appears anywhere in the band list, even beside named bands. Such an entry
    ''' matches every band and gets no band weight.
    ''' </summary>
    Public Function IsBandDefault() As Boolean

        ' initialize return flag
        Dim bolDefault As Boolean

        bolDefault = False

        ' validate input
        If mstrSupportedBands = "" Then

            Err.Raise(0, "clsCalibrationParameter.IsBandDefault", TerminalSupportSoftwareResources.NotTranslated.cal_InvalidBand)

        Else

            ' check if this parameter applies to all bands
            If InStr(UCase(mstrSupportedBands), "," & UCase(cCALPARM_DEFAULT) & ",") > 0 Then

                bolDefault = True

            End If

        End If

        ' return flag
        IsBandDefault = bolDefault

    End Function

    ''' <summary>
    ''' The check goes through Like, so a pattern such as * or D* also matches the word Default and
    ''' makes the entry count as default for models.
    ''' </summary>
    Public Function IsModelDefault() As Boolean

        ' initialize return flag
        Dim bolDefault As Boolean

        bolDefault = False

        ' check for valid data
        If mvstrSupportedModels Is Nothing Then

            Err.Raise(0, "clsCalibrationParameter.IsModelDefault", TerminalSupportSoftwareResources.NotTranslated.cal_InvalidModel)

        Else

            ' check if this parameter applies to all models
            If IsSupportedModel(cCALPARM_DEFAULT) Then

                bolDefault = True

            End If

        End If

        ' return flag
        IsModelDefault = bolDefault

    End Function

    Public Function IsRadioOptionDefault() As Boolean

        ' initialize return flag
        Dim bolDefault As Boolean

        bolDefault = False

        ' validate input
        If mstrSupportedRadioOptions = "" Then

            Err.Raise(0, "clsCalibrationParameter.IsRadioOptionDefault", TerminalSupportSoftwareResources.NotTranslated.cal_InvalidRadioOption)

        Else

            ' check if this parameter applies to all radio options
            If InStr(UCase(mstrSupportedRadioOptions), "," & UCase(cCALPARM_DEFAULT) & ",") > 0 Then

                bolDefault = True

            End If

        End If

        ' return flag
        IsRadioOptionDefault = bolDefault

    End Function

    ''' <summary>
    ''' All checks run before any field is set, so a call that raises leaves the object unchanged.
    ''' </summary>
    Public Sub SetParameterInformation(ByVal strTable As String, _
               ByVal strParameterName As String, _
               ByVal strBand As String, _
               ByVal strModel As String, _
               ByVal intHWVersionStart As Short, _
               ByVal intHWVersionStop As Short, _
               ByVal strRadioOption As String, _
               ByRef strValue As String, _
               ByVal filename As String)

        Dim strItems() As String
        Dim intIndex As Integer

        ' validate input
        If strTable = "" Or strParameterName = "" Or strBand = "" Or strModel = "" _
            Or intHWVersionStart < 0 Or intHWVersionStart > 9999 Or intHWVersionStop < 0 _
            Or intHWVersionStop > 9999 Or strValue = "" Then

            Err.Raise(0, "clsCalibrationParameter.SetParameterInformation", TerminalSupportSoftwareResources.NotTranslated.cal_InvalidParameterData)

        End If

        _filename = filename
        mstrParameterTable = strTable
        mstrParameterName = strParameterName
        mintHWVersionStart = intHWVersionStart
        mintHWVersionStop = intHWVersionStop

        ' check for numeric value and convert decimal separator if necessary
        If IsDouble(strValue) Then

            ' strValue is ByRef, so the caller's variable receives the converted text too.
            strValue = Replace(strValue, ".", DecimalSymbol())

        End If

        mstrValue = strValue

        ' set supported band list
        mstrSupportedBands = ","
        strItems = SplitString(strBand, ",", -1, CompareMethod.Binary)
        For intIndex = 0 To VB6ArrayMethods.UBound6(strItems, 1)
            mstrSupportedBands = mstrSupportedBands & Trim(strItems(intIndex)) & ","
        Next

        ' set supported model list
        mvstrSupportedModels = New ComVectorLib1.VString()
        strItems = SplitString(strModel, ",", -1, CompareMethod.Binary)
        For intIndex = 0 To VB6ArrayMethods.UBound6(strItems, 1)
            mvstrSupportedModels.Add(Trim(strItems(intIndex)))
        Next

        ' set supported radio option list
        mstrSupportedRadioOptions = ","
        strItems = SplitString(strRadioOption, ",", -1, CompareMethod.Binary)
        For intIndex = 0 To VB6ArrayMethods.UBound6(strItems, 1)
            mstrSupportedRadioOptions = mstrSupportedRadioOptions & Trim(strItems(intIndex)) & ","
        Next

        ' calculate weighting
        ' Band is given the highest weight factor 4,
        ' model has a weight factor of 2, radio option has the lowest weight factor 1
        mlngWeighting = 0
        ' This must run after the lists are built, because the default checks read them. Band
        ' weight 4 outweighs model plus option, which is 3, so a band-specific entry beats one
        ' specific only in model and option. Results range from 0 to 7.
        If IsBandDefault() = False Then mlngWeighting = mlngWeighting + 4
        If IsModelDefault() = False Then mlngWeighting = mlngWeighting + 2
        If IsRadioOptionDefault() = False Then mlngWeighting = mlngWeighting + 1

    End Sub

    ''' <summary>
    ''' Check if the list of supported models includes the specified hardware ID.
    ''' </summary>
    ''' <param name="strHWID">Hardware ID.</param>
    ''' <returns>True if the list of supported models includes the specified hardware ID; otherwise, false.</returns>
    ''' <remarks>This function supports string comparisons using '*' and '?' (like operator).
    ''' </remarks>
    Private Function IsSupportedModel(ByVal strHWID As String) As Boolean
        Dim i As Integer
        Dim strModel As String = String.Empty

        ' Returns on the first pattern strHWID matches. An empty list never matches.
        For i = 0 To mvstrSupportedModels.Count - 1

            ' get model
            strModel = mvstrSupportedModels(i)

            ' check if model is within the given range or equals to hw id
            If strHWID Like strModel Then

                ' model is supported
                Return True

            End If
        Next

        Return False
    End Function

    Public Function GetValue() As String

        ' initialize return value
        Dim strValue As String

        strValue = String.Empty

        ' validate input
        If mstrValue = "" Then

            Err.Raise(0, "clsCalibrationParameter.GetValue", TerminalSupportSoftwareResources.NotTranslated.cal_InvalidValue)

        Else

            GetValue = mstrValue

        End If

    End Function

    Public Function GetWeighting() As Integer

        ' -1 means SetParameterInformation has not run. After it runs the value is 0 to 7.
        If mlngWeighting = -1 Then
            Err.Raise(0, "clsCalibrationParameter.GetWeighting", TerminalSupportSoftwareResources.NotTranslated.cal_ValueNotSet)
        End If

        Return mlngWeighting

    End Function

    Public Function GetParameterName() As String
        If String.IsNullOrEmpty(mstrParameterName) Then
            Err.Raise(0, "clsCalibrationParameter.GetParameterName", TerminalSupportSoftwareResources.NotTranslated.cal_ValueNotSet)
        End If

        Return mstrParameterName
    End Function
#End Region

#Region " Public properties "

    Public ReadOnly Property Table() As String
        Get
            Table = mstrParameterTable
        End Get
    End Property

    Public ReadOnly Property Filename() As String
        Get
            ' Holds the name passed to LoadFile, without the .dat extension.
            Filename = _filename
        End Get
    End Property


#End Region

End Class
