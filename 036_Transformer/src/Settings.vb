Imports System.IO

''' <summary>
''' The engine's settings (the serial port, safe mode, the read/write protection options, the
''' language), kept as "name=value" lines in the user's application data folder. The boolean
''' settings that the hosts parse start as "False".
''' </summary>
Friend NotInheritable Class Settings

    Private Shared ReadOnly Defaults As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"SafeBaudRate", "False"},
        {"SafeBaudRateValue", "19200"},
        {"DisplayReadWriteProtection", "False"},
        {"OnlyProgramProtectedRadios", "False"},
        {"RestrictToReadWriteProtectedTerminals", "False"},
        {"WarnIfKeyIsNearExpiryOrLowOnRemaining", "False"}
    }

    Private ReadOnly _values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _fileName As String

    Public Sub New()
        _fileName = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Transformer", "settings.txt")
        If File.Exists(_fileName) Then
            For Each line In File.ReadAllLines(_fileName)
                Dim separator = line.IndexOf("="c)
                If separator > 0 Then
                    _values(line.Substring(0, separator)) = line.Substring(separator + 1)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The saved value; else the setting's own default; else defaultValue.
    ''' </summary>
    Public Function GetValue(name As String, defaultValue As String) As String
        Dim value As String = Nothing
        If _values.TryGetValue(name, value) Then
            Return value
        End If
        If Defaults.TryGetValue(name, value) AndAlso String.IsNullOrEmpty(defaultValue) Then
            Return value
        End If
        Return If(defaultValue, String.Empty)
    End Function

    Public Sub SetValue(name As String, value As Object)
        _values(name) = Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
        Directory.CreateDirectory(Path.GetDirectoryName(_fileName))
        File.WriteAllLines(_fileName, _values.Select(Function(v) v.Key & "=" & v.Value).ToArray())
    End Sub

End Class
