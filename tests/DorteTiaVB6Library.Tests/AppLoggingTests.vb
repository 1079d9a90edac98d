Imports System.IO
Imports DorteTia.VB6Library
Imports Xunit

''' <summary>
''' App6.LogEvent writing to a log file.
''' </summary>
Public Class AppLoggingTests

    <Fact>
    Public Sub LogEvent_WritesTheApplicationTitleToTheFile()
        ' A new file name in the temp folder for each run, so no earlier log can be read back.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".log")
        Try
            App6.StartLogging(path, 2)
            App6.LogEvent("channel saved")
            Dim line As String = File.ReadAllText(path)
            ' The entry names the application by App6.Title, followed by its thread id. The log
            ' file's own path must not appear in it.
            Assert.Contains(" Application " & App6.Title & ": Thread ID: ", line)
            Assert.DoesNotContain(path, line)
        Finally
            ' Runs even when an assertion fails, so the temp file is removed either way.
            File.Delete(path)
        End Try
    End Sub

End Class
