Imports DorteTia.VB6Library
Imports Xunit

''' <summary>
''' The library's internal helpers in Functions.
''' </summary>
Public Class FunctionsHelpersTests

    <Fact>
    Public Sub Helpers_RemoveOnlyMatchesKeepTheSubstringAndTypeTheirZeros()
        Dim names As New Dictionary(Of Integer, String) From {{0, "zero"}, {1, "one"}}
        ' No entry has the value "two", so the call returns False and the dictionary keeps both
        ' entries.
        Assert.False(Functions.RemoveDictionaryValue(names, "two"))
        Assert.Equal(2, names.Count)
        ' The entry whose value matches is removed, leaving only key 0.
        Assert.True(Functions.RemoveDictionaryValue(names, "one"))
        Assert.Equal({0}, names.Keys)
        ' The substring itself is kept: "x=5" gives "=5".
        Assert.Equal("=5", Functions.DeleteBeforeSubstring("x=5", "="))
        ' The default for Double comes back typed as Double.
        Assert.IsType(Of Double)(Functions.GetDefaultValue(GetType(Double)))
    End Sub

End Class
