Imports System.Reflection
Imports System.Reflection.BindingFlags
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

''' <summary>
''' General helpers for converted code. String comparisons here ignore case.
''' </summary>
Friend Module Functions

  ''' <summary>
  ''' Both values are evaluated before the call, as with VB's IIf.
  ''' </summary>
  Public Function IIF(Of T)(expression As Boolean, trueValue As T, falseValue As T) As T
    If expression Then Return trueValue Else Return falseValue
  End Function

  Public Function SplitLines(text As String) As String()
    ' Only CRLF separates lines, so a bare LF stays inside a line. Nothing yields one empty
    ' line.
    Return FixNullString(text).Split(New String() {vbCrLf}, StringSplitOptions.None)
  End Function

  Public Function ParseEnum(Of T)(text As String) As T
    ' Names are matched ignoring case. An unknown name throws.
    Return CType([Enum].Parse(GetType(T), text, True), T)
  End Function

  Public Function Choose(Of T)(index As Integer, ParamArray values As T()) As T
    ' The index is zero-based. An index out of range throws.
    Return values(index)
  End Function

  ''' <summary>
  ''' Returns False when nothing matches.
  ''' </summary>
  Public Function IsAnyOf(search As String, ParamArray values() As String) As Boolean
    For i = 0 To values.Length - 1
      If EqualStrings(search, values(i)) Then Return True
    Next
  End Function

  Public Function FixNullString(value As String) As String
    If value Is Nothing Then value = ""
    Return value
  End Function

  Public Function FixNullString(value As Object) As String
    ' The variant is unwrapped first. Byte arrays become text instead of their type name.
    value = VB6VariantMethods.GetVB6VariantValue(value)
    Dim b As Byte() = TryCast(value, Byte())
    If b IsNot Nothing Then Return VBMigrationPartner_Support.ByteArrayToString6(b)
    If value Is Nothing Then Return ""
    Return value.ToString
  End Function

  Public Function RemoveDictionaryValue(Of K, V)(dict As Dictionary(Of K, V), value As V) As Boolean

    Dim key As K = Nothing
    Dim found As Boolean = False
    For Each Item In dict
      If Item.Value.Equals(value) Then
        key = Item.Key
        found = True
        Exit For
      End If
    Next

    If found Then dict.Remove(key)
    Return found

  End Function

  Public Function DeleteBeforeSubstring(text As String, substring As String) As String
    Dim i = text.IndexOf(substring)
    If i >= 0 Then text = text.Substring(i)
    Return text
  End Function

  Public Function DeleteSuffix(text As String, ParamArray suffixes() As String) As String
    For Each suffix In suffixes
      ' Only the first matching suffix, in argument order, is removed. Order matters when one
      ' suffix ends with another, e.g. "es" and "s".
      If text.EndsWith(suffix) Then Return DeleteFromEnd(text, suffix.Length)
    Next
    Return text
  End Function

  Public Function DeleteFromEnd(text As String, numChars As Integer) As String
    ' Text shorter than numChars comes back unchanged.
    If text.Length >= numChars Then text = text.Substring(0, text.Length - numChars)
    Return text
  End Function

  Public Function ProperCase(text As String) As String
    Return StrConv(text, VbStrConv.ProperCase)
  End Function

  Public Function StripRedundantWhiteSpaces(text As String) As String
    ' Runs of two or more whitespace characters become one space. Single tabs and newlines are
    ' kept.
    Return Regex.Replace(text.Trim, "\s{2,}", " ")
  End Function

  Public Function EqualStrings(s1 As String, s2 As String) As Boolean
    ' Ignores case. Two Nothing values compare equal.
    Return String.Compare(s1, s2, True) = 0
  End Function

  Public Function EmbedInParenthesis(text As String) As String
    Return "(" & text & ")"
  End Function

  Public Function IsQuoteDelimited(text As String) As Boolean
    ' Needs a quote at both ends, so a lone quote character does not match.
    Return Regex.IsMatch(text, "^"".*""$")
  End Function

  ''' <summary>
  ''' Exactly one character is cut from each end. With no delimiters it is cut unconditionally.
  ''' When a left delimiter is given, the ends are checked first, and the right delimiter defaults
  ''' to the left.
  ''' </summary>
  Public Function DeleteDelimiters(text As String, Optional leftDelimiter As String = Nothing, Optional rightDelimiter As String = Nothing) As String
    If leftDelimiter IsNot Nothing Then
      If rightDelimiter Is Nothing Then rightDelimiter = leftDelimiter
      If leftDelimiter.Length > 0 AndAlso Not text.StartsWith(leftDelimiter) Then Return text
      If rightDelimiter.Length > 0 AndAlso Not text.EndsWith(rightDelimiter) Then Return text
    End If
    If text.Length >= 2 Then
      text = text.Substring(1, text.Length - 2)
    End If
    Return text
  End Function

  Public Function FilterAmpersands(text As String) As String
    ' Removes mnemonic markers: "&File" gives "File", and "A&&B" gives "A&B", because only an
    ' "&" not followed by another is dropped.
    Return Regex.Replace(FixNullString(text), "&(?!&)", "")
  End Function

  ''' <summary>
  ''' Arrays and unlisted reference types give Nothing. Fixed strings give "" and enums give 0.
  ''' </summary>
  Public Function GetDefaultValue(type As Type) As Object
    Dim result As Object = Nothing
    If Not type.IsArray Then
      Select Case type.Name.ToLower
        Case "integer", "long", "single", "double", "byte", "decimal", "short"
          result = Activator.CreateInstance(type)
        Case "boolean"
          result = False
        Case "date"
          result = Date.MinValue
        Case "string", "stringbuilder6"
          result = ""
        Case Else
          If GetType(IVB6FixedString).IsAssignableFrom(type) Then
            result = ""
          ElseIf type.IsEnum Then
            result = 0
          End If
      End Select
    End If
    Return result
  End Function

  Public Function ArrayToCodeString(array As String()) As String
    ' Lines are joined with CR and escaped into one code string, and CodeStringToArray reverses
    ' this. An element that itself contains CR comes back as two elements.
    Dim text = String.Join(vbCr, array)
    Return Regex.Escape(text)
  End Function

  Public Function CodeStringToArray(code As String) As String()
    Dim text = Regex.Unescape(code)
    Return text.Split(CChar(vbCr))
  End Function

  Public Function GetDllList(dirName As String, Optional searchoption As IO.SearchOption = IO.SearchOption.TopDirectoryOnly, Optional searchPattern As String = Nothing) As String()
    Dim result As New Generic.List(Of String)
    For Each fileName In IO.Directory.GetFiles(dirName, "*.dll", searchoption)
      ' A "*.dll" search can also return longer extensions, so each name is checked again.
      If Not IsDllFile(fileName) Then Continue For
      If searchPattern IsNot Nothing Then
        Dim name As String = IO.Path.GetFileNameWithoutExtension(fileName)
        ' The pattern is unanchored, ignores case and is applied to the name without its
        ' extension.
        If Not Regex.IsMatch(name, searchPattern, RegexOptions.IgnoreCase) Then Continue For
      End If
      result.Add(fileName)
    Next
    Return result.ToArray
  End Function

  Public Function TryGetCustomAttribute(Of T As Attribute)(mi As MemberInfo, ByRef attr As T) As Boolean
    attr = GetCustomAttribute(Of T)(mi)
    Return attr IsNot Nothing
  End Function

  Public Function GetCustomAttribute(Of T As Attribute)(mi As MemberInfo) As T
    ' Returns Nothing when the attribute is absent. More than one instance makes
    ' GetCustomAttribute throw.
    If Attribute.IsDefined(mi, GetType(T)) Then
      Return CType(Attribute.GetCustomAttribute(mi, GetType(T)), T)
    End If
  End Function

  Public Function GetCustomAttribute(Of T As Attribute)(asm As Assembly) As T
    If Attribute.IsDefined(asm, GetType(T)) Then
      Return CType(Attribute.GetCustomAttribute(asm, GetType(T)), T)
    End If
  End Function

  Public Function GetCustomAttribute(Of T As Attribute)(pi As ParameterInfo) As T
    If Attribute.IsDefined(pi, GetType(T)) Then
      Return CType(Attribute.GetCustomAttribute(pi, GetType(T)), T)
    End If
  End Function

  Public Function GetCustomAttributes(Of T As Attribute)(mi As MemberInfo) As T()
    Return CType(Attribute.GetCustomAttributes(mi, GetType(T)), T())
  End Function

  ''' <summary>
  ''' Each thread gets its own map, created on first access. Types registered on one thread are
  ''' not seen on another.
  ''' </summary>
  <ThreadStatic()>
  Private m_VB6ObjectAttributes As Dictionary(Of Type, VB6ObjectAttribute)
  Public ReadOnly Property VB6ObjectAttributes As Dictionary(Of Type, VB6ObjectAttribute)
    Get
      If m_VB6ObjectAttributes Is Nothing Then m_VB6ObjectAttributes = New Dictionary(Of Type, VB6ObjectAttribute)
      Return m_VB6ObjectAttributes
    End Get
  End Property

  ''' <summary>
  ''' Returns the first entry, in dictionary order, whose TypeName or AlternateName matches
  ''' ignoring case. With getMappingType, a set MappingType replaces the key type. With no match
  ''' it returns Nothing and leaves type unchanged.
  ''' </summary>
  Public Function FindVB6ObjectAttribute(typeName As String, Optional ByRef type As Type = Nothing, Optional getMappingType As Boolean = False) As VB6ObjectAttribute
    For Each Item In VB6ObjectAttributes
      Dim attr As VB6ObjectAttribute = Item.Value
      If IsAnyOf(typeName, attr.TypeName, attr.AlternateName) Then
        type = Item.Key
        If getMappingType AndAlso attr.MappingType IsNot Nothing Then
          type = attr.MappingType
        End If
        Return attr
      End If
    Next
  End Function

  Public Function ConvertTypeNameToNetType(typeName As String, Optional defaultResultType As Type = Nothing, Optional resolveInterfaceToClass As Boolean = False) As Type
    Dim isArray = False
    Dim result As Type = Nothing
    ' Input is lowercased. A trailing "()" means an array of the element type. Integer maps to
    ' 16 bits and Long to 32 bits.
    typeName = typeName.ToLower
    If typeName.EndsWith("()") Then
      isArray = True
      typeName = DeleteFromEnd(typeName, 2)
    End If
    Select Case typeName
      Case "byte" : result = GetType(Byte)
      Case "integer" : result = GetType(Int16)
      Case "long" : result = GetType(Int32)
      Case "single" : result = GetType(Single)
      Case "double" : result = GetType(Double)
      Case "date" : result = GetType(Date)
      Case "string" : result = GetType(String)
      Case "object", "variant" : result = GetType(Object)
      Case "ole_color" : result = GetType(System.Drawing.Color)
      Case "ole_tristate" : result = GetType(Int32)
      Case "ole_optexclusive" : result = GetType(Boolean)
    End Select
    If result Is Nothing Then
      If IsPictureTypeName(typeName) Then
        result = GetType(System.Drawing.Image)
      ElseIf IsFontTypeName(typeName) Then
        result = GetType(System.Drawing.Font)
      End If
    End If
    ' Sources are tried in order: built-in names, picture and font names, the attribute map,
    ' then the ProgID table. The first hit wins. The default type is applied after the array
    ' step, so it is never turned into an array.
    If result Is Nothing Then FindVB6ObjectAttribute(typeName, result, True)
    If result Is Nothing Then VB6Utils.TypesWithProgID.TryGetValue(typeName, result)
    If result IsNot Nothing Then
      If isArray Then
        result = result.MakeArrayType
      End If
    End If
    If result Is Nothing Then result = defaultResultType
    If result IsNot Nothing AndAlso result.IsInterface Then
      If resolveInterfaceToClass Then
        Dim Annotation = GetCustomAttribute(Of VB6AnnotationAttribute)(result)
        If Annotation IsNot Nothing AndAlso
           Annotation.UseClassSuffix Then
          ' An interface marked UseClassSuffix resolves to the type in the same assembly named
          ' with "Class" appended. If no such type exists, the interface is kept.
          Dim ClassType As Type = result.Assembly.GetType(result.FullName & "Class")
          If ClassType IsNot Nothing Then result = ClassType
        End If
      End If
    End If
    Return result
  End Function

  Public Function IsPictureTypeName(text As String) As Boolean
    Return Regex.IsMatch(text, "^(stdole\.)?(StdPicture|Picture|IPicture|PictureDisp|IPictureDisp|Image|Bitmap)$", RegexOptions.IgnoreCase)
  End Function

  Public Function IsFontTypeName(text As String) As Boolean
    Return Regex.IsMatch(text, "^(stdole\.)?(StdFont|Font|IFont)$", RegexOptions.IgnoreCase)
  End Function

  Public Function IsDllFile(fileName As String) As Boolean
    Return IO.Path.GetExtension(fileName).ToLower = ".dll"
  End Function

  Public Function GetProperty(obj As Object, propertyName As String, Optional defaultValue As Object = Nothing) As Object
    If obj Is Nothing Then Return defaultValue
    Try
      ' Any failure, including an exception from the getter, returns defaultValue.
      Dim pi = obj.GetType.GetProperty(propertyName)
      If pi Is Nothing Then Return defaultValue
      Return pi.GetValue(obj, Nothing)
    Catch ex As Exception
      Return defaultValue
    End Try
  End Function

  Public Function SetProperty(obj As Object, propertyName As String, val As Object) As Boolean
    If obj Is Nothing Then Return False
    Try
      Dim pi As PropertyInfo = Nothing
      Dim t = obj.GetType
      ' Searches from the most derived type, one level at a time, so a property hidden in a
      ' derived class resolves to the derived one.
      While pi Is Nothing AndAlso t IsNot Nothing
        pi = t.GetProperty(propertyName, DeclaredOnly Or Instance Or [Public])
        t = t.BaseType
      End While
      If pi Is Nothing Then Return False
      ' Other IConvertible targets go through Convert.ChangeType. Any conversion or setter
      ' failure returns False.
      If pi.PropertyType Is GetType(Boolean) Then
        val = CBool(val)
      ElseIf pi.PropertyType.IsEnum Then
        val = CInt(val)
      ElseIf GetType(IConvertible).IsAssignableFrom(pi.PropertyType) Then
        val = Convert.ChangeType(val, pi.PropertyType)
      End If
      pi.SetValue(obj, val, Nothing)
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

  Public Function InvokeMethod(obj As Object, methodName As String, ParamArray args() As Object) As Object
    ' An exception thrown by the method arrives wrapped in TargetInvocationException.
    Return obj.GetType.InvokeMember(methodName, System.Reflection.BindingFlags.InvokeMethod, Nothing, obj, args)
  End Function

  Public Function IsPrimitiveType(value As Object) As Boolean
    ' Nothing and strings count as primitive. Decimal and Date do not.
    If value Is Nothing OrElse TypeOf value Is String OrElse value.GetType.IsPrimitive Then Return True
    Return False
  End Function

  ''' <summary>
  ''' Returns exported types unless includePrivateTypes is set. Any failure is traced at level 2
  ''' and returns an empty array, even if some types did load.
  ''' </summary>
  Public Function GetAssemblyTypes(asm As System.Reflection.Assembly, Optional includePrivateTypes As Boolean = False) As System.Type()

    DebugHelpers.Trace(2, "Parsing types in assembly '{0}'", asm.Location)

    Try
      If includePrivateTypes Then
        Return asm.GetTypes
      Else
        Return asm.GetExportedTypes
      End If
    Catch ex As Exception
      DebugHelpers.Trace(2, "{2} while extracting types from assembly '{0}' :{1}", asm.FullName, ex.Message, ex.GetType.Name)
      If TypeOf ex Is Reflection.ReflectionTypeLoadException Then
        For Each e In CType(ex, Reflection.ReflectionTypeLoadException).LoaderExceptions
          DebugHelpers.Trace(2, "  {0}", e.Message)
        Next
      End If
      Return New System.Type() {}
    End Try

  End Function

  Public Function ToDegrees(radians As Double) As Single
    Return CSng(radians * 180 / Math.PI)
  End Function

  ''' <summary>
  ''' Sets obj to Nothing after disposing it. If Dispose throws, the exception is swallowed and
  ''' obj keeps its reference.
  ''' </summary>
  Public Sub DisposeClear(Of T As IDisposable)(ByRef obj As T)
    Try
      If obj IsNot Nothing Then obj.Dispose()
      obj = Nothing
    Catch ex As Exception
    End Try
  End Sub

End Module
