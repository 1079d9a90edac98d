Imports System.Drawing
Imports DorteTia.VB6Library
Imports Xunit

''' <summary>
''' Colour and picture conversions of VBMigrationPartner_Support.
''' </summary>
Public Class SupportConversionsTests

    <Fact>
    Public Sub FromOleColor6_TakesASystemColourHeldInALong()
        ' With its L suffix this literal is a positive Long, while &H8000000F alone is a negative
        ' Integer. Both must give the same system colour.
        Dim buttonFace As Long = &H8000000FL
        Assert.Equal(FromOleColor6(&H8000000F).ToArgb(), FromOleColor6(buttonFace).ToArgb())
        ' OLE colours keep red in the low byte, so 255 is pure red.
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), FromOleColor6(255L).ToArgb())
    End Sub

    <Fact>
    Public Sub Pictures_ReportTheirTypeAndConvertToIcons()
        Using bmp As New Bitmap(16, 16)
            Assert.Equal(VBRUN.PictureTypeConstants.vbPicTypeBitmap, GetPictureType6(bmp))
            ' The icon keeps the bitmap's 16-pixel width.
            Using ico As Icon = BitmapToIcon6(bmp)
                Assert.Equal(16, ico.Width)
            End Using
        End Using
    End Sub

End Class
