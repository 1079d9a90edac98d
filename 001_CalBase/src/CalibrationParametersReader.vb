Imports System.IO
Imports CalibrationParameters
Imports Garteno.Utilities
Imports Types
Imports TerminalSupportSoftwareResources

''' <summary>
''' Loads calibration parameter tables once at construction and serves them by hardware ID and
''' revision.
''' </summary>
Public Class CalibrationParametersReader
    Implements IcalParameters

    Private _xmlCalibrationParameters As XmlCalibrationParameters

    Public ReadOnly Property Version As String Implements IcalParameters.Version
        Get
            ' Only generated data carries a parameters version. A hand-written XML file reports
            ' "[XML]" instead.
            Return If(_xmlCalibrationParameters.UsingGeneratedXml, _xmlCalibrationParameters.ParametersVersion, "[XML]")

        End Get
    End Property

    Public Sub New(sourceDatPath As String, filename As String, tryFindXml As Boolean)
        Dim datFilePath As String = XpaCore.GetDataPath(sourceDatPath, filename)

        ' A sibling file with the same base name is used. For example, dir\Params.dat gives
        ' dir\Params.xml.
        Dim xmlFilePath As String = Path.Combine(Path.GetDirectoryName(datFilePath), Path.GetFileNameWithoutExtension(datFilePath) & ".xml")
        Dim loadResult As ValidationResult

        _xmlCalibrationParameters = New XmlCalibrationParameters
        If tryFindXml AndAlso File.Exists(xmlFilePath) Then
            loadResult = _xmlCalibrationParameters.Load(xmlFilePath)
        Else
            Dim reader As New StringReader(XpaCore.ReadTextFile(datFilePath))
            loadResult = _xmlCalibrationParameters.LoadFromGeneratedParameters(reader)
        End If

        ' A failed load throws, so an instance never exists without loaded parameters.
        If Not loadResult.Successful Then
            Throw New ApplicationException("Failed to read calibration parameters: " & loadResult.ErrorMessage)
        End If
    End Sub

    Private Function GetConnectedHardwareIdAndVersion(tier As Itier) As RadioDescription
        Dim radioInfo As IRadioInfo = tier.Messenger.GetLastDecodedConfigData

        ' An empty hardware ID means there is no usable decoded configuration from the radio.
        If String.IsNullOrEmpty(radioInfo.HardwareIdString) Then Throw New ApplicationException(NotTranslated.cal_InvalidValuesFromConnectedRadio)

        Return New RadioDescription(radioInfo)
    End Function

    ''' <summary>
    ''' HardwareId is the text up to the first space, so "XY-12 B" gives "XY-12". Convert.ToUInt32
    ''' throws when the revision is negative or not numeric.
    ''' </summary>
    Private Structure RadioDescription
        Public HardwareId As String
        Public Version As UInteger

        Public Sub New(radioInfo As IRadioInfo)
            Dim hwIdEndIndex As Integer = radioInfo.HardwareIdString.IndexOf(" "c)
            If hwIdEndIndex < 0 Then
                HardwareId = radioInfo.HardwareIdString
            Else
                HardwareId = radioInfo.HardwareIdString.Substring(0, hwIdEndIndex)
            End If
            Version = Convert.ToUInt32(radioInfo.HardwareRevision)
        End Sub
    End Structure

    Public Function GetTableForConnectedRadio(ByVal tier As Itier, ByVal table As String) As Dictionary(Of String, String) Implements IcalParameters.GetTableForConnectedRadio
        Dim foundHardwareId As RadioDescription = GetConnectedHardwareIdAndVersion(tier)

        
        Return _xmlCalibrationParameters.GetTableValues(table, foundHardwareId.HardwareId, foundHardwareId.Version)
    End Function

    Public Function GetTable(ByVal band As String, _
                              ByVal hardwareId As String, _
                              ByVal harwdareVersion As Short, _
                              ByVal table As String, _
                              ByVal radioOption As String, _
                              Optional ByVal printTable As Boolean = False) As Dictionary(Of String, String) Implements IcalParameters.GetTable
        ' "Default" is stored as option "00".
        If radioOption = "Default" Then radioOption = "00"


        Dim combinedHardwareId As String
        ' An ID that already contains "-" is treated as complete, and band and option are ignored.
        ' Otherwise, ID "T9", band "H5" and option "00" give "T9-H500".
        If hardwareId.Contains("-") Then
            Dim endIndex As Integer = hardwareId.IndexOf(" "c)
            If endIndex < 0 Then
                combinedHardwareId = hardwareId
            Else
                combinedHardwareId = hardwareId.Substring(0, endIndex)
            End If
        Else
            combinedHardwareId = hardwareId & "-" & band & radioOption
        End If

        ' A negative version throws OverflowException.
        Return _xmlCalibrationParameters.GetTableValues(table, combinedHardwareId, Convert.ToUInt32(harwdareVersion))
    End Function


    Public Function IsConnectedRadioSupported(ByVal tier As Itier) As Boolean Implements IcalParameters.IsConnectedRadioSupported
        Dim foundHardwareId As RadioDescription = GetConnectedHardwareIdAndVersion(tier)
        ' The minimum and maximum are both the radio's own revision, so the radio is supported
        ' only if a supported range contains that exact ID and revision.
        Dim requiredHardware As New CalibrationParameters.Hardware(foundHardwareId.HardwareId, foundHardwareId.Version, foundHardwareId.Version)

        Return _xmlCalibrationParameters.SupportedHardwares.Any(Function(supported) requiredHardware.IsContainedBy(supported))
    End Function
End Class
