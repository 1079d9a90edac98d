Imports System.Windows.Forms

''' <summary>
''' Emulates the ClipBoard class of VB6.
''' </summary>
''' <remarks></remarks>
<VB6Object("VB.Clipboard")> _
Public Class VB6Clipboard
    ''' <summary>
    ''' Instances can only be created inside this library.
    ''' </summary>
    Friend Sub New()
    End Sub

    ''' <summary>
    ''' Clears the Clipboard of any contents.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Clear()
        My.Computer.Clipboard.Clear()
    End Sub

    ''' <summary>
    ''' Returns information in a specific format from the Clipboard.
    ''' </summary>
    ''' <param name="format">If present, one of the ClipBoardConstants values, specifying the format of the data. If this argument is omitted, 2 - vbCFBitmap is assumed. </param>
    ''' <returns>The information returns an Object.</returns>
    ''' <remarks></remarks>
    Public Function GetData(Optional ByVal format As VBRUN.ClipBoardConstants = VBRUN.ClipBoardConstants.vbCFBitmap) As Object
        ' Omitting the format reads a bitmap. Constants without a mapping produce an empty format
        ' name.
        Return My.Computer.Clipboard.GetData(ClipboardConstant2DataFormat(CShort(format)))
    End Function

    ''' <summary>
    ''' Returns an Integer value indicating whether information of the specified format is available from the Clipboard.
    ''' </summary>
    ''' <param name="format">Required. An expression containing one of the ClipBoardConstants values, specifying the data. </param>
    ''' <returns>The GetFormat method returns a Boolean value that's True if the specified format is available; if not, it returns False.</returns>
    ''' <remarks></remarks>
    Public Function GetFormat(ByVal format As VBRUN.ClipBoardConstants) As Boolean
        Return My.Computer.Clipboard.ContainsData(ClipboardConstant2DataFormat(CShort(format)))
    End Function

    ''' <summary>
    ''' Returns a String containing the clipboard's text.
    ''' </summary>
    ''' <param name="format">If present, one of the ClipBoardConstants values, specifying the format of the text. This can be either vbCFText (text) or vbCFLink (DDE). If this argument is omitted, vbCFText is assumed. </param>
    ''' <returns>The GetText method returns a text string.</returns>
    ''' <remarks></remarks>
    Public Function GetText(Optional ByVal format As Integer = -1) As String
        ' -1 means the format was omitted. Any non-negative value other than vbCFRTF reads plain
        ' text.
        If format < 0 Then
            Return My.Computer.Clipboard.GetText()
        Else
            Return My.Computer.Clipboard.GetText(ClipboardConstant2TextDataFormat(format))
        End If
    End Function

    ''' <summary>
    ''' Places a specified format of data on the Clipboard.
    ''' </summary>
    ''' <param name="data">Required. An expression containing data to store on the Clipboard. The default format is vbCFBitmap. </param>
    ''' <param name="format">Optional. The format of the data is specified by one of the ClipBoardConstants values. </param>
    ''' <remarks></remarks>
    Public Sub SetData(ByVal data As Object, Optional ByVal format As VBRUN.ClipBoardConstants = VBRUN.ClipBoardConstants.vbCFBitmap)
        My.Computer.Clipboard.SetData(ClipboardConstant2DataFormat(CShort(format)), data)
        ' vbCFDIB is first stored under Bitmap by the mapping, then written again under the Dib
        ' format name.
        If format = VBRUN.ClipBoardConstants.vbCFDIB Then
            My.Computer.Clipboard.SetData(DataFormats.Dib, data)
        End If
    End Sub

    ''' <summary>
    ''' Places text in the Clipboard in a specified format.
    ''' </summary>
    ''' <param name="str">Optional. A value specifying the proper format for the ClipBoard text. vbCFText - (Default) Text. vbCFLink - DDE conversation information. </param>
    ''' <param name="format">Optional. The format of the data is specified by one of the ClipBoardConstants values. </param>
    ''' <remarks></remarks>
    Public Sub SetText(ByVal str As String, Optional ByVal format As Integer = -1)
        ' -1 means the format was omitted. Only vbCFRTF stores the string as RTF.
        If format < 0 Then
            My.Computer.Clipboard.SetText(str)
        Else
            My.Computer.Clipboard.SetText(str, ClipboardConstant2TextDataFormat(format))
        End If
    End Sub

    ''' <summary>
    ''' vbCFBitmap and vbCFDIB both map to Bitmap. Any constant not listed, vbCFLink included,
    ''' yields an empty name.
    ''' </summary>
    Private Function ClipboardConstant2DataFormat(ByVal format As Integer) As String
        Select Case format
            Case VBRUN.ClipBoardConstants.vbCFBitmap
                Return DataFormats.Bitmap
            Case VBRUN.ClipBoardConstants.vbCFDIB
                Return DataFormats.Bitmap
            Case VBRUN.ClipBoardConstants.vbCFEMetafile
                Return DataFormats.EnhancedMetafile
            Case VBRUN.ClipBoardConstants.vbCFFiles
                Return DataFormats.FileDrop
            Case VBRUN.ClipBoardConstants.vbCFMetafile
                Return DataFormats.MetafilePict
            Case VBRUN.ClipBoardConstants.vbCFPalette
                Return DataFormats.Palette
            Case VBRUN.ClipBoardConstants.vbCFRTF
                Return DataFormats.Rtf
            Case VBRUN.ClipBoardConstants.vbCFText
                Return DataFormats.Text
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' vbCFLink and every other value fall back to plain text.
    ''' </summary>
    Private Function ClipboardConstant2TextDataFormat(ByVal format As Integer) As TextDataFormat
        Select Case format
            Case VBRUN.ClipBoardConstants.vbCFRTF
                Return Windows.Forms.TextDataFormat.Rtf
            Case Else
                Return Windows.Forms.TextDataFormat.Text
        End Select
    End Function
End Class
