Imports System.Text.RegularExpressions


''' <summary>
''' Reads optional overrides from the fixes file once, then serves each one as a typed property or
''' function. A missing key always yields the caller's default.
''' </summary>
Public Class DebugHelpers

  Private Const FIX_FILENAME = "c:\VBMigrationPartner.fixes"
  Private Const TRACE_FILENAME = "c:\VBMigrationPartner.trace"
  Private Shared ValueDict As New StringDictionary(Of String)

  ''' <summary>
  ''' Runs once, before any shared member is first used. A missing or unreadable fixes file leaves
  ''' the dictionary empty, so every setting falls back to its default.
  ''' </summary>
  Shared Sub New()

    If Not IO.File.Exists(FIX_FILENAME) Then Return

    Try
      Dim Lines() = IO.File.ReadAllLines(FIX_FILENAME)
      For Each Line In Lines
        ' The name is the shortest text before an "=", with trailing blanks dropped. The value
        ' is everything after the "=", untrimmed: "TraceLevel = 2" gives "TraceLevel" and " 2".
        ' Lines with no "=" are ignored.
        Dim Match = Regex.Match(Line, "^(?<name>.+?)\s*=(?<value>.+)$", RegexOptions.IgnoreCase)
        ' The first occurrence of a name wins. Later duplicates are skipped rather than making
        ' Add throw.
        If Match.Success AndAlso Not ValueDict.ContainsKey(Match.Groups("name").Value) Then
          ValueDict.Add(Match.Groups("name").Value, Match.Groups("value").Value)
        End If
      Next
    Catch ex As Exception
    End Try

    Try
      ' The trace file is only separated or deleted when it already exists. This Return also
      ' ends the constructor.
      If Not IO.File.Exists(TRACE_FILENAME) Then Return
      ' AppendTrace reads the dictionary loaded just above, so this step must stay after the
      ' load.
      If AppendTrace Then
        IO.File.AppendAllText(TRACE_FILENAME, String.Format("{0}{1}{0}{0}", Environment.NewLine, New String("-"c, 100)))
      Else
        IO.File.Delete(TRACE_FILENAME)
      End If
    Catch ex As Exception
    End Try

  End Sub

  Public Shared Function ReadFixValue(Of T)(fixName As String, defaultValue As T) As T

    Dim Value As String = Nothing
    If ValueDict.TryGetValue(fixName, Value) Then
      ' Encoding settings hold a name or a code page, so they go through CreateEncoding. The
      ' test is on the default's runtime value, so a Nothing default takes the plain conversion
      ' path.
      If TypeOf defaultValue Is System.Text.Encoding Then
        defaultValue = CType(CObj(CreateEncoding(Value)), T)
      Else
        defaultValue = CType(CObj(Value), T)
      End If
    End If

    Return defaultValue

  End Function

  Private Shared Function CreateEncoding(encodingName As String) As System.Text.Encoding

    ' Names are matched ignoring case. An empty value returns Nothing, which then replaces the
    ' caller's default.
    Dim Name = encodingName.ToLower

    If Name = "" Then
      Return Nothing
    ElseIf Name = "utf7" Then
      Return System.Text.Encoding.UTF7
    ElseIf Name = "utf8" Then
      Return System.Text.Encoding.UTF8
    ElseIf Name = "utf32" Then
      Return System.Text.Encoding.UTF32
    ElseIf Name = "unicode" Then
      Return System.Text.Encoding.Unicode
    ElseIf Name = "ascii" Then
      Return System.Text.Encoding.ASCII
    ElseIf Name = "bigendianunicode" Then
      Return System.Text.Encoding.BigEndianUnicode
    End If

    Dim CodePage As Integer
    ' Numeric text is taken as a code page, e.g. "1252". Any other unrecognised name falls back
    ' to the system default encoding.
    If Integer.TryParse(encodingName, CodePage) Then Return System.Text.Encoding.GetEncoding(CodePage)

    Return System.Text.Encoding.Default

  End Function

  ''' <summary>
  ''' Settings are looked up on every access. Only DisabledPragmasRegex is cached.
  ''' </summary>
  Public Shared ReadOnly Property TraceLevel As Integer
    Get
      Return ReadFixValue("TraceLevel", 0)
    End Get
  End Property

  Public Shared ReadOnly Property ConditionalBreakLevel As Integer
    Get
      Return ReadFixValue("ConditionalBreakLevel", 3)
    End Get
  End Property

  Public Shared ReadOnly Property AppendTrace As Boolean
    Get
      Return ReadFixValue("AppendTrace", False)
    End Get
  End Property

  Public Shared ReadOnly Property SplashScreen As Boolean
    Get
      Return ReadFixValue("SplashScreen", True)
    End Get
  End Property

  Public Shared ReadOnly Property AssemblyNoLock As Boolean
    Get
      Return ReadFixValue("AssemblyNoLocks", False)
    End Get
  End Property

  Public Shared ReadOnly Property DisableIsNot As Boolean
    Get
      Return ReadFixValue("DisableIsNot", False)
    End Get
  End Property

  Public Shared Function VSTarget(defaultValue As String) As String
    Return ReadFixValue("VSTarget", defaultValue)
  End Function

  Public Shared Function TextFileEncoding(defaultValue As System.Text.Encoding) As System.Text.Encoding
    Return ReadFixValue("TextFileEncoding", defaultValue)
  End Function

  Public Shared Function ProjectFileEncoding(defaultValue As System.Text.Encoding) As System.Text.Encoding
    Return ReadFixValue("ProjectFileEncoding", defaultValue)
  End Function

  Public Shared Function ResFileEncoding(defaultValue As System.Text.Encoding) As System.Text.Encoding

    ' An Encoding default is passed instead of the caller's, so the CreateEncoding path is taken
    ' even when the caller passes Nothing.
    If Not ValueDict.ContainsKey("ResFileEncoding") Then Return defaultValue
    Return ReadFixValue("ResFileEncoding", System.Text.Encoding.Default)

  End Function

  Public Shared Function FrxFileEncoding(defaultValue As System.Text.Encoding) As System.Text.Encoding
    Return ReadFixValue("FrxFileEncoding", defaultValue)
  End Function

  Public Shared Function ConvertIconsToImages() As Boolean
    Return ReadFixValue("ConvertIconsToImages", True)
  End Function

  Public Shared Function ButtonImageSize() As Integer
    Return ReadFixValue("ButtonImageSize", 0)
  End Function

  Private Shared m_DisabledPragmaRegex As Regex
  Public Shared ReadOnly Property DisabledPragmasRegex As Regex
    Get
      ' Built once and then cached. The anchors make the pattern match whole names only. A
      ' pattern that fails to build becomes "^$", which matches only empty text.
      If m_DisabledPragmaRegex Is Nothing Then
        Try
          Dim Pattern = ReadFixValue("DisabledPragmas", "")
          m_DisabledPragmaRegex = New Regex("^" & Pattern & "$", RegexOptions.IgnoreCase)
        Catch ex As Exception
          m_DisabledPragmaRegex = New Regex("^$")
        End Try
      End If
      Return m_DisabledPragmaRegex
    End Get
  End Property

  Public Shared Function AxImpPattern(n As Integer, defaultPattern As String) As String
    ' The number is appended to the key, e.g. n = 2 reads "AxImpPattern2".
    Return ReadFixValue(String.Format("AxImpPattern{0}", n), defaultPattern)
  End Function

  Public Shared Function AutoCollectLevel() As Integer
    Return ReadFixValue("AutoCollectLevel", 0)
  End Function

  Public Shared Function ShowTimeInLog() As Boolean
    Return ReadFixValue("ShowTimeInLog", False)
  End Function

  Public Shared Function FireballUsesENUS() As Boolean
    Return ReadFixValue("FireballUsesENUS", False)
  End Function

  Public Shared Function UseLoadFrom() As Boolean
    Return ReadFixValue("UseLoadFrom", False)
  End Function

  Public Shared Function LoadFilesOnStartup() As String
    Return ReadFixValue("LoadFilesOnStartup", ".*")
  End Function

  ''' <summary>
  ''' Writes only when level is at most TraceLevel. TraceLevel 0, the default, turns all tracing
  ''' off.
  ''' </summary>
  Public Shared Sub Trace(level As Integer, message As String, ParamArray args As String())
    If level <= TraceLevel Then Trace(message, args)
  End Sub

  Public Shared Sub Trace(message As String, ParamArray args As String())

    If TraceLevel = 0 Then Return

    message = String.Format(message, args)
    message = "[" & VB6Methods.Format6(Now, "yy/MM/dd hh:mm:ss") & "] " & message

    Global.System.Diagnostics.Trace.WriteLine(message)

    ' Once the message has reached the diagnostics trace, a failure to write the trace file is
    ' ignored.
    On Error Resume Next
    Using stream As New IO.StreamWriter(TRACE_FILENAME, True)
      stream.WriteLine(message)
    End Using

  End Sub

  ''' <summary>
  ''' Collects only when level is at most AutoCollectLevel. That setting defaults to 0, so a
  ''' default call does nothing unless the setting is raised.
  ''' </summary>
  Public Shared Sub GCCollect(Optional level As Integer = 1)

    If level <= AutoCollectLevel() Then

      GC.Collect()
      GC.WaitForPendingFinalizers()

      Trace("Forced GC. Total memory = {0}", GC.GetTotalMemory(False).ToString)

    End If

  End Sub

End Class
