Imports System.IO
Imports System.Text
Imports DorteTia.VB6Library
Imports Xunit

''' <summary>
''' VB6TextStream opened for writing, appending and reading, as FileSystemObject does.
''' </summary>
Public Class TextStreamModesTests

    <Fact>
    Public Sub OpenTextFile_TruncatesWritesUnicodeAndEndsTheLastLine()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
        Try
            File.WriteAllText(path, "a longer old text")
            Dim writer As New VB6TextStream()
            ' ForWriting truncates the file: the longer old text is gone and only "new" remains.
            writer.OpenTextFile(path, Scripting.IOMode.ForWriting)
            writer.Write("new")
            writer.Close()
            Assert.Equal("new", File.ReadAllText(path))

            writer = New VB6TextStream()
            ' TristateTrue writes UTF-16 little-endian text preceded by its byte order mark, which
            ' are the bytes Encoding.Unicode gives.
            writer.OpenTextFile(path, Scripting.IOMode.ForWriting, False, Scripting.Tristate.TristateTrue)
            writer.Write("ab")
            writer.Close()
            Assert.Equal(Encoding.Unicode.GetPreamble().Concat(Encoding.Unicode.GetBytes("ab")).ToArray(), File.ReadAllBytes(path))

            File.WriteAllText(path, "xy")
            Dim reader As New VB6TextStream()
            reader.OpenTextFile(path)
            ' Read(2) takes exactly two characters. The file has no line break, so the end of the
            ' file also counts as the end of the line.
            Assert.Equal("xy", reader.Read(2))
            Assert.True(reader.AtEndOfLine)
            reader.Close()
        Finally
            File.Delete(path)
        End Try
    End Sub

End Class
