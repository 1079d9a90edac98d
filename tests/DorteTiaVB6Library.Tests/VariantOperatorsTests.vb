Imports DorteTia.VB6Library
Imports Xunit

''' <summary>
''' Date arithmetic and the logical and arithmetic operators of VB6Variant on Empty, Currency and
''' Integer values, as in VB6.
''' </summary>
Public Class VariantOperatorsTests

    <Fact>
    Public Sub DateArithmetic_KeepsTheTimeAndTakesCurrencyAndFractions()
        Dim morning As New VB6Variant(New Date(1900, 1, 1, 6, 0, 0))
        Dim start As New VB6Variant(New Date(2000, 1, 1))
        ' Dates count days from 30 December 1899, so 1 January 1900 is day 2, and 6:00 adds a
        ' quarter day: 2.25.
        Assert.Equal(2.25, morning.ToNumber())
        ' Adding that date adds 2.25 days, so 1 January 2000 becomes 3 January at 6:00. A Currency
        ' 2 adds two days and the text 1.5 adds a day and a half.
        Assert.Equal(New Date(2000, 1, 3, 6, 0, 0), CDate((start + morning).Value))
        Assert.Equal(New Date(2000, 1, 3), CDate((start + New VB6Variant(2D)).Value))
        Assert.Equal(New Date(2000, 1, 2, 12, 0, 0), CDate((start + CStr(1.5)).Value))
    End Sub

    <Fact>
    Public Sub EmptyAndIntegerOperands_GiveVB6Numbers()
        Dim empty As VB6Variant = VB6Variant.Empty
        ' Empty acts as 0, so Not Empty is -1. Also, Not 40000 is -40001 bitwise, Empty times 3 is
        ' 0, Empty ^ 0 is 1, and 6 Or -1 is -1.
        Assert.Equal(-1, CInt((Not empty).Value))
        Assert.Equal(-40001, CInt((Not New VB6Variant(40000)).Value))
        Assert.Equal("0", (empty * CByte(3)).ToString())
        Assert.Equal(1.0, CDbl((empty ^ 0).Value))
        Assert.Equal("-1", (New VB6Variant(6) Or -1).ToString())
    End Sub

End Class
