''' <summary>
''' A VB6 string variable that migrated code builds piece by piece (concatenation inside a loop):
''' it keeps its text in a StringBuilder.
''' </summary>
Public Class StringBuilder6
    Public ReadOnly Buffer As New System.Text.StringBuilder()

    Public Sub New()
    End Sub

    Public Sub New(ByVal value As String)
        Buffer.Append(value)
    End Sub

    Public Overrides Function ToString() As String
        Return Buffer.ToString()
    End Function
End Class

''' <summary>
''' A dictionary keyed by strings that ignores case, as VB6 names do.
''' </summary>
Public Class StringDictionary(Of T)
    Inherits Dictionary(Of String, T)

    Public Sub New()
        MyBase.New(StringComparer.OrdinalIgnoreCase)
    End Sub
End Class

''' <summary>
''' Replaces the VB6 Printer object: one printer of the system, by name.
''' </summary>
Public Class VB6Printer
    Private ReadOnly m_Settings As New Drawing.Printing.PrinterSettings()

    ''' <summary>
    ''' The default printer.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal printerName As String)
        m_Settings.PrinterName = printerName
    End Sub

    Public ReadOnly Property DeviceName() As String
        Get
            Return m_Settings.PrinterName
        End Get
    End Property

    ''' <summary>
    ''' The external printer instance this object stands for, if any.
    ''' </summary>
    Public Property PrinterObject() As Object

    ''' <summary>
    ''' Pictures drawn on the current page, in printer units (pixels at 100 dpi), sent by EndDoc.
    ''' </summary>
    Private ReadOnly m_Pictures As New List(Of KeyValuePair(Of Image, RectangleF))

    Public Sub PaintPicture(ByVal picture As Image, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single)
        m_Pictures.Add(New KeyValuePair(Of Image, RectangleF)(picture, New RectangleF(x, y, width, height)))
    End Sub

    ''' <summary>
    ''' Sends what was drawn since the last EndDoc to the printer as one job.
    ''' </summary>
    Public Sub EndDoc()
        If m_Pictures.Count = 0 Then Return
        Dim pictures As New List(Of KeyValuePair(Of Image, RectangleF))(m_Pictures)
        m_Pictures.Clear()
        Using doc As New Drawing.Printing.PrintDocument()
            doc.PrinterSettings = m_Settings
            AddHandler doc.PrintPage, Sub(sender As Object, e As Drawing.Printing.PrintPageEventArgs)
                                          For Each item As KeyValuePair(Of Image, RectangleF) In pictures
                                              e.Graphics.DrawImage(item.Key, item.Value)
                                          Next
                                      End Sub
            doc.Print()
        End Using
    End Sub
End Class

''' <summary>
''' Replaces the VB6 Data control: a binding source whose bound controls UpdateControls refreshes
''' from the current record.
''' </summary>
Public Class VB6Data
    Inherits BindingSource

    Public Event Reposition As Events.VB6EventHandler

    Public Sub UpdateControls(Optional ByVal raiseRepositionEvent As Boolean = False)
        ResetCurrentItem()
        If raiseRepositionEvent Then RaiseEvent Reposition()
    End Sub
End Class

''' <summary>
''' Replaces the VB6 RemoteData (MSRDC) control, as VB6Data does the Data control.
''' </summary>
Public Class VB6RemoteData
    Inherits BindingSource

    Public Event Reposition As Events.VB6EventHandler

    Public Sub UpdateControls(Optional ByVal raiseRepositionEvent As Boolean = False)
        ResetCurrentItem()
        If raiseRepositionEvent Then RaiseEvent Reposition()
    End Sub
End Class
