Imports System.IO
Imports Transformer
Imports Xunit

' The engine keeps process-wide state (the data provider's messenger, the radio link): the tests
' run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The engine as a host starts it on the data files beside the tests, its settings in a folder of
''' its own; every message it raises is kept, and a question is answered from Answers (Yes when
''' empty), a change of tier with ChangeTier.
''' </summary>
Friend NotInheritable Class Host
    Implements IDisposable

    Public ReadOnly Engine As clsTransformer
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of MsgBoxResult)
    Public ChangeTier As Boolean = True

    Shared Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "Transformer.Tests"))
    End Sub

    Sub New(Optional tierName As String = Nothing)
        Engine = New clsTransformer(String.Empty, "1.0")
        AddHandler Engine.GeneralDialog, AddressOf Answer
        AddHandler Engine.ChangeToTier, Sub(sender, e) e.Result = ChangeTier
        If Not Transformer.RequestTierChange(tierName, False, True) Then
            Throw New InvalidOperationException(tierName)
        End If
    End Sub

    Public ReadOnly Property Transformer As Itransformer
        Get
            Return Engine
        End Get
    End Property

    Private Sub Answer(sender As Object, e As UserNotificationEventArgs)
        Messages.Add(e.Prompt)
        If (e.Style And MsgBoxStyle.YesNo) = MsgBoxStyle.YesNo Then
            e.Answer = If(Answers.Count > 0, Answers.Dequeue(), MsgBoxResult.Yes)
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Engine.Dispose()
    End Sub
End Class

Friend Module Files

    Public ReadOnly DataFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data")

    ''' <summary>A new path in a folder of the tests'.</summary>
    Public Function TempFile(extension As String) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "Transformer.Tests")
        Directory.CreateDirectory(folder)
        Return Path.Combine(folder, Guid.NewGuid().ToString("N") & "." & extension)
    End Function

End Module

''' <summary>The radio stand-in (stubs/RadioStandIn), started for one test on its own pseudo-terminal.</summary>
Friend NotInheritable Class RadioStandIn
    Implements IDisposable

    Private ReadOnly _process As Process

    Sub New(Optional options As String = "")
        Dim program = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RadioStandIn.exe")
        _process = Process.Start(New ProcessStartInfo("mono", """" & program & """ " & options) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        Port = _process.StandardOutput.ReadLine()
    End Sub

    Public ReadOnly Property Port As String

    Public Sub Dispose() Implements IDisposable.Dispose
        _process.Kill()
        _process.WaitForExit()
        _process.Dispose()
    End Sub
End Class
