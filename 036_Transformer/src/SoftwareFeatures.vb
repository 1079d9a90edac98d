Imports Garteno.XpaPublicInterface
Imports Resources = TerminalSupportSoftwareResources.Properties.Resources

''' <summary>
''' What a software feature enabler (licence key) file's name tells: the feature, the licence's
''' sequence number and the radio it is for.
''' </summary>
<Serializable()>
Public Class SoftwareFeatureFileName
    Implements ISoftwareFeatureFileName

    Public Sub New(featureCode As Byte, sequenceNumber As Byte, terminalSerialNumber As String)
        Me.FeatureCode = featureCode
        Me.SequenceNumber = sequenceNumber
        Me.TerminalSerialNumber = terminalSerialNumber
    End Sub

    Public ReadOnly Property FeatureCode As Byte Implements ISoftwareFeatureFileName.FeatureCode
    Public ReadOnly Property SequenceNumber As Byte Implements ISoftwareFeatureFileName.SequenceNumber
    Public ReadOnly Property TerminalSerialNumber As String Implements ISoftwareFeatureFileName.TerminalSerialNumber
End Class

''' <summary>
''' The software feature enablers: licence key files sent to the radio, and the features the
''' radio has. The format of a licence key file (its name, and the licence code it holds) is not
''' in this program: every file is refused as an invalid licence key, so no feature is enabled
''' from one.
''' </summary>
Public Class SfeProcessor

    Private ReadOnly _engine As clsTransformer

    Friend Sub New(engine As clsTransformer)
        _engine = engine
    End Sub

    ''' <summary>
    ''' Enables the features of each licence key file at path (a file, or the files of a folder);
    ''' with continueAfterError the files after a refused one are still tried. A file is read
    ''' (ExtractAndValidateSoftwareFeatureEnablerFileContent) before its licence can go to the
    ''' radio, so each is refused here.
    ''' </summary>
    Public Function EnableFeatures(path As String, continueAfterError As Boolean) As ValidationResult
        Dim files = If(IO.Directory.Exists(path), IO.Directory.GetFiles(path), {path})
        Dim errors As New List(Of String)
        For Each file In files
            Try
                ExtractAndValidateSoftwareFeatureEnablerFileContent(file)
            Catch ex As SoftwareFeatureEnablerException
                errors.Add(ex.Message)
                If Not continueAfterError Then
                    Exit For
                End If
            End Try
        Next
        Return If(errors.Any(), ValidationResult.Failure(String.Join(Environment.NewLine, errors)), ValidationResult.Success())
    End Function

    ''' <summary>
    ''' The tier's features the radio has enabled; serialNumber is the radio's.
    ''' </summary>
    Public Function ReadEnabledFeatures(<Runtime.InteropServices.Out()> ByRef serialNumber As Integer) As IEnumerable(Of SoftwareFeatureEnabler)
        serialNumber = 0
        Dim features = _engine.EnabledFeatures(serialNumber)
        If features Is Nothing Then
            Throw New IO.IOException(Resources.UnableToReadTheLicensingInformationFromTheRadio)
        End If
        Return features
    End Function

    ''' <summary>
    ''' Every feature of the tier; serialNumber is the radio's.
    ''' </summary>
    Public Function ReadAllFeatures(<Runtime.InteropServices.Out()> ByRef serialNumber As Integer) As IEnumerable(Of SoftwareFeatureEnabler)
        serialNumber = 0
        If _engine.EnabledFeatures(serialNumber) Is Nothing Then
            Throw New IO.IOException(Resources.UnableToReadTheLicensingInformationFromTheRadio)
        End If
        Return DirectCast(_engine, Itransformer).GetSoftwareFeatures(False)
    End Function

    Public Function ValidateSoftwareFeatureEnabler(path As String) As ISoftwareFeatureFileName
        Return Parse(path)
    End Function

    ''' <summary>
    ''' What the file's name tells; the name's format is not in this program either, so the file
    ''' is refused.
    ''' </summary>
    Public Function Parse(path As String) As SoftwareFeatureFileName
        Throw New SoftwareFeatureEnablerException(String.Format("{0}: {1}", IO.Path.GetFileName(path), Resources.SFE_InvalidLicenceKey))
    End Function

    ''' <summary>
    ''' The six values of the licence key file; its format is not in this program, so the file is
    ''' refused.
    ''' </summary>
    Public Function ExtractAndValidateSoftwareFeatureEnablerFileContent(path As String) As String()
        Throw New SoftwareFeatureEnablerException(String.Format("{0}: {1}", IO.Path.GetFileName(path), Resources.SFE_InvalidLicenceKey))
    End Function

End Class
