Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Wraps one FileStream with either a reader or a writer, never both, so reads on a write stream
''' and writes on a read stream raise error 54 instead.
''' </summary>
<VB6Object("Scripting.TextStream")> _
Public Class VB6TextStream
    Implements IDisposable

    Private m_FileStream As FileStream = Nothing
    Private m_StreamReader As StreamReader = Nothing
    Private m_StreamWriter As StreamWriter = Nothing
    ''' <summary>
    ''' Holds every character handed out by Read, ReadAll and ReadLine; Line and Column are computed
    ''' from this text, not from the file position.
    ''' </summary>
    Private m_Buffer As New StringBuilder

    Friend Sub OpenAsTextStream(ByVal fileName As String, Optional ByVal ioMode As Scripting.IOMode = Scripting.IOMode.ForReading, Optional ByVal format As Scripting.Tristate = Scripting.Tristate.TristateFalse)
        'NOTE: some VB6 functions, such as OpenAsTextStream, don't allow
        '      for unicode files when used with forWriting/forAppending

        'open file 
        m_FileStream = File.Open(fileName, IOMode2FileMode(ioMode, False), IOMode2FileAccess(ioMode))
        ' ForReading gets a StreamReader; ForWriting and ForAppending get a StreamWriter.
        CreateStreamReaderAndWriter(ioMode)
    End Sub

    Friend Sub CreateTextFile(ByVal fileName As String, _
                              Optional ByVal overwrite As Boolean = True, _
                              Optional ByVal unicode As Boolean = False)
        'create new file (file existence already managen in VB6Methods object)
        If File.Exists(fileName) Then
            If overwrite Then
                'delete file
                FsoHelpers.DeleteFile(fileName, True)
            Else
                ' Error 58 is the classic "File already exists".
                Err.Raise(58)
            End If
        End If
        ' CreateNew fails when the file exists, so the delete above has to run first.
        m_FileStream = File.Open(fileName, FileMode.CreateNew, FileAccess.Write)
        CreateStreamReaderAndWriter(Scripting.IOMode.ForWriting, unicode)
    End Sub

    Friend Sub OpenTextFile(ByVal fileName As String, _
                            Optional ByVal ioMode As Scripting.IOMode = Scripting.IOMode.ForReading, _
                            Optional ByVal create As Boolean = False, _
                            Optional ByVal format As Scripting.Tristate = Scripting.Tristate.TristateFalse)
        'open file
        m_FileStream = File.Open(fileName, IOMode2FileMode(ioMode, create), IOMode2FileAccess(ioMode))
        CreateStreamReaderAndWriter(ioMode, format = Scripting.Tristate.TristateTrue)
    End Sub

    Public ReadOnly Property AtEndOfLine() As Boolean
        Get
            Dim c = Me.m_StreamReader.Peek()
            ' A carriage return (13) counts; at end of stream Peek gives -1, which also counts.
            Return c = 13 OrElse c = -1
        End Get
    End Property


    Public ReadOnly Property AtEndOfStream() As Boolean
        Get
            Return Me.m_StreamReader.EndOfStream
        End Get
    End Property

    Public Sub Close()
        Me.m_FileStream.Close()
    End Sub

    Public ReadOnly Property Column() As Integer
        Get
            Dim s = Regex.Split(Me.m_Buffer.ToString(), Environment.NewLine)
            ' Example: after reading "ab" & NewLine & "cd" the last segment is "cd", so Column is
            ' 3. Line feeds at either end of that segment are trimmed before counting.
            Return s(s.Length - 1).Trim((Char.ConvertFromUtf32(10) & Char.ConvertFromUtf32(10)).ToCharArray()).Length + 1
        End Get
    End Property

    Public ReadOnly Property Line() As Integer
        Get
            ' Counts NewLine-separated segments: an empty buffer gives 1, and "a" & NewLine gives
            ' 2.
            Return Regex.Split(Me.m_Buffer.ToString(), Environment.NewLine).Length
        End Get
    End Property

    Public Function Read(ByVal characters As Integer) As String
        ' Error 54 is "Bad file mode", raised when the stream was opened for writing.
        If Me.m_StreamReader Is Nothing Then Err.Raise(54)
        Dim c(characters - 1) As Char
        ' Near the end of the file count can be smaller than characters; only the characters
        ' actually read are returned and buffered.
        Dim count As Integer = Me.m_StreamReader.Read(c, 0, characters)

        Dim s As String = New [String](c, 0, count)
        Me.m_Buffer.Append(s)
        Return s
    End Function

    Public Function ReadAll() As String
        If Me.m_StreamReader Is Nothing Then Err.Raise(54)
        Dim s As String = Me.m_StreamReader.ReadToEnd()
        Me.m_Buffer.Append(s)
        Return s
    End Function

    Public Function ReadLine() As String
        If Me.m_StreamReader Is Nothing Then Err.Raise(54)
        Dim s As String = Me.m_StreamReader.ReadLine()
        ' ReadLine drops the line terminator, so NewLine is added back to keep Line and Column in
        ' step.
        Me.m_Buffer.Append(s & Environment.NewLine)
        Return s
    End Function

    Public Sub Skip(ByVal characters As Integer)
        Read(characters)
    End Sub

    Public Sub SkipLine()
        ReadLine()
    End Sub

    Public Sub Write(ByVal text As String)
        If Me.m_StreamWriter Is Nothing Then Err.Raise(54)
        Me.m_StreamWriter.Write(text)
    End Sub

    Public Sub WriteBlankLines(ByVal lines As Integer)
        If Me.m_StreamWriter Is Nothing Then Err.Raise(54)
        For l = 1 To lines
            WriteLine("")
        Next
    End Sub

    Public Sub WriteLine(Optional ByVal text As String = "")
        If Me.m_StreamWriter Is Nothing Then Err.Raise(54)
        Me.m_StreamWriter.WriteLine(text)
    End Sub

    ''' <summary>
    ''' FileMode.Append creates a missing file whatever create says, and it only works with
    ''' write-only access, which IOMode2FileAccess returns for ForAppending.
    ''' </summary>
    Private Function IOMode2FileMode(ByVal mode As Scripting.IOMode, ByVal create As Boolean) As FileMode
        If mode = Scripting.IOMode.ForAppending Then
            Return FileMode.Append
        ElseIf mode = Scripting.IOMode.ForWriting Then
            Return IIf(create, FileMode.Create, FileMode.Truncate)
        Else
            Return IIf(create, FileMode.OpenOrCreate, FileMode.Open)
        End If
    End Function

    Private Function IOMode2FileAccess(ByVal mode As Scripting.IOMode) As FileAccess
        If mode = Scripting.IOMode.ForAppending Then
            Return FileAccess.Write
        ElseIf mode = Scripting.IOMode.ForReading Then
            Return FileAccess.Read
        ElseIf mode = Scripting.IOMode.ForWriting Then
            Return FileAccess.Write
        End If
    End Function

    Private Sub CreateStreamReaderAndWriter(ByVal ioMode As Scripting.IOMode, _
                                            Optional ByVal unicode As Boolean = False)
        'text encoding
        Dim tx = If(unicode, Encoding.Unicode, Encoding.Default)

        If ioMode = Scripting.IOMode.ForReading Then
            m_StreamReader = New StreamReader(m_FileStream, tx)
        Else
            m_StreamWriter = New StreamWriter(m_FileStream, tx)
            ' Close only closes m_FileStream, so each write is flushed at once to avoid losing
            ' buffered text.
            m_StreamWriter.AutoFlush = True
        End If
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Per rilevare chiamate ridondanti

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Close runs at most once; later Dispose calls do nothing.
        If Not Me.disposedValue Then
            Me.Close()
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6TextStream
        Return VB6Variant.ConvertToType(Of VB6TextStream)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6TextStream) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6TextStream)(obj)
    End Operator

End Class
