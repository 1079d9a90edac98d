Imports DorteTia.VB6Library
Imports Xunit

''' <summary>
''' The functions that the tier parts call: IsArray6, UBound6, LBound6, Len6, Abs6 and ByVal6, on
''' arrays, strings and Variants, as the callers use them.
''' </summary>
Public Class CalledFunctionsTests

    <Fact>
    Public Sub IsArray6_TellsArraysFromOtherValues()
        Dim names() As String = {"a", "b"}
        Dim boxed As Object = names
        Dim notAssigned As Object = Nothing
        ' Both a typed array and the same array held in an Object count as arrays, as do a
        ' VB6Variant that wraps an array and a boxed VB6Array. Nothing, a string and a Variant
        ' holding a string do not.
        Assert.True(IsArray6(names))
        Assert.True(IsArray6(boxed))
        Assert.True(IsArray6(New VB6Variant(New Integer() {1, 2})))
        Assert.True(IsArray6(CObj(New VB6Array(Of Integer)(1, 3))))
        Assert.False(IsArray6(notAssigned))
        Assert.False(IsArray6(CObj("abc")))
        Assert.False(IsArray6(New VB6Variant("abc")))
    End Sub

    <Fact>
    Public Sub Bounds_OfArraysVariantsAndNonZeroBasedArrays()
        ' VB declares upper bounds, so grid runs from 0 to 3 in dimension 1 and from 0 to 5 in
        ' dimension 2. UBound6 without a dimension reads dimension 1.
        Dim grid(3, 5) As Integer
        Assert.Equal(0, LBound6(grid, 2))
        Assert.Equal(3, UBound6(grid))
        Assert.Equal(5, UBound6(grid, 2))

        Dim v As New VB6Variant(New String() {"x", "y", "z"})
        Assert.Equal(0, LBound6(v))
        Assert.Equal(2, UBound6(v))

        ' A VB6Array keeps the lower bound it was made with, here 1 to 10.
        Dim oneBased As New VB6Array(Of Short)(1, 10)
        Assert.Equal(1, LBound6(oneBased))
        Assert.Equal(10, UBound6(oneBased))
    End Sub

    <Fact>
    Public Sub Bounds_RaiseTheVB6Errors()
        Dim erased As Object = Nothing
        ' Besides throwing, the functions set Err.Number to the VB6 code: 9, Subscript out of
        ' range, for an unassigned array, and 13, Type mismatch, for a value that is not an array.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() UBound6(erased))
        Assert.Equal(9, Err.Number)
        ex = Assert.ThrowsAny(Of Exception)(Function() LBound6(CObj(42)))
        Assert.Equal(13, Err.Number)
    End Sub

    <Fact>
    Public Sub Len6_CountsCharactersOfStringsVariantsAndFixedStrings()
        Dim missing As String = Nothing
        Assert.Equal(17, Len6("CUSTOMFREQUENCIES"))
        ' A string that is Nothing, like an unassigned Object, has length 0 rather than failing.
        Assert.Equal(0, Len6(missing))
        Assert.Equal(0, Len6(CObj(Nothing)))
        Assert.Equal(4, Len6(CObj("abcd")))
        Assert.Equal(3, Len6(New VB6Variant("123")))
        ' A fixed-length string reports its declared length even before any value is assigned.
        Assert.Equal(8, Len6(New VB6FixedString(8)))
    End Sub

    <Fact>
    Public Sub Abs6_OfNumbersNumericTextAndVariants()
        Assert.Equal(75, Abs6(-75))
        Assert.Equal(2.5, Abs6("-2.5"))
        ' True is -1 in VB6, so its absolute value is 1. Null raises error 94, Invalid use of
        ' Null.
        Assert.Equal(1, Abs6(True))
        Assert.Equal(4.0, CDbl(Abs6(New VB6Variant(-4))))
        Assert.Equal(12.5, CDbl(Abs6(CObj(-12.5))))
        Assert.ThrowsAny(Of Exception)(Function() Abs6(Null6))
        Assert.Equal(94, Err.Number)
    End Sub

    ''' <summary>
    ''' This is a property, so ByVal6 is handed a value read through a getter rather than a
    ''' variable.
    ''' </summary>
    Private Property Channel As Integer = 7

    <Fact>
    Public Sub ByVal6_ReturnsTheValueWithItsType()
        Assert.Equal(7, VB6SpecialMethods.ByVal6(Channel))
        Assert.IsType(Of Short)(ByVal6(CShort(3)))
        Assert.Equal("TM9000", ByVal6("TM9000"))
    End Sub

    <Fact>
    Public Sub CloneArray6_CopiesTheArray()
        Dim keys() As Integer = {1, 2, 3}
        Dim copy() As Integer = VBMigrationPartner_Support.CloneArray6(keys, False)
        ' Changing the copy leaves keys untouched, so CloneArray6 gives a separate array and not
        ' the same reference.
        copy(0) = 9
        Assert.Equal(1, keys(0))
        Assert.Equal(New Integer() {9, 2, 3}, copy)
    End Sub

End Class
