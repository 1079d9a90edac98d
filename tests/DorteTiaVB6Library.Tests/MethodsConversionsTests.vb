Imports DorteTia.VB6Library
Imports Xunit

''' <summary>
''' CDate6, StrConv6 and FileDateTime6 on the inputs VB6 takes.
''' </summary>
Public Class MethodsConversionsTests

    <Fact>
    Public Sub Conversions_TakeDayCountsByteArraysAndRootedFolders()
        Assert.Equal(New Date(1900, 1, 1, 12, 0, 0), CDate6(2.5))
        Assert.Equal("AB", StrConv6(StringToByteArray6("ab"), VBA.VbStrConv.vbUpperCase))
        Dim folder As String = IO.Path.GetTempPath()
        Assert.Equal(IO.Directory.GetCreationTime(folder), FileDateTime6(folder))
    End Sub

End Class
