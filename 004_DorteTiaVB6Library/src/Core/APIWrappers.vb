''' <summary>
''' The few system services that this library's controls ask for, done with the framework instead
''' of Windows API calls.
''' </summary>
Public Module APIWrappers

    ''' <summary>
    ''' Plays a .wav file without waiting for it to end.
    ''' </summary>
    Public Sub PlayWaveFile(ByVal soundFile As String)
        If String.IsNullOrEmpty(soundFile) Then Return
        Dim player As New System.Media.SoundPlayer(soundFile)
        player.Play()
    End Sub

    ''' <summary>
    ''' True when b starts a two-byte character in the ANSI code page.
    ''' </summary>
    Public Function IsDBCSLeadingByte(ByVal b As Byte) As Boolean
        Dim enc As System.Text.Encoding = System.Text.Encoding.Default
        If enc.IsSingleByte OrElse b < &H80 Then Return False
        Return enc.GetCharCount(New Byte() {b, &H40}) = 1
    End Function

    ''' <summary>
    ''' Opens a help file at a keyword (cdlHelpKey, cdlHelpPartialKey).
    ''' </summary>
    Public Sub WinHelpShow(ByVal hwnd As IntPtr, ByVal command As Short, ByVal helpFile As String, ByVal key As String)
        Help.ShowHelp(Control.FromHandle(hwnd), helpFile, HelpNavigator.KeywordIndex, key)
    End Sub

    ''' <summary>
    ''' Opens a help file at a context number, or at its contents when the command is another.
    ''' </summary>
    Public Sub WinHelpShow(ByVal hwnd As IntPtr, ByVal command As Short, ByVal helpFile As String, ByVal context As Integer)
        If command = MSComDlg.HelpConstants.cdlHelpContext OrElse command = MSComDlg.HelpConstants.cdlHelpContextPopup Then
            Help.ShowHelp(Control.FromHandle(hwnd), helpFile, HelpNavigator.TopicId, context.ToString())
        Else
            Help.ShowHelp(Control.FromHandle(hwnd), helpFile, HelpNavigator.TableOfContents)
        End If
    End Sub

End Module

''' <summary>
''' Exposes the conversions between .NET fonts and pictures and their OLE (IFont, IPicture)
''' forms that AxHost keeps for derived classes.
''' </summary>
Public NotInheritable Class AxHostSupport
    Inherits AxHost

    Private Sub New()
        MyBase.New("00000000-0000-0000-0000-000000000000")
    End Sub

    Public Shared Shadows Function GetFontFromIFontDisp(ByVal font As Object) As Font
        Return AxHost.GetFontFromIFontDisp(font)
    End Function

    Public Shared Shadows Function GetIFontDispFromFont(ByVal font As Font) As Object
        Return AxHost.GetIFontDispFromFont(font)
    End Function

    Public Shared Shadows Function GetFontFromIFont(ByVal font As Object) As Font
        Return AxHost.GetFontFromIFont(font)
    End Function

    Public Shared Shadows Function GetIFontFromFont(ByVal font As Font) As Object
        Return AxHost.GetIFontFromFont(font)
    End Function

    Public Shared Shadows Function GetPictureFromIPicture(ByVal picture As Object) As Image
        Return AxHost.GetPictureFromIPicture(picture)
    End Function

    Public Shared Shadows Function GetPictureFromIPictureDisp(ByVal picture As Object) As Image
        Return AxHost.GetPictureFromIPictureDisp(picture)
    End Function

    Public Shared Shadows Function GetIPictureFromPicture(ByVal image As Image) As Object
        Return AxHost.GetIPictureFromPicture(image)
    End Function

    Public Shared Shadows Function GetIPictureDispFromPicture(ByVal image As Image) As Object
        Return AxHost.GetIPictureDispFromPicture(image)
    End Function

    Public Shared Shadows Function GetIPictureFromCursor(ByVal cursor As Cursor) As Object
        Return AxHost.GetIPictureFromCursor(cursor)
    End Function
End Class
