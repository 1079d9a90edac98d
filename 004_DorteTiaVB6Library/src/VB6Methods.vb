Imports System.Threading
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports System.Diagnostics

Public Module VB6Methods
   ''' <summary>
   ''' ThreadStatic fields start as Nothing on every thread. The lazy getters below therefore create
   ''' one instance per thread.
   ''' </summary>
   <ThreadStatic()> _
   Private dirQueue As Queue(Of String)

   <ThreadStatic()> _
   Friend MsgBoxActive As Boolean

   ''' <summary>
   ''' Shared by all threads, unlike MsgBoxActive.
   ''' </summary>
   Friend ApplicationIsExiting As Boolean

   <ThreadStatic()> _
   Private m_App6 As VB6App

   <ThreadStatic()> _
   Private m_Printer6 As VB6Printer

   <ThreadStatic()> _
   Friend m_Printers6 As VB6Printers

   ''' <summary>
   ''' Screen, Forms and Clipboard aren't ThreadStatic, so all threads share them.
   ''' </summary>
   Private m_Screen6 As VB6Screen

   Friend m_Forms6 As VB6Forms

   Private m_Clipboard6 As VB6Clipboard

   <ThreadStatic()> _
   Private m_Licenses6 As VB6Licenses

   ''' <summary>
   ''' Output column of Debug.Print on this thread, needed so the padding in DebugPrint6 lines up.
   ''' </summary>
   <ThreadStatic()> _
   Private DebugColumn As Int32 = 0

   Public Function Timer6() As Single
      Return Microsoft.VisualBasic.DateAndTime.Timer()
   End Function

   Public Function [CVErr6](ByVal errNumber As Integer) As Object
      ' returns a VB6Variant of type Error
      Dim result As New VB6Variant(errNumber, VariantType.[Error])
      Return result
   End Function

   ''' <summary>
   ''' Tries three readings in order: the text as a date, the text with day and month swapped, then
   ''' a number of days from 1899-12-30. For example 1.5 gives 1899-12-31 12:00, and -1 gives
   ''' 1899-12-29.
   ''' </summary>
   Public Function CDate6(ByVal value As Object) As DateTime
      value = GetDefaultMember6(Of DateTime)(value)

      ' fast exit: is this a valid date string?
      If IsDate(value) Then
         Return CDate(value)
      End If

      ' ReverseDayMonth returns Nothing when the text doesn't look like a date, so check before
      ' calling IsDate again.
      Dim reversed As String = ReverseDayMonth(value)
      If reversed IsNot Nothing AndAlso IsDate(reversed) Then
         Return CDate(reversed)
      End If

      If IsNumeric(value) Then
         ' convert number of days since December 30th, 1899 into a date
         Dim d As Double = CDbl(value)
         Return New DateTime(1899, 12, 30).AddDays(d)
      End If

      TypeMismatch(Nothing)

      ' this code is never reached, but the compiler doesn't know
      Return New DateTime(1899, 12, 30)
   End Function

   Public Function IsDate6(ByVal value As Object) As Boolean
      If value Is Nothing Then Return False

      value = GetDefaultMember6(Of DateTime)(value)

      Dim ok As Boolean = IsDate(value)

      If Not ok Then
         value = ReverseDayMonth(value)
         If value IsNot Nothing Then
            ok = IsDate(value)
         End If
      End If

      Return ok
   End Function

   ' swap the first 2 terms of a date string
   Private Function ReverseDayMonth(ByVal value As Object) As String
      ' Swaps the first two numeric fields and keeps the separator and any trailing text. For
      ' example "13/05/2020 10:00" becomes "05/13/2020 10:00". Both separators must be the same
      ' character, so "13/05-2020" gives Nothing.
      Dim mr As Match = Regex.Match(FixNullString(value), "(?<mm>\d+)(?<sep>[/-])(?<dd>\d+)\k<sep>(?<yy>\d+)(?<hh>.*)")
      If mr.Success Then
         Return String.Format("{1}{0}{2}{0}{3}{4}", mr.Groups("sep").Value, mr.Groups("dd").Value, mr.Groups("mm").Value, mr.Groups("yy").Value, mr.Groups("hh").Value)
      End If
      Return Nothing
   End Function

   Public Sub LSet6(ByRef var As String, ByVal value As String)
      var = value.PadRight(var.Length)
   End Sub

   Public Sub LSet6(ByRef var As String, ByVal value As Object)
      LSet6(var, FixNullString(value))
   End Sub

   Public Sub RSet6(ByRef var As String, ByVal value As String)
      var = value.PadLeft(var.Length)
   End Sub

   Public Sub RSet6(ByRef var As String, ByVal value As Object)
      RSet6(var, FixNullString(value))
   End Sub

   <VB6Annotation(WarningID:=VB6WarningID.LSet_Structures)> _
   <Obsolete("The LSet keyword isn't supported for structures. This replacement method attempts to perform the copy but might crash the application.")> _
   Public Sub LSet6(Of TDest As Structure, TSource As Structure)(ByRef dest As TDest, ByVal source As TSource)
      ' Allocate enough unmanaged memory to hold this structure.
      Dim ptr As IntPtr = Marshal.AllocHGlobal(Len(source))

      ' copy the source structure into it.
      Marshal.StructureToPtr(source, ptr, False)

      ' copy the memory data into the destination structure
      dest = Marshal.PtrToStructure(ptr, GetType(TDest))

      ' Free the memory we allocated earlier.
      Marshal.FreeHGlobal(ptr)
   End Sub

   Public Function Abs6(ByVal value As Boolean) As Integer
      ' CInt(True) is -1, so True gives 1 and False gives 0.
      Return Math.Abs(CInt(value))
   End Function

   ''' <summary>
   ''' Math.Abs throws OverflowException for the type's MinValue, for example SByte -128.
   ''' </summary>
   Public Function Abs6(ByVal value As SByte) As SByte
      Return Math.Abs(value)
   End Function

   Public Function Abs6(ByVal value As Short) As Short
      Return Math.Abs(value)
   End Function

   Public Function Abs6(ByVal value As Integer) As Integer
      Return Math.Abs(value)
   End Function

   Public Function Abs6(ByVal value As Long) As Long
      Return Math.Abs(value)
   End Function

   Public Function Abs6(ByVal value As Single) As Single
      Return Math.Abs(value)
   End Function

   Public Function Abs6(ByVal value As Double) As Double
      Return Math.Abs(value)
   End Function

   Public Function Abs6(ByVal value As Decimal) As Decimal
      Return Math.Abs(value)
   End Function

   Public Function Abs6(ByVal value As String) As Double
      Return Math.Abs(CDbl(value))
   End Function

   Public Function Abs6(ByVal value As VB6Variant) As VB6Variant
      Return CVar6(Abs6(value.Value))
   End Function

   Public Function Abs6(ByVal value As Object) As Object
      ' Decimal is handled before the Double path so it keeps its precision.
      If TypeOf value Is [Decimal] Then
         Return Abs6(CDec(value))
      End If

      If IsNull6(value) Then
         InvalidUseOfNull(Nothing)
      End If

      ' Unwraps a VB6Variant before CDbl. Null is rejected earlier because it has no numeric
      ' value.
      value = GetVB6VariantValue(value)
      Return Abs6(CDbl(value))
   End Function

   Public Function Round6(ByVal value As Byte, Optional ByVal numDigits As Integer = 0) As Byte
      ' .NET follows Banker's Rounding algorithm
      Return Convert.ToByte(Math.Round(New [Decimal](CInt(value)), numDigits))
   End Function

   Public Function Round6(ByVal value As Short, Optional ByVal numDigits As Integer = 0) As Short
      ' .NET follows Banker's Rounding algorithm
      Return Convert.ToInt16(Math.Round(New [Decimal](CInt(value)), numDigits))
   End Function

   Public Function Round6(ByVal value As Integer, Optional ByVal numDigits As Integer = 0) As Integer
      ' .NET follows Banker's Rounding algorithm
      Return Convert.ToInt32(Math.Round(New [Decimal](value), numDigits))
   End Function

   Public Function Round6(ByVal value As Single, Optional ByVal numDigits As Integer = 0) As Single
      ' .NET follows Banker's Rounding algorithm
      Return Math.Round(value, numDigits)
   End Function

   Public Function Round6(ByVal value As Double, Optional ByVal numDigits As Integer = 0) As Double
      ' .NET follows Banker's Rounding algorithm
      Return Math.Round(value, numDigits)
   End Function

   Public Function Round6(ByVal value As Decimal, Optional ByVal numDigits As Integer = 0) As Decimal
      ' .NET follows Banker's Rounding algorithm
      Return Math.Round(value, numDigits)
   End Function

   ''' <summary>
   ''' CDbl parses with the current culture, then rounds half to even: "2.5" gives 2 and "3.5" gives
   ''' 4.
   ''' </summary>
   Public Function Round6(ByVal value As String, Optional ByVal numDigits As Integer = 0) As Double
      Return Math.Round(CDbl(value), numDigits)
   End Function

   Public Function Round6(ByVal value As VB6Variant, Optional ByVal numDigits As Integer = 0) As VB6Variant
      Return CVar6(Round6(value.Value, numDigits))
   End Function

   Public Function Round6(ByVal value As Object, Optional ByVal numDigits As Integer = 0) As Object
      If TypeOf value Is [Decimal] Then
         Return Round6(CDec(value), numDigits)
      End If

      If IsNull6(value) Then
         InvalidUseOfNull(Nothing)
      End If

      value = GetVB6VariantValue(value)
      Return Round6(CDbl(value), numDigits)
   End Function

   Public Function Sign6(ByVal value As Object) As Integer
      If TypeOf value Is [Decimal] Then
         Return Math.Sign(CDec(value))
      End If

      If IsNull6(value) Then
         InvalidUseOfNull(Nothing)
      End If

      value = GetVB6VariantValue(value)
      Return Math.Sign(CDbl(value))
   End Function

   Public Function Sqrt6(ByVal value As Object) As Double
      If TypeOf value Is [Decimal] Then
         Return Math.Sqrt(CDec(value))
      End If

      If IsNull6(value) Then
         InvalidUseOfNull(Nothing)
      End If

      value = GetVB6VariantValue(value)
      ' A negative value returns NaN instead of raising an error.
      Return Math.Sqrt(CDbl(value))
   End Function

   Public Function Len6(ByVal value As String) As Integer
      If value Is Nothing Then
         Return 0
      Else
         Return value.Length
      End If
   End Function

   Public Function Len6(ByVal value As Char) As Integer
      ' Chr(0) counts as an empty character, any other character as 1.
      Return IIF(Asc(value) = 0, 0, 1)
   End Function

   ''' <summary>
   ''' The fixed-size overloads return the storage size of the type, not the length of its text.
   ''' </summary>
   Public Function Len6(ByVal value As Byte) As Integer
      Return Len(value)
   End Function

   Public Function Len6(ByVal value As Boolean) As Integer
      Return Len(value)
   End Function

   Public Function Len6(ByVal value As Short) As Integer
      Return Len(value)
   End Function

   Public Function Len6(ByVal value As Integer) As Integer
      Return Len(value)
   End Function

   Public Function Len6(ByVal value As Long) As Integer
      Return Len(value)
   End Function

   Public Function Len6(ByVal value As Single) As Integer
      Return Len(value)
   End Function

   Public Function Len6(ByVal value As Double) As Integer
      Return Len(value)
   End Function

   Public Function Len6(ByVal value As Decimal) As Integer
      Return Len(value)
   End Function

   Public Function Len6(ByVal value As DateTime) As Integer
      Return Len(value)
   End Function

   Public Function Len6(ByVal value As StringBuilder6) As Integer
      Return value.Buffer.Length
   End Function

   Public Function Len6(ByVal value As VB6FixedString) As Integer
      Return value.Value.Length
   End Function

   Public Function Len6(ByVal value As VB6Variant) As Integer
      Return Len6(value.Value)
   End Function

   Public Function Len6(ByVal value As System.ValueType) As Integer
      ' Returns the unmanaged size of the structure, including any padding the marshaller adds.
      Return System.Runtime.InteropServices.Marshal.SizeOf(value)
   End Function

   Public Function Len6(ByVal value As Object) As Integer
      If value Is Nothing Then
         Return 0
      ElseIf TypeOf value Is String Then
         Return Len6(CStr(value))
      ElseIf TypeOf value Is IVB6FixedString Then
         Return Len6(CType(value, VB6FixedString).Value)
      ElseIf TypeOf value Is VB6Variant Then
         Return Len6(CType(value, VB6Variant))
      Else
         Return Len(value)
      End If
   End Function

   Public Function [String6](ByVal number As Integer, ByVal character As Object) As String
      character = GetDefaultMember6(Of Char)(character)
      ' A count of 0 or a Null character gives "". StrDup throws for a negative count.
      If number = 0 OrElse IsNull6(character) Then
         Return ""
      End If
      ' Only an Integer is taken as a character code: String6(3, 65) gives "AAA". Anything else
      ' uses the first character of its text.
      If TypeOf character Is Integer Then
         Return StrDup(number, Chr(CInt(character)))
      Else
         Return StrDup(number, character.ToString())
      End If
   End Function

   Public Function StrConv6(ByVal value As Object, ByVal convType As VBA.VbStrConv, Optional ByVal localeID As Integer = 0) As Object
      Dim byteValue As Byte() = TryCast(value, Byte())
      If byteValue IsNot Nothing Then
         ' the Byte() overload of StrConv returns the Unicode or Ansi equivalent of a byte array
         Dim converted As Byte() = StrConv6(byteValue, convType, localeID)
         If converted IsNot Nothing Then byteValue = converted

         ' if the result has an odd number of bytes and vbFromUnicode was requested, return the Byte() array
         If byteValue.Length Mod 2 <> 0 And (convType And VBA.VbStrConv.vbFromUnicode) <> 0 Then
            Return byteValue
         End If

         ' turn the result into a string and perform the general conversion
         Dim temp As String = ByteArrayToString6(byteValue)
         ' vbUnicode and vbFromUnicode don't need to be passed to StrConv( )
         convType = convType And Not (VBA.VbStrConv.vbUnicode Or VBA.VbStrConv.vbFromUnicode)
         Return StrConv(temp, CType(convType, Microsoft.VisualBasic.VbStrConv), localeID)
      End If

      value = GetDefaultMember6(value)

      Dim strValue As String = CStr(value)
      ' need to perform a Byte() conversion first?
      If strValue.Length Mod 2 <> 0 And (convType And VBA.VbStrConv.vbFromUnicode) <> 0 Then
         byteValue = StringToByteArray6(strValue)
         Return StrConv6(byteValue, convType, localeID)
      End If

      Return StrConv6(strValue, convType, localeID)
   End Function

   Private Function StrConv6(ByVal value As String, ByVal convType As VBA.VbStrConv, Optional ByVal localeID As Integer = 0) As String
      Dim sb As System.Text.StringBuilder
      If (convType And VBA.VbStrConv.vbUnicode) <> 0 Then
         sb = New System.Text.StringBuilder()
         ' vbUnicode splits each character into a low-byte character followed by a high-byte
         ' character, doubling the length. For example "A" becomes "A" & Chr(0).
         For Each c As Char In value
            sb.Append(Chr(AscW(c) And 255))
            sb.Append(Chr(AscW(c) >> 8))
         Next
         value = sb.ToString()
         ' vbUnicode doesn't need to be passed to StrConv( )
         convType = convType And Not VBA.VbStrConv.vbUnicode
      ElseIf (convType And VBA.VbStrConv.vbFromUnicode) <> 0 Then
         sb = New StringBuilder()
         ' Pairs of characters are combined low byte first. A final unpaired character keeps a
         ' high byte of 0.
         For i As Integer = 0 To value.Length - 1 Step 2
            Dim ui As UInt16 = CUShort(Asc(value.Chars(i)))
            If i + 1 < value.Length Then
               ui += CUShort(Asc(value.Chars(i + 1)) << 8)
            End If
            sb.Append(ChrW(ui))
         Next
         value = sb.ToString()
         ' vbFromUnicode doesn't need to be passed to StrConv( )
         convType = convType And Not VBA.VbStrConv.vbFromUnicode
      End If
      Return StrConv(value, CType(convType, Microsoft.VisualBasic.VbStrConv), localeID)
   End Function

   Private Function StrConv6(ByVal value As Byte(), ByVal convType As VBA.VbStrConv, Optional ByVal localeID As Integer = 0) As Byte()
      Dim result As Byte() = Nothing
      Dim index As Integer = 0
      If (convType And VBA.VbStrConv.vbUnicode) <> 0 Then
         ' Each input byte becomes two output bytes, so the result is exactly twice as long.
         result = New Byte(value.Length * 2 - 1) {}
         For i As Integer = 0 To value.Length - 1
            Dim s As String = Chr(value(i))
            Dim bytes As Byte() = StringToByteArray6(s)
            result(index) = bytes(0)
            result(index + 1) = bytes(1)
            index += 2
         Next
      ElseIf (convType And VBA.VbStrConv.vbFromUnicode) <> 0 Then
         Dim res As List(Of Byte) = New List(Of Byte)()
         ' Each little-endian byte pair forms one character, which is re-encoded with the ANSI
         ' code page. One pair can therefore produce one or two output bytes.
         For i As Integer = 0 To value.Length - 1 Step 2
            Dim ui As UInt16 = value(i)
            If i + 1 < value.Length Then
               ui += CUShort(value(i + 1)) << 8
            End If
            Dim c As Char = ChrW(ui)
            res.AddRange(System.Text.Encoding.Default.GetBytes(c))
         Next
         result = res.ToArray()
      End If
      Return result
   End Function

   Public Function Format6(ByVal expression As Object, Optional ByVal style As String = Nothing, Optional ByVal firstDayOfWeek As Integer = 0, Optional ByVal firstWeekOfYear As Integer = 0) As String
      ' Null takes the fourth section of the style ("positive;negative;zero;null"), or "" when
      ' there is none. Strings.Format has no week settings, so firstDayOfWeek and
      ' firstWeekOfYear aren't used.
      If IsNull6(expression) Then
         Dim sections() As String = If(style, "").Split(";"c)
         Return If(sections.Length > 3, sections(3), "")
      Else
         expression = GetDefaultMember6(expression)
      End If
      Return Microsoft.VisualBasic.Strings.Format(expression, style)
   End Function

   Public Function Str6(ByVal value As Object) As String
      value = GetDefaultMember6(Of Integer)(value)

      ' Dates are checked before numbers. Both get one leading blank, as Str gives non-negative
      ' numbers.
      If IsDate6(value) Then
         ' 1 leading blank
         Return " " & Format(value)
      ElseIf IsNumeric(value) Then
         Return Str(value)
      Else
         ' same error generated by VB6
         Err.Raise(13, Nothing, "Type mismatch")
         Return Nothing
      End If
   End Function

   Public Function [Split6](ByVal Expression As String, Optional ByVal Delimiter As String = " ", Optional ByVal Limit As Integer = -1, Optional ByVal Compare As CompareMethod = CompareMethod.Binary) As String()
      If String.IsNullOrEmpty(Expression) Then
         ' Returns a zero-length array, whereas Split would return one empty element.
         Return New String(-1) {}
      Else
         Return Split(Expression, Delimiter, Limit, Compare)
      End If
   End Function

   Public Function Dir6(ByVal objPathName As Object, Optional ByVal attributes As FileAttribute = FileAttribute.Normal) As String
      objPathName = GetDefaultMember6(objPathName)

      ' get first file
      Dim pathName As String = FixNullString0(objPathName)
      Dim result As String = Dir(pathName, attributes)
      ' Every new search drops any entries still queued from the previous one. The queue is per
      ' thread, so Dir6() must follow Dir6(path) on the same thread.
      dirQueue = New Queue(Of String)
      Dim pattern As String = Path.GetFileName(pathName)

      If Not String.IsNullOrEmpty(pathName) Then
         ' GetDirectoryName returns Nothing for a root path, hence the fallback to "" below.
         pathName = Path.GetDirectoryName(pathName)
      End If
      If pathName Is Nothing Then
         pathName = ""
      End If
      If pathName.Length > 0 Then
         pathName = Path.GetFullPath(pathName)
      End If

      ' add the special directories "." and ".." if matching
      ' ("." should also match hidden and system dirs, but this isn't implemented by Dir)
      If (attributes And FileAttribute.Directory) <> 0 AndAlso Directory.Exists(pathName) AndAlso Not Regex.IsMatch(pathName, "^\p{L}:\\?$") Then
         If String.IsNullOrEmpty(pattern) OrElse Regex.IsMatch(pattern, "^\*\.+\*?$") Then
            ' The listing order is ".", "..", then the real first match. An empty first match is
            ' still queued, so the listing ends right after the two dot entries.
            dirQueue.Enqueue("..")
            dirQueue.Enqueue(result)
            result = "."
         End If
      End If

      Return result
   End Function

   Public Function Dir6() As String
      ' Queued dot entries are handed out before Dir continues its own enumeration.
      If dirQueue IsNot Nothing AndAlso dirQueue.Count > 0 Then
         Return dirQueue.Dequeue()
      End If

      Return Dir()
   End Function

   Public Function FileDateTime6(ByVal pathName As String) As DateTime
      ' add support for directories
      If Directory.Exists(pathName) Then
         If Path.IsPathRooted(pathName) AndAlso Path.GetDirectoryName(pathName) Is Nothing Then
            FileNotFound(Nothing)
         End If
         Return Directory.GetCreationTime(pathName)
      End If

      Return FileDateTime(pathName)
   End Function

   Public Function FileDateTime6(ByVal pathName As Object) As DateTime
      Return FileDateTime6(FixNullString0(pathName))
   End Function

   Public Sub AppActivate6(ByVal title As String, Optional ByVal wait As Boolean = False)
      If wait Then
         WaitUntilInputFocus()
      End If

      AppActivate(title)
   End Sub

   Public Sub AppActivate6(ByVal processID As Integer, Optional ByVal wait As Boolean = False)
      ' Waiting is skipped when the target process is already in the foreground.
      If wait AndAlso GetForegroundProcessID() <> processID Then
         WaitUntilInputFocus()
      End If

      AppActivate(processID)
   End Sub

   Public Sub AppActivate6(ByVal titleOrProcessID As Object, Optional ByVal wait As Boolean = False)
      ' A numeric string is taken as a process ID, not as a window title.
      If IsNumeric(titleOrProcessID) Then
         AppActivate6(CInt(titleOrProcessID), wait)
      Else
         AppActivate6(FixNullString0(titleOrProcessID), wait)
      End If
   End Sub

   Public Function VarType6(ByVal value As Object) As VariantType
      If value Is Nothing Then
         Return VariantType.Empty
      End If

      If TypeOf value Is IVB6Array Then
         Dim t As Type = value.GetType()
         Dim genTypes As Type() = t.GetGenericArguments()
         ' The Array flag is combined with the element type's VarType. This needs the IVB6Array
         ' implementation to be generic.
         Return VariantType.Array Or VB6Variant.GetVarType(genTypes(0))
      ElseIf TypeOf value Is VB6Variant Then
         Dim val As VB6Variant = CType(value, VB6Variant)
         Return val.VarType
      Else
         value = GetVB6VariantValue(value)
         Return VB6Variant.GetVarType(value.GetType())
      End If
   End Function

   Public Function TypeName6(ByVal value As Object) As String
      If value Is Nothing Then
         Return "Nothing"
      End If

      If TypeOf value Is VB6Variant Then
         Return CType(value, VB6Variant).TypeName
      End If

      If value.GetType().IsCOMObject Then
         Dim s As String = TypeName(value)
         ' remove "Class" suffix (VB behavior)
         If s.EndsWith("Class") Then
            s = s.Substring(0, s.Length - 5)
         End If
         Return s
      End If

      If value.GetType().IsArray Then
         ' Arrays report their element type plus "()", for example an Int16 array gives
         ' "Integer()".
         Return TypeName6(value.GetType().GetElementType()) & "()"
      Else
         Return TypeName6(value.GetType())
      End If
   End Function

   Private Function TypeName6(ByVal type As Type) As String
      ' if type is a serialized class, prefer its TypeName
      Dim attr As VB6ObjectAttribute = Nothing
      If TryGetCustomAttribute(type, attr) Then
         ' The attribute's TypeName is expected as "Project.Class" and only the part after the
         ' first dot is returned. For example "MyProj.Customer" gives "Customer".
         Return attr.TypeName.Split("."c)(1)
      End If

      ' VB6Variant class?
      If type Is GetType(VB6Variant) Then
         Return "Variant"
      End If

      ' Maps .NET type names to the VB6 names of the same size: Int16 is Integer and Int32 is
      ' Long.
      Select Case type.FullName
         Case "System.Int16"
            Return "Integer"
         Case "System.Int32"
            Return "Long"
         Case "System.DateTime"
            Return "Date"
         Case "System.Decimal"
            Return "Currency"
         Case Else
            Return type.Name
      End Select
   End Function

   Public Function CreateObject6(ByVal progId As String, Optional ByVal serverName As String = "") As Object
      Dim result As Object

      ' first of all, try to use the client project
      If String.IsNullOrEmpty(serverName) Then
         ParseClientAssembly()

         Dim type As type = Nothing
         If TypesWithProgID.TryGetValue(progId, type) Then
            result = Activator.CreateInstance(type)
            Return result
         End If
      End If

      ' try VB6's CreateObject
      result = Interaction.CreateObject(progId, serverName)
      Return result
   End Function

   Public Function CreateObject6(ByVal progId As Object, Optional ByVal serverName As String = "") As Object
      Return CreateObject6(FixNullString0(progId), serverName)
   End Function

   ''' <summary>
   ''' Returns the ParamArray itself, so a call with no arguments gives an empty Object().
   ''' </summary>
   Public Function Array6(ByVal ParamArray args As Object()) As Object
      Return args
   End Function

   Public Function IsArray6(ByVal value As Object) As Boolean
      If value IsNot Nothing Then
         ' IVB6Array is checked before the value is unwrapped. The generic overloads below are
         ' decided by static type alone.
         If TypeOf value Is IVB6Array Then
            Return True
         End If
      End If

      value = GetVB6VariantValue(value)
      Return IsArray(value)
   End Function

   Public Function IsArray6(ByVal value As VB6Variant) As Boolean
      Return value.IsArray
   End Function

   Public Function IsArray6(Of T)(ByVal array As T()) As Boolean
      Return True
   End Function

   Public Function IsArray6(Of T)(ByVal array As T(,)) As Boolean
      Return True
   End Function

   Public Function IsArray6(Of T)(ByVal array As T(,,)) As Boolean
      Return True
   End Function

   Public Function IsError6(ByVal value As Object) As Boolean
      ' A VB6Variant flagged as an error counts as one. Otherwise its inner value is tested.
      If TypeOf value Is VB6Variant Then
         Dim v As VB6Variant = CType(value, VB6Variant)
         If v.IsError Then
            Return True
         End If
         value = v.Value
      End If

      Return IsError(value)
   End Function

   Public Function IsNothing6(ByVal value As Object) As Boolean
      value = GetVB6VariantValue(value)
      Return IsNothing(value)
   End Function

   Public Function IsNumeric6(ByVal value As Object) As Boolean
      value = GetVB6VariantValue(value)
      Return IsNumeric(value)
   End Function

   Public Sub DebugPrintLine6(ByVal ParamArray args As Object())
      DebugPrint6(args)
      DebugPrint6(New Object() {vbCrLf})
   End Sub

   Public Sub DebugPrint6(ByVal ParamArray args As Object())
      For Each value As Object In args
         ' convert one value into a string
         Dim format As Integer = 0
         Dim text As String = PrepareValueForPrint(format, value)

         ' add spaces to handle Spc(n) and Tab(n)
         If format <> 0 Then
            ' A negative format pads to the next multiple of 8: column 13 gets 3 spaces, column 16
            ' gets a full 8. A positive format pads up to that column: 20 at column 13 gives 7
            ' spaces. If the column is already reached, the text is left as it is.
            If format < 0 Then
               ' Tab
               text = New String(" "c, 8 - DebugColumn Mod 8)
            ElseIf format > DebugColumn Then
               ' Spc
               text = New String(" "c, format - DebugColumn)
            End If
         End If
         Trace.Write(text)
         ' After a line feed the column restarts at the number of characters after it, so the
         ' vbCrLf written by DebugPrintLine6 sets it back to 0.
         Dim lastIndex As Int32 = text.LastIndexOf(ControlChars.Lf)
         If lastIndex < 0 Then
            DebugColumn += text.Length
         Else
            DebugColumn = text.Length - lastIndex - 1
         End If
      Next
   End Sub

   Public Function MsgBox6(ByVal prompt As Object, Optional ByVal buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal title As String = Nothing) As MsgBoxResult
      prompt = GetDefaultMemberIfObject(prompt)

      ' fix an invalid value for buttons (handled by VB6)
      If (buttons And (MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.DefaultButton3)) = (MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.DefaultButton3) Then
         buttons = buttons And Not (MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.DefaultButton3)
      End If

      ' assign default title
      If title Is Nothing Then
         title = ClientInfo.Title
      End If

      ' The flag is cleared in Finally, so it is reset even if MsgBox throws.
      Try
         MsgBoxActive = True
         Return MsgBox(GetDisplayString(prompt), buttons, title)
      Finally
         MsgBoxActive = False
      End Try
   End Function

   Public Function InputBox6(ByVal prompt As String, Optional ByVal title As String = Nothing, Optional ByVal defaultResponse As String = "", Optional ByVal xpos As Int32 = -1, Optional ByVal ypos As Int32 = -1) As String
      ' assign default title
      If title Is Nothing Then
         title = ClientInfo.Title
      End If

      Try
         MsgBoxActive = True
         ' VB6's InputBox accepts isolated CR as its VBCrLf line terminator
         prompt = ConvertCR(prompt)

         ' The position is only applied when both coordinates are given. The -1 defaults leave
         ' InputBox to choose.
         If xpos >= 0 AndAlso ypos >= 0 Then
            ' if both coordinates were specified, convert from Twips to Pixels
            Dim screenPos As Point = TwipsToPixelPoint(xpos, ypos)
            Return InputBox(prompt, title, defaultResponse, screenPos.X, screenPos.Y)
         End If

         Return InputBox(prompt, title, defaultResponse)
      Finally
         MsgBoxActive = False
      End Try
   End Function

   Private Function ConvertCR(ByVal text As String) As String
      ' Turns each CR that isn't followed by LF into CRLF. "a\rb\r\nc" becomes "a\r\nb\r\nc".
      Return Regex.Replace(text, "\r(?!\n)", vbCrLf)
   End Function

   Public Sub SavePicture6(ByVal img As Image, ByVal filename As String)
      If img Is Nothing Then
         InvalidPropertyValue(Nothing)
      End If

      ' always overwrite an existing file
      img.Save(filename, ImageFormat.Bmp)
   End Sub

   Public Sub SavePicture6(ByVal img As Image, ByVal filename As Object)
      SavePicture6(img, FixNullString0(filename))
   End Sub

   Public Function LoadPicture6(Optional ByVal filename As Object = Nothing, Optional ByVal size As Object = Nothing, Optional ByVal colorDepth As Object = Nothing, Optional ByVal x As Object = Nothing, Optional ByVal y As Object = Nothing) As Image
      ' conversion from ByVal arguments
      filename = GetDefaultMemberIfObject(filename)

      Dim filePath As String = FixNullString0(filename)
      ' An empty or missing file name returns Nothing instead of raising an error.
      If filePath.Length = 0 Then
         ' as VB6 function does
         Return Nothing
      End If

      If size IsNot Nothing OrElse colorDepth IsNot Nothing OrElse x IsNot Nothing OrElse y IsNot Nothing Then
         UnsupportedMember(Nothing, "The LoadPicture method isn't fully supported. The LoadPicture6 replacement throws an exception if any argument other the FileName is provided.")
      End If

      ' The bytes are read into memory first so the file isn't locked while the image lives.
      ' Image.FromStream needs its stream to stay open for the image's lifetime, so the
      ' MemoryStream is deliberately not disposed.
      Dim bytes As Byte() = File.ReadAllBytes(filePath)
      Dim ms As New MemoryStream(bytes)
      Return Image.FromStream(ms)
   End Function

   Public Sub ApplicationExit6()
      ' The flag is set before Exit so that code running during shutdown can see it.
      ApplicationIsExiting = True
      Application.Exit()
   End Sub

   Public Function DoEvents6() As Integer
      Application.DoEvents()
      ' similar to VB6's DoEvents( ), which returns the number of open forms in the application
      If Forms6 IsNot Nothing Then
         Return Forms6.Count
      Else
         Return 0
      End If
   End Function

   Public Function DoEvents6(ByVal milliseconds As Integer) As Integer
      ' The sleep blocks the message loop, and messages are pumped only once afterwards.
      Thread.Sleep(milliseconds)
      Return DoEvents6()
   End Function

   Public ReadOnly Property App6() As VB6App
      Get
         If m_App6 Is Nothing Then
            m_App6 = New VB6App()
         End If
         Return m_App6
      End Get
   End Property

   Public Property Printer6() As VB6Printer
      ' VB6 provides a Printer object per thread
      Get
         If m_Printer6 Is Nothing Then
            m_Printer6 = New VB6Printer()
         End If
         Return m_Printer6
      End Get
      Set(ByVal value As VB6Printer)
         ' The Printer object is per thread, so assigning it affects only the current thread.
         m_Printer6 = value
         ' delete any external instance when user assigns to Printer object
         m_Printer6.PrinterObject = Nothing
      End Set
   End Property

   Public ReadOnly Property Printers6() As VB6Printers
      Get
         If m_Printers6 Is Nothing Then
            m_Printers6 = New VB6Printers()
         End If
         Return m_Printers6
      End Get
   End Property

   Public ReadOnly Property Screen6() As VB6Screen
      Get
         If m_Screen6 Is Nothing Then
            m_Screen6 = New VB6Screen()
         End If
         Return m_Screen6
      End Get
   End Property

   ''' <summary>
   ''' Not created lazily. Returns Nothing until m_Forms6 is assigned, which DoEvents6 allows for.
   ''' </summary>
   Public ReadOnly Property Forms6() As VB6Forms
      Get
         Return m_Forms6
      End Get
   End Property

   Public ReadOnly Property Clipboard6() As VB6Clipboard
      Get
         If m_Clipboard6 Is Nothing Then
            m_Clipboard6 = New VB6Clipboard()
         End If
         Return m_Clipboard6
      End Get
   End Property

   Public ReadOnly Property Licenses6() As VB6Licenses
      Get
         If m_Licenses6 Is Nothing Then
            m_Licenses6 = New VB6Licenses()
         End If
         Return m_Licenses6
      End Get
   End Property

   Public Sub Load6(Of T As {New, Form})(ByRef form As T)
      ' follow VB6 behavior
      If form Is Nothing Then
         ' A Nothing reference is replaced by a new instance and written back through ByRef.
         form = New T()
      End If
      ' VB6Form objects are instantiated and then loaded
      If TypeOf form Is VB6Form Then
         CType(CObj(form), VB6Form).PerformLoad()
      End If
   End Sub

   Public Sub Unload6(ByVal form As VB6Form)
      Unload6(form, True)
   End Sub

   Public Sub Load6(ByRef obj As Object)
      If obj Is Nothing Then
         NullReference(Nothing)
      End If

      Dim f As Form = TryCast(obj, Form)
      If f Is Nothing Then
         CantUnload(Nothing)
      End If

      Load6(Of [Form])(f)
   End Sub

   Public Sub Unload6(ByVal form As VB6Form, ByVal justHideIt As Boolean)
      ' doesn't work during application shutdown
      If VB6Form.ApplicationIsExiting Then
         Return
      End If

      ' a form that is unloaded can be simply hidden. Never destroy a form
      ' that user code might still access
      form.FormIsHiding = False
      form.Close()
      ' A form that reports itself unloaded after Close is only hidden, so user code can still
      ' reach it.
      If form.FormIsUnloaded Then
         If justHideIt Then
            form.Visible = False
         End If
      End If
   End Sub

   Public Sub Unload6(ByVal form As Object)
      If form Is Nothing Then
         NullReference(Nothing)
      ElseIf TypeOf form Is VB6Form Then
         Unload6(CType(CObj(form), VB6Form))
      ElseIf TypeOf form Is Form Then
         ' Forms that aren't VB6Forms can be simply closed
         CType(CObj(form), Form).Close()
      Else
         CantUnload(Nothing)
      End If
   End Sub
End Module
