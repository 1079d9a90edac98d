Imports System.IO
Imports System.Windows.Forms
Imports DorteTia.VB6Library
Imports DorteTia.VB6Library.Events
Imports Xunit

''' <summary>
''' One short test for each family of the library's public classes.
''' </summary>
Public Class LibraryFamiliesTests

    <Fact>
    Public Sub Variant_ArithmeticAndComparisonFollowVB6()
        Dim a As New VB6Variant(5)
        Dim b As New VB6Variant("7")
        ' The string "7" is taken as a number in arithmetic, so 5 + "7" is 12 and 5 - "7" is -2,
        ' not joined text.
        Assert.Equal(12.0, CDbl(a + b))
        Assert.Equal(-2.0, CDbl(a - b))
        ' Comparisons yield a VB6Variant, which CBool turns into a Boolean.
        Assert.True(CBool(a < 6))
        Assert.True(CBool(a = 5))
        Assert.True(VB6Variant.Empty.IsEmpty)
        Assert.True(IsNull6(VB6Variant.Null))
        ' Equal6 treats 5 and "5" as equal. With Null on either side it gives DefaultNullValue6
        ' instead of True or False.
        Assert.Equal(True, Equal6(5, "5"))
        Assert.Equal(DefaultNullValue6, Equal6(Null6, 5))
    End Sub

    <Fact>
    Public Sub FixedStringsAndFormat6()
        Dim fs As New VB6FixedString(5)
        ' A fixed string of 5 pads a shorter value with spaces and cuts a longer one to its first
        ' 5 characters.
        fs.Value = "ab"
        Assert.Equal("ab   ", fs.Value)
        fs.Value = "abcdefg"
        Assert.Equal("abcde", fs.Value)
        Assert.Equal("1234.50", Format6(1234.5, "0.00"))
        ' Format6 of Null gives an empty string.
        Assert.Equal("", Format6(Null6))
    End Sub

    <Fact>
    Public Sub RegExp_TestsReplacesAndExecutes()
        Dim re As New VB6RegExp()
        re.Pattern = "(\d+)-(\d+)"
        ' Global makes Replace act on every match, so both ranges become X.
        re.Global = True
        Assert.True(re.Test("band 136-174"))
        Assert.Equal("band X and X", re.Replace("band 136-174 and 400-470", "X"))
        Dim matches As VB6MatchCollection = CType(re.Execute("136-174 and 400-470"), VB6MatchCollection)
        Assert.Equal(2, matches.Count)
        Assert.Equal("400-470", matches(1).Value)
        ' FirstIndex counts from 0: "136-174 and " holds the 12 characters before the second
        ' match.
        Assert.Equal(12, matches(1).FirstIndex)
    End Sub

    <Fact>
    Public Sub TextStream_WritesAndReadsLines()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
        Try
            Dim writer As New VB6TextStream()
            writer.CreateTextFile(path)
            ' WriteLine ends its line and Write does not, so the file holds "first", a line break
            ' and "second".
            writer.WriteLine("first")
            writer.Write("second")
            writer.Close()

            Dim reader As New VB6TextStream()
            reader.OpenTextFile(path)
            Assert.Equal("first", reader.ReadLine())
            ' After the first line the stream is not yet at its end. ReadAll then returns the
            ' rest, "second", and reaches the end.
            Assert.False(reader.AtEndOfStream)
            Assert.Equal("second", reader.ReadAll())
            Assert.True(reader.AtEndOfStream)
            reader.Close()
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub CheckBoxOnAForm_RaisesClickWithItsValue()
        Using form As New VB6Form()
            Dim check As New VB6SSCheck()
            form.Controls.Add(check)
            Dim clicked As Short = 0
            AddHandler check.Click, Sub(ByRef value As Short) clicked = value
            form.Show()
            Application.DoEvents()
            ' Setting Value raises Click at once, with -1 in its value argument.
            check.Value = VBRUN.CheckBoxConstants.vbChecked
            Assert.Equal(-1S, clicked)
            ' GetComponentContainer finds the form the check box was added to.
            Assert.Same(form, VB6Utils.GetComponentContainer(check))
            form.Close()
        End Using
    End Sub

End Class
