#If _MyType <> "Empty" Then

''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/*" />
Public Module VBMigrationPartner_Support


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Global constants to be integrated from modConstants
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VB6Library.modConstants/ADODB_DataTypeEnum_adDBFileTime/*" />
    Public Const ADODB_DataTypeEnum_adDBFileTime As Short = &H87S

    ''' <summary>
    ''' A time-only date literal takes the date part of the default Date, so this equals Nothing
    ''' assigned to a Date.
    ''' </summary>
    Public Const EmptyDate6 As Date = #12:00:00 AM#
    Public Const VB6DTPicker_MinDate As Date = #1/1/1753#
    Public Const VB6DTPicker_MaxDate As Date = #12/31/9998#


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Backward-compatibility methods (hidden from docs)
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' <exclude/>
    ''' <summary>
    ''' Returns True if we're using the migration library on VB6, False when running in .NET
    ''' </summary>
    <VB6Signature("VB6.VBNB.GetMigrationMode", "6")>
    Public Function IsRunningVB6() As Boolean
        ' Always False in this library.
        Return False
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.FixNullString6", "6", True)>
    Public Function FixNullString6(ByRef value As String) As String
        ' ByRef: a Nothing argument is replaced in the caller's variable too, not only in the
        ' return value.
        If value Is Nothing Then value = ""
        Return value
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.FixNullStringArray6", "6", True)>
    Public Function FixNullStringArray6(ByVal array() As String) As String()
        Dim i As Integer
        For i = 0 To array.Length - 1
            ' Changes the passed array in place and returns that same instance; a Nothing
            ' array throws on array.Length.
            If array(i) Is Nothing Then array(i) = ""
        Next i
        Return array
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.FixNullValue6", "6")>
    Public Function FixNullValue6(ByVal value As System.Object) As System.Object
        ' Nothing, Null and Empty all become ""; any other value is returned unchanged, not
        ' converted to String.
        If value Is Nothing OrElse IsNull6(value) OrElse IsEmpty6(value) Then
            Return ""
        End If

        Return value
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.FixNullString0", "6")>
    Public Function FixNullString0(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Dim index As Integer = value.IndexOf(ChrW(0))
        ' Cut at the first NUL: "ab" & ChrW(0) & "cd" gives "ab".
        If index >= 0 Then value = value.Remove(index)
        Return value
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.FixNullString0", "6")>
    Public Function FixNullString0(ByVal value As Object) As String
        ' Unwrap first so a Variant holding a Byte() is decoded instead of going through
        ' ToString.
        value = GetVB6VariantValue(value)

        Dim bytes As Byte() = TryCast(value, Byte())
        ' Byte arrays decode as two bytes per character with no truncation at NUL.
        If bytes IsNot Nothing Then Return ByteArrayToString6(bytes)

        If value Is Nothing Then Return ""
        Return FixNullString0(value.ToString)
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.DateToDouble6")>
    Public Function DateToDouble6(ByVal value As Date) As Double
        ' OLE Automation serial: whole days plus the time of day as the fraction, so 6 p.m.
        ' adds 0.75.
        Return value.ToOADate()
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.DateToDouble6")>
    Public Function DateToDouble6(ByVal value As Object) As Double
        Return DateToDouble6(CDate(value))
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.DoubleToDate6")>
    Public Function DoubleToDate6(ByVal value As Double) As Date
        Return Date.FromOADate(value)
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.DoubleToDate6")>
    Public Function DoubleToDate6(ByVal value As Object) As Date
        Return DoubleToDate6(CDbl(value))
    End Function

    ''' <exclude/>
    <VB6Signature("CBool")>
    Public Function CBool6(ByVal value As Object) As Boolean
        ' Null raises invalid use of null before any default-member lookup or conversion.
        If IsNull6(value) Then
            InvalidUseOfNull(Nothing)
        End If
        value = GetDefaultMember6(Of Boolean)(value)

        ' Manage the case of a Variant with a Boolean nested value
        ' Recursing sends a nested value through the Null check again.
        If TypeOf value Is VB6Variant Then Return CBool6(DirectCast(value, VB6Variant).Value)
        Return CBool(value)
    End Function

    ''' <exclude/>
    <VB6Signature("CStr")>
    Public Function CStr6(ByVal value As Object) As String
        ' Nothing and Empty give "" and Null raises; the Return Nothing after it runs only if
        ' InvalidUseOfNull returns.
        If value Is Nothing OrElse IsEmpty6(value) Then Return ""
        If IsNull6(value) Then
            InvalidUseOfNull(Nothing)
            Return Nothing
        End If

        ' Manage the case of a Variant with a String nested value
        If TypeOf value Is VB6Variant Then Return CStr6(DirectCast(value, VB6Variant).Value)

        If TypeOf value Is String Then
            Return value.ToString
        ElseIf TypeOf value Is Byte() Then
            Return ByteArrayToString6(DirectCast(value, Byte()))
        End If

        ' Anything else, numbers and dates included, is formatted by Str6.
        Return Str6(value)
    End Function


    ''' <exclude/>
    <VB6Signature("CDbl")>
    Public Function CDbl6(ByVal value As Object) As Double
        ' Manage the case of a Variant with a true Double nested value
        If TypeOf value Is VB6Variant Then
            Dim v As VB6Variant = DirectCast(value, VB6Variant)
            ' An Empty Variant converts to 0 with no error.
            If v.IsEmpty() Then Return 0

            If v.VarType() = Microsoft.VisualBasic.VariantType.Object Then
                'Note that the value surely isn't empty

                ' Manage the case of a Variant with an Object nested value
                'But if nested object is null reference
                If v.Value Is Nothing Then NullReference(Nothing)
                ' Object-typed Variants are resolved to their default member and converted
                ' again; a Nothing object raises a null reference first.
                Return CDbl6(GetDefaultMember6(v.Value))

            Else
                ' Manage the case of a Variant with a scalar nested value

                Return CDbl6(v.Value)
            End If
        End If

        ' Manage a source DateTime
        If TypeOf value Is Date Then Return DateToDouble6(value)

        ' Manage a string containing a numeric expression
        If IsNumeric6(value) Then Return CDbl(value)

        ' Dates were turned into their OLE serial and numeric values, strings included, went
        ' through CDbl; what remains raises invalid use of null for Null and type mismatch for
        ' anything else.
        If IsNull6(value) Then
            InvalidUseOfNull(Nothing)
        Else
            TypeMismatch(Nothing)
            Return 0
        End If

    End Function

    ''' <exclude/>
    <VB6Signature("/")>
    Public Function Div6(ByVal num1 As Double, ByVal num2 As Double) As Double
        ' Double division would give NaN or Infinity, so a zero divisor is checked first: 0/0
        ' raises error 6 and n/0 raises error 11, and only non-zero divisors reach the
        ' division.
        If num2 = 0 Then
            If num1 = 0 Then
                ' 0/0 raises run-time error number 6 - Overflow.
                Err.Raise(6)
            Else
                ' #/0 raises run-time error number 11 - Division by zero.
                Err.Raise(11)
            End If
        End If

        Return (num1 / num2)
    End Function

    ''' <exclude/>
    <VB6Signature("/")>
    Public Function Div6(ByVal num1 As Object, ByVal num2 As Object) As Double

        Try
            ' A failure converting either operand is reported as a type mismatch.
            Return Div6(CDbl(num1), CDbl(num2))
        Catch ex As Exception
            ' Invalid cast or format
            TypeMismatch(Nothing)
            Return 0
        End Try

    End Function

    ''' <exclude/>
    <VB6Signature("VB6.StringToByteArray6")>
    Public Function StringToByteArray6(ByVal value As Object) As Byte()
        Dim bytes As Byte() = TryCast(value, Byte())
        If bytes IsNot Nothing Then Return bytes
        ' Byte arrays are returned without a copy and Nothing stays Nothing; anything else is
        ' converted by ToString.
        If value Is Nothing Then Return Nothing
        Return StringToByteArray6(value.ToString)
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.StringToByteArray6")>
    Public Function StringToByteArray6(ByVal text As String) As Byte()
        ' Two bytes per character, low byte first; count is the upper bound, so "" gives bound
        ' -1 and a zero-length array. Example: "A" gives 41 00.
        Dim count As Integer = text.Length * 2 - 1
        Dim bytes(count) As Byte
        Dim ndx As Integer = 0
        Dim i As Integer
        Dim value As Integer
        For i = 0 To text.Length - 1
            value = AscW(text.Chars(i))
            bytes(ndx) = CByte(value And &HFF)
            bytes(ndx + 1) = CByte(value >> 8)
            ndx += 2
        Next
        Return bytes
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.ByteArrayToString6", "6")>
    Public Function ByteArrayToString6(ByVal value As Object) As String
        Dim bytes As Byte() = TryCast(value, Byte())
        If bytes IsNot Nothing Then Return ByteArrayToString6(bytes)
        ' Nothing stays Nothing; non-byte values come back as their ToString text.
        If value Is Nothing Then Return Nothing
        Return value.ToString
    End Function
    ''' <exclude/>
    <VB6Signature("VB6.ByteArrayToString6", "6")>
    Public Function ByteArrayToString6(ByVal bytes() As Byte) As String
        Dim sb As New System.Text.StringBuilder
        Dim i As Integer
        Dim value As UInt16
        ' Bytes pair up low byte first, and an odd last byte becomes a character with high
        ' byte 0. Example: 41 00 42 gives "AB".
        For i = 0 To bytes.Length - 1 Step 2
            value = CUInt(bytes(i))
            If i + 1 < bytes.Length Then value += CUInt(bytes(i + 1)) << 8
            sb.Append(ChrW(value))
        Next
        Return sb.ToString
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.ByteArrayToString6")>
    Public Function ByteArrayToString6(ByVal bytes As VB6Array(Of Byte)) As String
        Return ByteArrayToString6(bytes.Items)
    End Function


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' VB6Array support
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' <exclude/>
    ''' <summary>
    ''' Clone a collection until we implement even VB6Collection
    ''' </summary>
    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/CloneCollection6/*" />
    <VB6Signature("VB6.CloneCollection6")>
    Public Function CloneCollection6(ByVal enumerator As System.Collections.IEnumerable) As System.Collections.IEnumerable
        ' A shallow copy: items keep their references, and the result is always a List(Of
        ' Object) whatever the source type.
        Dim newCoolection As New List(Of Object)
        For Each item As Object In enumerator
            newCoolection.Add(item)
        Next
        Return newCoolection
    End Function

    ''' <exclude/>
    ''' <summary>
    ''' Clone a collection until we implement even VB6Collection
    ''' </summary>
    <VB6Signature("VB6.CloneCollection6")>
    Public Function CloneCollection6(ByVal enumerator As Object) As System.Collections.IEnumerable
        ' CType throws InvalidCastException when the value isn't enumerable.
        Return CloneCollection6(CType(enumerator, System.Collections.IEnumerable))
    End Function

#Region "Array Cloning functions"

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/CloneArray6_1D/*" />
    <VB6Signature("VB6.CloneArray6")>
    Public Function CloneArray6(Of T)(ByVal arr() As T, Optional ByVal deepCloning As Boolean = False) As T()
        ' Don't go on if array is empty
        Dim type As System.Type = GetType(T)
        ' Element types chosen by TypeRequiresDeepCloning always get a deep copy, even when
        ' the caller passes False; the flag can only add depth, never remove it.
        If Not deepCloning Then deepCloning = TypeRequiresDeepCloning(type)
        ' Nothing and zero-length arrays come back as the same instance, not a copy.
        If arr Is Nothing OrElse arr.Length = 0 Then Return arr

        If deepCloning Then
            ' Ensure that all nested arrays and VB6 structures are copied
            Dim arr2(arr.GetUpperBound(0)) As T
            Dim i As Integer
            For i = 0 To arr.GetUpperBound(0)
                Dim value As Object = arr(i)
                If value Is Nothing Then
                    ' Nop
                ElseIf TypeOf value Is System.Array Then
                    value = CloneArrayDeep(DirectCast(value, System.Array))
                ElseIf TypeOf value Is IVB6Array Then
                    value = DirectCast(value, IVB6Array).Clone(True)
                Else
                    ' Any other element must implement ICloneable, or the DirectCast throws
                    ' InvalidCastException.
                    value = DirectCast(value, ICloneable).Clone()
                End If
                arr2(i) = CType(value, T)
            Next
            Return arr2
        End If

        ' Array.Clone is shallow, so reference-type elements are shared by both arrays.
        Return DirectCast(arr.Clone, T())
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/CloneArray6_2D/*" />
    <VB6Signature("VB6.CloneArray6")>
    Public Function CloneArray6(Of T)(ByVal arr(,) As T, Optional ByVal deepCloning As Boolean = False) As T(,)
        ' Don't go on if array is empty
        Dim type As System.Type = GetType(T)
        If Not deepCloning Then deepCloning = TypeRequiresDeepCloning(type)
        If arr Is Nothing OrElse arr.Length = 0 Then Return arr

        ' Same rules as the one-dimensional overload, applied element by element over both
        ' dimensions.
        If deepCloning Then
            ' Ensure that all nested arrays and VB6 structures are copied
            Dim arr2(arr.GetUpperBound(0), arr.GetUpperBound(1)) As T
            Dim i, j As Integer
            For i = 0 To arr.GetUpperBound(0)
                For j = 0 To arr.GetUpperBound(1)
                    Dim value As Object = arr(i, j)
                    If value Is Nothing Then
                        ' Nop
                    ElseIf TypeOf value Is System.Array Then
                        value = CloneArrayDeep(DirectCast(value, System.Array))
                    ElseIf TypeOf value Is IVB6Array Then
                        value = DirectCast(value, IVB6Array).Clone(True)
                    Else
                        value = DirectCast(value, ICloneable).Clone()
                    End If
                    arr2(i, j) = CType(value, T)
                Next
            Next
            Return arr2
        End If

        Return DirectCast(arr.Clone, T(,))
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/CloneArray6_3D/*" />
    <VB6Signature("VB6.CloneArray6")>
    Public Function CloneArray6(Of T)(ByVal arr(,,) As T, Optional ByVal deepCloning As Boolean = False) As T(,,)
        ' Don't go on if array is empty
        Dim type As System.Type = GetType(T)
        If Not deepCloning Then deepCloning = TypeRequiresDeepCloning(type)
        If arr Is Nothing OrElse arr.Length = 0 Then Return arr

        If deepCloning Then
            ' Ensure that all nested arrays and VB6 structures are copied
            Dim arr2(arr.GetUpperBound(0), arr.GetUpperBound(1), arr.GetUpperBound(2)) As T
            Dim i, j, k As Integer
            For i = 0 To arr.GetUpperBound(0)
                For j = 0 To arr.GetUpperBound(1)
                    For k = 0 To arr.GetUpperBound(2)
                        Dim value As Object = arr(i, j, k)
                        If value Is Nothing Then
                            ' Nop
                        ElseIf TypeOf value Is System.Array Then
                            value = CloneArrayDeep(DirectCast(value, System.Array))
                        ElseIf TypeOf value Is IVB6Array Then
                            value = DirectCast(value, IVB6Array).Clone(True)
                        Else
                            value = DirectCast(value, ICloneable).Clone()
                        End If
                        arr2(i, j, k) = CType(value, T)
                    Next
                Next
            Next
            Return arr2
        End If

        Return DirectCast(arr.Clone, T(,,))
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/CloneArray6_IVB6Array/*" />
    <VB6Signature("VB6.CloneArray6")>
    Public Function CloneArray6(ByVal array As IVB6Array, Optional ByVal deepCloning As Boolean = False) As Object
        ' Nothing in, Nothing out.
        If array IsNot Nothing Then Return array.Clone(deepCloning)
        Return Nothing
    End Function

    <VB6Signature("VB6.CloneArray6")>
    Public Function CloneArray6(ByVal value As Object) As Object
        ' Non-arrays, Nothing included, are returned unchanged; arrays get a shallow
        ' Array.Clone.
        Dim arr As System.Array = TryCast(value, System.Array)
        If arr Is Nothing Then Return value
        Return arr.Clone()
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/TypeRequiresDeepCloning/*" />
    Private Function TypeRequiresDeepCloning(ByVal type As System.Type) As Boolean
        ' True only for array element types, as in jagged arrays, and for value types that
        ' implement ICloneable; primitives, Date, Decimal and Guid are excluded first.
        ' Example: Integer gives False, Integer() gives True, and a class implementing
        ' ICloneable gives False because it isn't a value type.
        Return Not ((type.IsPrimitive OrElse _
                    type Is GetType(Date) OrElse _
                    type Is GetType(Decimal) OrElse _
                    type Is GetType(Guid))) AndAlso _
               (type.IsArray OrElse (type.IsValueType AndAlso GetType(System.ICloneable).IsAssignableFrom(type)))
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/CloneArrayDeep/*" />
    Private Function CloneArrayDeep(ByVal arr As System.Array) As System.Array
        ' Don't go on if array is empty
        If arr Is Nothing OrElse arr.Length = 0 Then Return arr

        ' Clone keeps the element type and lower bounds, and the loops run from GetLowerBound,
        ' so arrays that aren't zero-based are copied index for index.
        If arr.Rank = 1 Then
            Dim arr2 As System.Array = DirectCast(arr.Clone, System.Array)
            For i As Integer = arr.GetLowerBound(0) To arr.GetUpperBound(0)
                arr2.SetValue(CloneElement(arr.GetValue(i)), i)
            Next i
            Return arr2
        ElseIf arr.Rank = 2 Then
            Dim arr2 As System.Array = DirectCast(arr.Clone, System.Array)
            For i As Integer = arr.GetLowerBound(0) To arr.GetUpperBound(0)
                For j As Integer = arr.GetLowerBound(1) To arr.GetUpperBound(1)
                    arr2.SetValue(CloneElement(arr.GetValue(i, j)), i, j)
                Next
            Next i
            Return arr2
        ElseIf arr.Rank = 3 Then
            Dim arr2 As System.Array = DirectCast(arr.Clone(), System.Array)
            For i As Integer = arr.GetLowerBound(0) To arr.GetUpperBound(0)
                For j As Integer = arr.GetLowerBound(1) To arr.GetUpperBound(1)
                    For k As Integer = arr.GetLowerBound(2) To arr.GetUpperBound(2)
                        arr2.SetValue(CloneElement(arr.GetValue(i, j, k)), i, j, k)
                    Next
                Next
            Next i
            Return arr2
        End If
        ' Arrays of rank above 3 reach this throw.
        Throw New ArgumentException("Deep cloning of arrays with 3 or more dimensions isn't supported")
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/CloneElement/*" />
    Private Function CloneElement(ByVal element As Object) As Object
        ' Unlike the top-level check, any ICloneable element is cloned here, reference types
        ' included; other objects are shared.
        If element Is Nothing Then Return element
        If TypeOf element Is System.Array Then
            Return CloneArrayDeep(DirectCast(element, System.Array))
        ElseIf TypeOf element Is ICloneable Then
            Return DirectCast(element, ICloneable).Clone()
        Else
            Return element
        End If
    End Function

#End Region


    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/InitializeArray6_1D/*" />
    <VB6Signature("VB6.InitializeArray6")>
    Public Sub InitializeArray6(Of T As New)(ByRef array() As T, ByVal ubound As Integer)
        ' The caller's variable receives a new array from CreateArray6 with lower bound 0; the
        ' old array and its contents are dropped.
        array = VB6ArrayMethods.CreateArray6(Of T)(0, ubound)
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/InitializeArray6_2D/*" />
    <VB6Signature("VB6.InitializeArray6")>
    Public Sub InitializeArray6(Of T As New)(ByRef array(,) As T, ByVal ubound As Integer, ByVal ubound2 As Integer)
        array = VB6ArrayMethods.CreateArray6(Of T)(0, ubound, 0, ubound2)
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/InitializeArray6_3D/*" />
    <VB6Signature("VB6.InitializeArray6")>
    Public Sub InitializeArray6(Of T As New)(ByRef array(,,) As T, ByVal ubound As Integer, ByVal ubound2 As Integer, ByVal ubound3 As Integer)
        array = VB6ArrayMethods.CreateArray6(Of T)(0, ubound, 0, ubound2, 0, ubound3)
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/InitializeArray6_1Dnu/*" />
    <VB6Signature("VB6.InitializeArray6", "6")>
    Public Sub InitializeArray6(Of T As New)(ByRef array() As T)
        ' The existing upper bound is reused, so the array must already exist; a Nothing array
        ' throws on GetUpperBound.
        InitializeArray6(array, array.GetUpperBound(0))
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/InitializeArray6_2Dnu/*" />
    <VB6Signature("VB6.InitializeArray6", "6")>
    Public Sub InitializeArray6(Of T As New)(ByRef array(,) As T)
        InitializeArray6(array, array.GetUpperBound(0), array.GetUpperBound(1))
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/InitializeArray6_3Dnu/*" />
    <VB6Signature("VB6.InitializeArray6", "6")>
    Public Sub InitializeArray6(Of T As New)(ByRef array(,,) As T)
        InitializeArray6(array, array.GetUpperBound(0), array.GetUpperBound(1), array.GetUpperBound(2))
    End Sub


    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Recordset.ActiveConnection support
    <VB6Signature("VB6.SetRecordsetActiveConnection6")>
    Public Sub SetRecordsetActiveConnection6(ByVal rs As ADODB.Recordset, ByVal connectionValue As Object)
        ' Strings go through Let_ActiveConnection, the let accessor that takes a connection
        ' string; any other value, Nothing or a Connection object included, uses the property
        ' assignment.
        If connectionValue IsNot Nothing AndAlso TypeOf connectionValue Is String Then
            rs.Let_ActiveConnection(connectionValue.ToString)
        Else
            rs.ActiveConnection = connectionValue
        End If
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/SetRecordsetSource6/*" />
    <VB6Signature("VB6.SetRecordsetSource6")>
    Public Sub SetRecordsetSource6(ByVal rs As ADODB.Recordset, ByVal sourceValue As Object)
        ' Strings go through Let_Source, other values through the Source property, as with
        ' ActiveConnection above.
        If sourceValue IsNot Nothing AndAlso TypeOf sourceValue Is String Then
            rs.Let_Source(sourceValue.ToString)
        Else
            rs.Source = sourceValue
        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Special operators
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private m_DefaultNullValue6 As Object = False

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/DefaultNullValue6/*" />
    <VB6Signature("VB6.DefaultNullValue6")>
    Public Property DefaultNullValue6() As Object
        Get
            ' A module-level value shared by every caller in the process. It starts as False,
            ' so any comparison involving Null evaluates False unless it is changed.
            Return m_DefaultNullValue6
        End Get
        Set(ByVal value As Object)
            m_DefaultNullValue6 = value
        End Set
    End Property

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/Concat6/*" />
    <VB6Signature("&", "6")>
    Public Function Concat6(ByVal ParamArray args() As Object) As Object
        ' args(0) is required, and with no arguments this throws. The first value is kept as
        ' is until something non-Null and non-Empty is appended, so Concat6(Null, Null)
        ' returns Null, Concat6(Null, "a") returns "a" and Concat6(5) returns the number 5,
        ' not a string.
        Dim result As Object = args(0)
        Dim index As Integer
        For index = 1 To UBound(args)
            If Not IsNull6(args(index)) And Not IsEmpty6(args(index)) Then
                ' A Null or Empty result becomes "" only at the first real append.
                If IsNull6(result) Or IsEmpty6(result) Then result = ""
                result = CStr(result) & CStr(args(index))
            End If
        Next
        Return result
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/Equal6/*" />
    <VB6Signature("=", "6")>
    Function Equal6(ByVal value1 As Object, ByVal value2 As Object) As Object
        ' Null is tested before the object check, so Null against an object also yields
        ' DefaultNullValue6. Objects compare by reference identity, never by value.
        If IsNull6(value1) OrElse IsNull6(value2) Then Return DefaultNullValue6
        If IsObject6(value1) OrElse IsObject6(value2) Then Return (value1 Is value2)
        Return Compare6(value1, value2) = 0
    End Function

    <VB6Signature("<>", "6")>
    Public Function NotEqual6(ByVal value1 As Object, ByVal value2 As Object) As Object
        If IsNull6(value1) OrElse IsNull6(value2) Then Return DefaultNullValue6
        If IsObject6(value1) OrElse IsObject6(value2) Then Return (value1 IsNot value2)
        Return Compare6(value1, value2) <> 0
    End Function

    <VB6Signature("<")>
    Public Function LessThan6(ByVal value1 As Object, ByVal value2 As Object) As Object
        ' The ordering operators have no object branch, so an object operand reaches Compare6
        ' and raises a type mismatch.
        If IsNull6(value1) OrElse IsNull6(value2) Then Return DefaultNullValue6
        Return Compare6(value1, value2) < 0
    End Function

    <VB6Signature("<=")>
    Public Function LessEqual6(ByVal value1 As Object, ByVal value2 As Object) As Object
        If IsNull6(value1) OrElse IsNull6(value2) Then Return DefaultNullValue6
        Return Compare6(value1, value2) <= 0
    End Function

    <VB6Signature(">")>
    Public Function GreaterThan6(ByVal value1 As Object, ByVal value2 As Object) As Object
        If IsNull6(value1) OrElse IsNull6(value2) Then Return DefaultNullValue6
        Return Compare6(value1, value2) > 0
    End Function

    <VB6Signature(">=")>
    Public Function GreaterEqual6(ByVal value1 As Object, ByVal value2 As Object) As Object
        If IsNull6(value1) OrElse IsNull6(value2) Then Return DefaultNullValue6
        Return Compare6(value1, value2) >= 0
    End Function

    ''' <summary>
    ''' Tests run in order: Empty first, then objects and arrays (type mismatch), then a numeric
    ''' comparison if either side is numeric, else String.CompareTo on both ToString values,
    ''' which is culture-sensitive. Empty ranks below every non-Empty value and equals only
    ''' another Empty.
    ''' </summary>
    Private Function Compare6(ByVal value1 As Object, ByVal value2 As Object) As Integer
        If IsEmpty6(value1) Then
            If IsEmpty6(value2) Then Return 0 Else Return -1
        ElseIf IsEmpty6(value2) Then
            Return 1
        End If

        ' at least one is not empty

        If IsObject6(value1) OrElse IsObject6(value2) Then
            ' Only reference equality is allowed
            TypeMismatch(Nothing)

        ElseIf IsArray6(value1) OrElse IsArray6(value2) Then
            ' no comparison allowed between arrays
            TypeMismatch(Nothing)

        ElseIf IsNumeric6(value1) OrElse IsNumeric6(value2) Then
            ' numeric comparison -> TypeMismatch for non numeric strings
            Try
                ' One numeric side forces both to Double, so "10" against 9 compares as
                ' numbers and gives 1; a non-numeric string on the other side makes CDbl throw
                ' and is reported as a type mismatch.
                Return GetNumericValue(value1).CompareTo(GetNumericValue(value2))
            Catch ex As Exception
                TypeMismatch(Nothing)
            End Try

        Else
            ' Anything else is converted to string (including string and enum values)
            Return value1.ToString.CompareTo(value2.ToString)

        End If

    End Function

    Private Function GetNumericValue(ByVal value As Object) As Double
        value = VB6VariantMethods.GetVB6VariantValue(value)
        Return CDbl(value)
    End Function


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Function wrappers
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' <exclude/>
    <VB6Signature("VB6.IsRecursiveMethodCall6", "6")>
    Public Function IsRecursiveMethodCall6() As Boolean
        Dim declType As System.Reflection.MethodBase

        Dim stackTrace As New System.Diagnostics.StackTrace
        ' Frame 0 is this function and frame 1 its caller; searching from frame 2 returns True
        ' when the caller's method also appears among the frames that led to it.
        declType = stackTrace.GetFrame(1).GetMethod

        ' Extract methods information
        Dim i As Integer
        For i = 2 To stackTrace.FrameCount - 1
            If declType Is stackTrace.GetFrame(i).GetMethod Then Return True
        Next
        Return False
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/IIf6/*" />
    <VB6Signature("VB6.IIf6", "6")>
    Public Function IIf6(ByVal expression As Boolean, ByVal trueValue As Object, ByVal falseValue As Object) As Object
        ' Both values were already evaluated by the caller as arguments; only the chosen one
        ' is resolved to its default member.
        If expression Then
            Return GetDefaultMember6(trueValue)
        Else
            Return GetDefaultMember6(falseValue)
        End If
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/Choose6/*" />
    <VB6Signature("VB6.Choose6", "6")>
    Public Function Choose6(ByVal [index] As Integer, ByVal ParamArray values() As Object) As Object
        Dim i As Integer
        For i = 0 To values.Length - 1
            ' Every value is resolved, chosen or not, and the ParamArray is overwritten in
            ' place.
            values(i) = GetDefaultMember6(values(i))
        Next
        Return Functions.Choose(Of Object)([index], values)
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/EncodeStr6/*" />
    <VB6Signature("VB6.EncodeStr6", "6")>
    Function EncodeStr6(ByVal value As Object, ByVal convType As VBA.VbStrConv, Optional ByVal localeID As Integer = 0, Optional ByVal returnByteArray As Boolean = False) As Object

        Dim bytes As Byte() = TryCast(value, Byte())
        If bytes IsNot Nothing Then
            ' *** We're converting from a ANSI or Unicode byte array to a Unicode or ANSI string
            If convType And VBA.VbStrConv.vbFromUnicode Then
                ' Switch to ANSI bytes
                bytes = System.Text.Encoding.Convert(System.Text.Encoding.Unicode, System.Text.Encoding.Default, bytes)
                ' Encoding.Default is the system ANSI code page on .NET Framework, so the
                ' bytes depend on machine settings. With returnByteArray they go back unpadded
                ' and before StrConv applies any case or width flag.
                If returnByteArray Then Return bytes

                ' Remember that the original VB6 function adds a null last character
                ' when converting a Unicode string to an ANSI byte array
                If bytes.Length Mod 2 <> 0 AndAlso bytes(bytes.Length - 1) <> 0 Then
                    ' ReDim Preserve to bytes.Length adds one zero byte, making an odd ANSI
                    ' length even so the bytes can be read back as UTF-16 pairs at the StrConv
                    ' step. Example: "abc" in a single-byte code page gives 3 bytes, padded to
                    ' 4, which decode as two UTF-16 characters.
                    ReDim Preserve bytes(bytes.Length)
                End If
            Else
                ' Special VB6 logic to consider is the following:
                ' If an ANSI byte array has an odd number of bytes and has a null last character, 
                ' the function returns a Unicode string with a @ character at both the beginning 
                ' and the end of the string.
                ' *** I've found no way to replicate this rule, so I'll live this case isn't supported

                ' When converting to Unicode we might remove the last character
                If bytes.Length > 0 AndAlso bytes(bytes.Length - 1) = 0 AndAlso bytes.Length Mod 2 = 0 Then
                    ' Walk by characters, stepping two bytes over a DBCS lead byte, so the
                    ' final zero is removed only when it is a character of its own and not the
                    ' trail byte of a double-byte character. Example: bytes 41 00 become just
                    ' 41, which converts to "A".
                    Dim index As Integer = 0
                    While index < bytes.Length
                        ' skip double-byte characters if any
                        If APIWrappers.IsDBCSLeadingByte(bytes(index)) Then
                            index += 2
                        Else
                            index += 1
                        End If
                        ' if we have a null there we must remove it
                        If index = bytes.Length - 1 AndAlso bytes(index) = 0 Then
                            ReDim Preserve bytes(index - 1)
                        End If
                    End While
                End If
                ' Convert to Unicode
                bytes = System.Text.Encoding.Convert(System.Text.Encoding.Default, System.Text.Encoding.Unicode, bytes)
                ' With returnByteArray the UTF-16 bytes go back before StrConv applies any
                ' case or width flag.
                If returnByteArray Then Return bytes
            End If

            ' Remove VbFromUnicode/VbUnicode flag and delegate to StrConv
            convType = convType And Not (VBA.VbStrConv.vbFromUnicode Or VBA.VbStrConv.vbUnicode)
            ' The encoding flags are cleared first so StrConv only applies the remaining
            ' flags. The bytes are read here as UTF-16 whether they hold ANSI or Unicode text.
            Return StrConv(System.Text.Encoding.Unicode.GetString(bytes), convType, localeID)
        End If

        ' Non-byte input is resolved to its default member and made a string; for either
        ' encoding flag it re-enters as UTF-16 bytes, so both flags share the byte-array
        ' branch.
        value = GetDefaultMember6(value)
        Dim s As String = CStr(value)
        bytes = System.Text.Encoding.Unicode.GetBytes(s)

        ' Otherwise force the value to be a string and delegate to proper signature
        If convType And VBA.VbStrConv.vbFromUnicode Then
            Return EncodeStr6(bytes, convType, localeID, returnByteArray)
        ElseIf convType And VBA.VbStrConv.vbUnicode Then
            Return EncodeStr6(bytes, convType, localeID, returnByteArray)
        Else
            ' Without vbUnicode or vbFromUnicode the string goes straight to StrConv.
            Return StrConv(s, convType, localeID)
        End If
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/EncodeLeftB6/*" />
    <VB6Signature("VB6.EncodeLeftB6", "6")>
    Public Function EncodeLeftB6(ByVal text As Object, ByVal length As Integer, Optional ByVal returnByteArray As Boolean = False) As Object
        Dim bytes As Byte() = EncodeAsTextBytes(text)
        Return EncodeExtractSubstring(bytes, 0, length, returnByteArray)
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/EncodeRightB6/*" />
    <VB6Signature("VB6.EncodeRightB6", "6")>
    Public Function EncodeRightB6(ByVal text As Object, ByVal length As Integer, Optional ByVal returnByteArray As Boolean = False) As Object
        Dim bytes As Byte() = EncodeAsTextBytes(text)
        ' RightB counts back from the end in bytes and starts at 0 when length exceeds the
        ' text. Example: "ABC" is 6 bytes; length 2 starts at byte 4 and returns "C".
        Return EncodeExtractSubstring(bytes, Math.Max(bytes.Length - length, 0), length, returnByteArray)
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/EncodeMidB6/*" />
    <VB6Signature("VB6.EncodeMidB6", "6")>
    Public Function EncodeMidB6(ByVal text As Object, ByVal start As Integer, Optional ByVal returnByteArray As Boolean = False) As Object
        Return EncodeMidB6(text, start, Integer.MaxValue, returnByteArray)
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/EncodeMidB6/*" />
    <VB6Signature("VB6.EncodeMidB6", "6")>
    Public Function EncodeMidB6(ByVal text As Object, ByVal start As Integer, ByVal length As Integer, Optional ByVal returnByteArray As Boolean = False) As Object
        Dim bytes As Byte() = EncodeAsTextBytes(text)

        ' Integer.MaxValue means up to the end, which is what the shorter overload passes.
        ' start is 1-based, so 6 bytes with start 3 gives length 4, bytes 2 through 5, "BC"
        ' for "ABC".
        If length = Integer.MaxValue Then length = bytes.Length - start + 1

        ' The 1-based start becomes a 0-based index, so start 0 turns into -1 and raises
        ' invalid procedure call.
        Return EncodeExtractSubstring(bytes, start - 1, length, returnByteArray)
    End Function

    Private Function EncodeAsTextBytes(ByVal source As Object) As Byte()
        If TypeOf source Is Byte() Then
            ' A byte array is used as is, with no copy; EncodeExtractSubstring only reads from
            ' it.
            Return DirectCast(source, Byte())
        End If

        source = GetVB6VariantValue(source)
        Dim text As String = Functions.FixNullString(source)
        ' Text is measured as UTF-16LE, two bytes per character.
        Return System.Text.Encoding.Unicode.GetBytes(text)
    End Function

    Private Function EncodeExtractSubstring(ByVal textBytes() As Byte, ByVal start As Integer, ByVal length As Integer, Optional ByVal returnByteArray As Boolean = False) As Object
        ' Negative start or length raises invalid procedure call before anything is copied.
        If start < 0 OrElse length < 0 Then InvalidProcedureCall(Nothing)

        ' adjust length in the case the number of bytes is odd
        Dim arrayLength As Integer = length
        ' For a string result an odd byte count is rounded up by one, so the last half
        ' character becomes a whole character with a zero high byte. Example: LeftB of "ABC"
        ' with 3 copies 41 00 42, pads to 41 00 42 00 and returns "AB".
        If Not returnByteArray AndAlso length Mod 2 <> 0 Then arrayLength += 1

        ' When start ar beyond the end of text, return zero-length array
        If start > textBytes.Length Then
            arrayLength = 0
        ElseIf start + length > textBytes.Length Then
            arrayLength = textBytes.Length - start
            length = arrayLength
        End If
        ' With arrayLength 0 this declares result(-1), a zero-length array.
        Dim result(arrayLength - 1) As Byte

        If arrayLength > 0 Then
            Array.Copy(textBytes, start, result, 0, length)
        End If

        If returnByteArray Then
            Return result
        Else
            Return System.Text.Encoding.Unicode.GetString(result)
        End If
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/EncodeInputB6/*" />
    <VB6Signature("VB6.EncodeInputB6", "6")>
    Public Function EncodeInputB6(ByVal number As Integer, ByVal filenum As Integer, Optional ByVal returnBytes As Boolean = False) As Object
        ' Input is read in whole characters: an odd byte count is rounded up, so number 5
        ' reads 3 characters (6 bytes) and EncodeExtractSubstring keeps the first 5.
        Dim length As Integer = Functions.IIF(number Mod 2 = 0, number, number + 1)
        Dim text As String = FileSystem.InputString(filenum, length \ 2)
        Dim textBytes() As Byte = EncodeAsTextBytes(text)
        Return EncodeExtractSubstring(textBytes, 0, number, returnBytes)
    End Function


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Font Gets and Sets + GetFontInfo
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' <exclude/>
    <VB6Signature("VB6.FontChangeName6", "6", True)>
    Public Sub FontChangeName6(ByRef font As System.Drawing.Font, ByVal name As String)
        ' Font is immutable, so the helper returns a new Font and the ByRef argument is
        ' repointed; the old Font isn't disposed here.
        font = New System.Drawing.Font(name, font.Size, font.Style, font.Unit, font.GdiCharSet, font.GdiVerticalFont)
    End Sub

    ''' <exclude/>
    <VB6Signature("VB6.FontChangeSize6", "6", True)>
    Public Sub FontChangeSize6(ByRef font As System.Drawing.Font, ByVal size As Single)
        font = New System.Drawing.Font(font.FontFamily, size, font.Style, font.Unit, font.GdiCharSet, font.GdiVerticalFont)
    End Sub

    ''' <exclude/>
    <VB6Signature("VB6.FontChangeBold6", "6", True)>
    Public Sub FontChangeBold6(ByRef font As System.Drawing.Font, ByVal value As Boolean)
        font = New System.Drawing.Font(font, If(value, font.Style Or System.Drawing.FontStyle.Bold, font.Style And Not System.Drawing.FontStyle.Bold))
    End Sub

    ''' <exclude/>
    <VB6Signature("VB6.FontChangeItalic6", "6", True)>
    Public Sub FontChangeItalic6(ByRef font As System.Drawing.Font, ByVal value As Boolean)
        font = New System.Drawing.Font(font, If(value, font.Style Or System.Drawing.FontStyle.Italic, font.Style And Not System.Drawing.FontStyle.Italic))
    End Sub

    ''' <exclude/>
    <VB6Signature("VB6.FontChangeStrikeout6", "6", True)>
    Public Sub FontChangeStrikeout6(ByRef font As System.Drawing.Font, ByVal value As Boolean)
        font = New System.Drawing.Font(font, If(value, font.Style Or System.Drawing.FontStyle.Strikeout, font.Style And Not System.Drawing.FontStyle.Strikeout))
    End Sub

    ''' <exclude/>
    <VB6Signature("VB6.FontChangeUnderline6", "6", True)>
    Public Sub FontChangeUnderline6(ByRef font As System.Drawing.Font, ByVal value As Boolean)
        font = New System.Drawing.Font(font, If(value, font.Style Or System.Drawing.FontStyle.Underline, font.Style And Not System.Drawing.FontStyle.Underline))
    End Sub

    <VB6Signature("VB6.FontChangeGdiCharSet6", "6", True)>
    Public Sub FontChangeGdiCharSet6(ByRef font As System.Drawing.Font, ByVal charset As Byte)
        font = New System.Drawing.Font(font.FontFamily, font.Size, font.Style, font.Unit, charset, font.GdiVerticalFont)
    End Sub

    ''' <exclude/>
    <VB6Signature("VB6.FontChangeName6", "6", True)>
    Public Sub FontChangeName6(ByRef font As System.Drawing.Font, ByVal name As Object)
        FontChangeName6(font, Functions.FixNullString(name))
    End Sub

    ''' <exclude/>
    <VB6Signature("VB6.FontChangeSize6", "6", True)>
    Public Sub FontChangeSize6(ByRef font As System.Drawing.Font, ByVal size As Object)
        FontChangeSize6(font, CSng(size))
    End Sub

    ''' <exclude/>
    <VB6Signature("VB6.FontChangeBold6", "6", True)>
    Public Sub FontChangeBold6(ByRef font As System.Drawing.Font, ByVal value As Object)
        FontChangeBold6(font, CBool(value))
    End Sub

    ''' <exclude/>
    <VB6Signature("VB6.FontChangeItalic6", "6", True)>
    Public Sub FontChangeItalic6(ByRef font As System.Drawing.Font, ByVal value As Object)
        FontChangeItalic6(font, CBool(value))
    End Sub

    ''' <exclude/>
    <VB6Signature("VB6.FontChangeStrikeout6", "6", True)>
    Public Sub FontChangeStrikeout6(ByRef font As System.Drawing.Font, ByVal value As Object)
        FontChangeStrikeout6(font, CBool(value))
    End Sub

    ''' <exclude/>
    <VB6Signature("VB6.FontChangeUnderline6", "6", True)>
    Public Sub FontChangeUnderline6(ByRef font As System.Drawing.Font, ByVal value As Object)
        FontChangeUnderline6(font, CBool(value))
    End Sub

    ''' <exclude/>
    <VB6Signature("VB6.FontChangeGdiCharSet6", "6", True)>
    Public Sub FontChangeGdiCharSet6(ByRef font As System.Drawing.Font, ByVal charset As Object)
        FontChangeGdiCharSet6(font, CByte(charset))
    End Sub


    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/FontChangeName6/*" />
    <VB6Signature("VB6.FontChangeName6", "6", True)>
    Public Sub FontChangeName6(ByRef font As Object, ByVal name As Object)
        Dim f As System.Drawing.Font = TryCast(font, System.Drawing.Font)
        If f IsNot Nothing Then
            FontChangeName6(f, name)
        Else
            ' A COM font is converted to a Font, changed and converted back, and the caller's
            ' variable then holds the new COM font.
            f = DirectCast(AxHostSupport.GetFontFromIFontDisp(font), System.Drawing.Font)
            FontChangeName6(f, name)
            font = AxHostSupport.GetIFontDispFromFont(f)
        End If
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/FontChangeSize6/*" />
    <VB6Signature("VB6.FontChangeSize6", "6", True)>
    Public Sub FontChangeSize6(ByRef font As Object, ByVal size As Object)
        Dim f As System.Drawing.Font = TryCast(font, System.Drawing.Font)
        If f IsNot Nothing Then
            FontChangeSize6(f, CSng(size))
        Else
            f = DirectCast(AxHostSupport.GetFontFromIFontDisp(font), System.Drawing.Font)
            FontChangeSize6(f, CSng(size))
            font = AxHostSupport.GetIFontDispFromFont(f)
        End If
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/FontChangeBold6/*" />
    <VB6Signature("VB6.FontChangeBold6", "6", True)>
    Public Sub FontChangeBold6(ByRef font As Object, ByVal value As Object)
        Dim f As System.Drawing.Font = TryCast(font, System.Drawing.Font)
        If f IsNot Nothing Then
            FontChangeBold6(f, CBool(value))
        Else
            f = DirectCast(AxHostSupport.GetFontFromIFontDisp(font), System.Drawing.Font)
            FontChangeBold6(f, CBool(value))
            font = AxHostSupport.GetIFontDispFromFont(f)
        End If
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/FontChangeItalic6/*" />
    <VB6Signature("VB6.FontChangeItalic6", "6", True)>
    Public Sub FontChangeItalic6(ByRef font As Object, ByVal value As Object)
        Dim f As System.Drawing.Font = TryCast(font, System.Drawing.Font)
        If f IsNot Nothing Then
            FontChangeItalic6(f, CBool(value))
        Else
            f = DirectCast(AxHostSupport.GetFontFromIFontDisp(font), System.Drawing.Font)
            FontChangeItalic6(f, CBool(value))
            font = AxHostSupport.GetIFontDispFromFont(f)
        End If
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/FontChangeStrikeout6/*" />
    <VB6Signature("VB6.FontChangeStrikeout6", "6", True)>
    Public Sub FontChangeStrikeout6(ByRef font As Object, ByVal value As Object)
        Dim f As System.Drawing.Font = TryCast(font, System.Drawing.Font)
        If f IsNot Nothing Then
            FontChangeStrikeout6(f, CBool(value))
        Else
            f = DirectCast(AxHostSupport.GetFontFromIFontDisp(font), System.Drawing.Font)
            FontChangeStrikeout6(f, CBool(value))
            font = AxHostSupport.GetIFontDispFromFont(f)
        End If
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/FontChangeUnderline6/*" />
    <VB6Signature("VB6.FontChangeUnderline6", "6", True)>
    Public Sub FontChangeUnderline6(ByRef font As Object, ByVal value As Object)
        Dim f As System.Drawing.Font = TryCast(font, System.Drawing.Font)
        If f IsNot Nothing Then
            FontChangeUnderline6(f, CBool(value))
        Else
            f = DirectCast(AxHostSupport.GetFontFromIFontDisp(font), System.Drawing.Font)
            FontChangeUnderline6(f, CBool(value))
            font = AxHostSupport.GetIFontDispFromFont(f)
        End If
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/FontChangeGdiCharSet6/*" />
    <VB6Signature("VB6.FontChangeGdiCharSet6", "6", True)>
    Public Sub FontChangeGdiCharSet6(ByRef font As Object, ByVal charset As Object)
        Dim f As System.Drawing.Font = TryCast(font, System.Drawing.Font)
        If f IsNot Nothing Then
            FontChangeGdiCharSet6(f, CByte(charset))
        Else
            f = DirectCast(AxHostSupport.GetFontFromIFontDisp(font), System.Drawing.Font)
            FontChangeGdiCharSet6(f, CByte(charset))
            font = AxHostSupport.GetIFontDispFromFont(f)
        End If
    End Sub

    <Obsolete("The Font.Weight property isn't supported. This method always returns 400 for regular fonts or 700 for bold fonts.")>
    Public Function GetFontWeight6(font As System.Drawing.Font) As Short
        ' Bold maps to 700, anything else to 400.
        Return Functions.IIF(Of Short)((font.Style And System.Drawing.FontStyle.Bold) <> 0, 700, 400)
    End Function

    <Obsolete("The Font.Weight property isn't supported. This method affects sets Bold property to False if value is 400 or lower, or sets the Bold property to True if value is 700 or higher.")>
    Public Sub SetFontWeight6(ByRef font As System.Drawing.Font, ByVal value As Short)
        SetFontWeightCore(font, value)
    End Sub

    <Obsolete("The Font.Weight property isn't supported. This method affects sets Bold property to False if value is 400 or lower, or sets the Bold property to True if value is 700 or higher.")>
    Public Sub SetFontWeight6(ByRef font As System.Drawing.Font, ByVal value As Object)
        SetFontWeightCore(font, CShort(value))
    End Sub

    Private Sub SetFontWeightCore(ByRef font As System.Drawing.Font, ByVal value As Short)
        ' Weights from 401 to 699 leave Bold as it is, so 500 changes nothing.
        If font.Bold AndAlso value <= 400 Then
            FontChangeBold6(font, False)
        ElseIf Not font.Bold AndAlso value >= 700 Then
            FontChangeBold6(font, True)
        End If
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Convert from/to StdDataFormatClass
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/FromStdDataFormat6/*" />
    <VB6Signature("VB6.FromStdDataFormat6", "6 StdFormat.StdDataFormatClass_1")>
    Public Function FromStdDataFormat6(ByVal comFormat As Global.StdFormat.StdDataFormatClass) As VB6StdDataFormat
        Dim result As New VB6StdDataFormat
        result.InnerComObject = comFormat
        Return result
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/ToStdDataFormat6/*" />
    <VB6Signature("VB6.ToStdDataFormat6", "6")>
    Public Function ToStdDataFormat6(ByVal netFormat As VB6StdDataFormat) As Global.StdFormat.StdDataFormatClass
        Return netFormat.InnerComObject
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Convert between StrType and real image type, and handles
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' <exclude/>
    <VB6Signature("VB6.GetPictureType6", "6 ")>
    Public Function GetPictureType6(ByVal image As System.Drawing.Image) As VBRUN.PictureTypeConstants
        If image.RawFormat.Equals(Imaging.ImageFormat.Bmp) OrElse image.RawFormat.Equals(Imaging.ImageFormat.MemoryBmp) Then
            Return VBRUN.PictureTypeConstants.vbPicTypeBitmap
        ElseIf image.RawFormat.Equals(Imaging.ImageFormat.Icon) Then
            Return VBRUN.PictureTypeConstants.vbPicTypeIcon
        ElseIf image.RawFormat.Equals(Imaging.ImageFormat.Wmf) Then
            Return VBRUN.PictureTypeConstants.vbPicTypeMetafile
        ElseIf image.RawFormat.Equals(Imaging.ImageFormat.Emf) Then
            Return VBRUN.PictureTypeConstants.vbPicTypeEMetafile
        Else
            Return VBRUN.PictureTypeConstants.vbPicTypeNone
        End If
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.GetPictureType6", "6 ")>
    Public Function GetPictureType6(ByVal image As Object) As VBRUN.PictureTypeConstants
        Return GetPictureType6(DirectCast(image, System.Drawing.Image))
    End Function

    Private GetHandleMethodInfo As Reflection.MethodInfo

    ''' <exclude/>
    <VB6Signature("VB6.GetPictureHandle6", "6 ")>
    Public Function GetPictureHandle6(ByVal image As System.Drawing.Image) As Integer
        If image Is Nothing Then Return 0
        Dim iPict As Object
        ' The GetHandle MethodInfo is found once by type name in the System.Drawing assembly
        ' and kept in a module field for later calls.
        If GetHandleMethodInfo Is Nothing Then
            Dim gdiAsm As Reflection.Assembly = GetType(System.Drawing.Bitmap).Assembly
            Dim tpIPicture As System.Type = gdiAsm.GetType("System.Drawing.SafeNativeMethods+IPicture")
            GetHandleMethodInfo = tpIPicture.GetMethod("GetHandle", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
        End If

        iPict = AxHostSupport.GetIPictureFromPicture(image)
        Dim result As IntPtr = CType(GetHandleMethodInfo.Invoke(iPict, Nothing), IntPtr)
        Return result.ToInt32
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.GetPictureHandle6", "6 ")>
    Public Function GetPictureHandle6(ByVal icon As System.Drawing.Icon) As Integer
        If icon Is Nothing Then Return 0
        Return icon.Handle.ToInt32()
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.GetPictureHandle6", "6 ")>
    Public Function GetPictureHandle6(ByVal image As Object) As Integer
        If image Is Nothing Then Return 0
        ' An Icon isn't an Image, so it takes its own overload; Nothing returns 0.
        If TypeOf image Is System.Drawing.Icon Then
            Return GetPictureHandle6(DirectCast(image, System.Drawing.Icon))
        Else
            Return GetPictureHandle6(DirectCast(image, System.Drawing.Image))
        End If
    End Function


    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/FromStdPicture6/*" />
    <VB6Signature("VB6.FromStdPicture6", "6 stdole.IPictureDisp_1")>
    Public Function FromStdPicture6(ByVal pict As Object) As System.Drawing.Image
        If pict Is Nothing Then Return Nothing

        ' If pict is already an Image or an Icon return immediately
        If TypeOf pict Is System.Drawing.Image Then Return DirectCast(pict, System.Drawing.Image)
        ' Managed images come back as the same instance; an Icon becomes a new Bitmap.
        If TypeOf pict Is System.Drawing.Icon Then Return IconToBitmap6(pict)

        Dim image As System.Drawing.Image
        ' IPictureDisp is tried first and IPicture after any failure; if both fail, the second
        ' exception propagates.
        Try
            ' Assume it's an IPictureDisp object
            image = AxHostSupport.GetPictureFromIPictureDisp(pict)
        Catch ex As Exception
            ' If it failed assume it's an IPicture object
            image = AxHostSupport.GetPictureFromIPicture(pict)
        End Try
        Return image
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/ToStdPicture6/*" />
    <VB6Signature("VB6.ToStdPicture6", "6 stdole.IPictureDisp_1")>
    Public Function ToStdPicture6(ByVal image As System.Drawing.Image) As Object
        If image Is Nothing Then Return Nothing

        ' assume it's an IPictureDisp object
        Dim pict As Object
        ' ImageToIPictureDisp is tried first and ImageToIPicture after any failure; a second
        ' failure propagates.
        Try
            pict = AxHostSupport.GetIPictureDispFromPicture(image)
        Catch ex As Exception
            ' if it failed assume it's an IPicture object
            pict = AxHostSupport.GetIPictureFromPicture(image)
        End Try
        Return pict
    End Function

    <VB6Signature("VB6.ToStdPicture6", "6 stdole.IPictureDisp_1")>
    Public Function ToStdPicture6(ByVal cursor As System.Windows.Forms.Cursor) As Object
        Return AxHostSupport.GetIPictureFromCursor(cursor)
    End Function

    <VB6Signature("VB6.ToStdPicture6", "6 stdole.IPictureDisp_1")>
    Public Function ToStdPicture6(ByVal icon As System.Drawing.Icon) As Object
        Return AxHostSupport.GetIPictureFromPicture(icon.ToBitmap())
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.ToStdPicture6", "6 stdole.IPictureDisp_1")>
    Public Function ToStdPicture6(ByVal image As Object) As Object
        ' Checked in order Cursor, Icon, Image; any other type fails the DirectCast with
        ' InvalidCastException, while Nothing reaches the Image overload and returns Nothing.
        If TypeOf image Is System.Windows.Forms.Cursor Then
            Return ToStdPicture6(DirectCast(image, System.Windows.Forms.Cursor))
        ElseIf TypeOf image Is System.Drawing.Icon Then
            Return ToStdPicture6(DirectCast(image, System.Drawing.Icon))
        Else
            Return ToStdPicture6(DirectCast(image, System.Drawing.Image))
        End If
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/FromStdFont6/*" />
    <VB6Signature("VB6.FromStdFont6", "6 stdole.IFontDisp_1")>
    Public Function FromStdFont6(ByVal font As Object) As System.Drawing.Font
        If font Is Nothing Then Return Nothing

        ' If font is already a Font return immediately
        If TypeOf font Is System.Drawing.Font Then Return DirectCast(font, System.Drawing.Font)

        Return AxHostSupport.GetFontFromIFont(font)
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/ToStdFont6/*" />
    <VB6Signature("VB6.ToStdFont6", "6 stdole.IFontDisp_1")>
    Public Function ToStdFont6(ByVal font As System.Drawing.Font) As Object
        If font Is Nothing Then Return Nothing
        Return AxHostSupport.GetIFontFromFont(font)
    End Function

    <VB6Signature("VB6.ToStdFont6", "6 stdole.IFontDisp_1")>
    Public Function ToStdFont6(ByVal font As Object) As Object
        ' Nothing passes the DirectCast and returns Nothing; a non-Font throws
        ' InvalidCastException.
        Return ToStdFont6(DirectCast(font, System.Drawing.Font))
    End Function

    ' Obtain the Controls collection for the specified IVB6ComponentContainer interface
    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/GetControlsCollection/*" />
    <VB6Signature("VB6.GetControlsCollection")>
    Public Function GetControlsCollection(ByVal parent As IVB6ComponentContainer) As VB6ControlCollection
        Return parent.Controls6
    End Function

    Public Function BitmapToIcon6(ByVal image As Object) As System.Drawing.Icon
        Dim bmp As System.Drawing.Bitmap = TryCast(image, System.Drawing.Bitmap)
        If bmp IsNot Nothing Then
            Dim iconHandle As IntPtr = bmp.GetHicon
            Return System.Drawing.Icon.FromHandle(iconHandle)
        Else
            ' Only a Bitmap is converted; an Icon is returned as is and anything else gives
            ' Nothing.
            Return TryCast(image, System.Drawing.Icon)
        End If
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/IconToBitmap6/*" />
    Public Function IconToBitmap6(ByVal image As Object) As System.Drawing.Bitmap
        Dim icon As System.Drawing.Icon = TryCast(image, System.Drawing.Icon)
        If icon IsNot Nothing Then
            ' Each call creates a new Bitmap; a value that is neither Icon nor Bitmap gives
            ' Nothing.
            Return icon.ToBitmap
        Else
            Return TryCast(image, System.Drawing.Bitmap)
        End If
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/ReleaseHdc6/*" />
    Public Sub ReleaseHdc6(ParamArray controls() As Object)
        ' Controls are released in order, so an unsupported type throws only after the earlier
        ' ones were released.
        For Each ctl As Object In controls
            If TypeOf ctl Is VB6Form Then
                DirectCast(ctl, VB6Form).ReleaseHdc()
            ElseIf TypeOf ctl Is VB6PictureBox Then
                DirectCast(ctl, VB6PictureBox).ReleaseHdc()
            ElseIf TypeOf ctl Is VB6UserControl Then
                DirectCast(ctl, VB6UserControl).ReleaseHdc()
            Else
                Throw New ArgumentException("Invalid control type")
            End If
        Next
    End Sub

    <VB6Signature("VB6.SplashScreenBugFix6")>
    Public Function SplashScreenBugFix6() As System.Windows.Forms.Form
        ' Create an empty but invisible form that can be closed in Unload event when user try to close area form will be hidden and never show
        Dim tempForm As System.Windows.Forms.Form = New System.Windows.Forms.Form()
        ' Opacity 0, no taskbar button and no border keep the form out of sight while Show
        ' makes it an open form; the caller owns closing it.
        tempForm.Opacity = 0
        tempForm.ShowInTaskbar = False
        tempForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        tempForm.Show()
        Return tempForm
    End Function


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Graphics Support Code can be stored in modAPIWrappers
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    ''' <exclude/>
    <VB6Signature("VB6.FromOleColor6")>
    Public Function FromOleColor6(ByVal value As Integer) As System.Drawing.Color
        Return VB6Utils.FromOleColor(value)
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.FromOleColor6")>
    Public Function FromOleColor6(ByVal value As Long) As System.Drawing.Color
        Return FromOleColor6(CInt(((value And &HFFFFFFFFL) Xor &H80000000L) - &H80000000L))
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.FromOleColor6")>
    Public Function FromOleColor6(ByVal value As Object) As System.Drawing.Color
        If TypeOf value Is System.Drawing.Color Then Return CType(value, System.Drawing.Color)
        ' Short, Integer and enum values take the Integer path; other numerics and numeric
        ' strings go through CLng. Nothing and non-numeric values throw ArgumentException.
        If TypeOf value Is Short OrElse TypeOf value Is Integer OrElse (value IsNot Nothing AndAlso value.GetType.IsEnum) Then Return FromOleColor6(CInt(value))
        If IsNumeric(value) Then Return FromOleColor6(CLng(value))
        Throw New ArgumentException("Invalid color value")
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.ToOleColor6")>
    Public Function ToOleColor6(ByVal value As System.Drawing.Color) As Integer
        Return VB6Utils.ToOleColor(value)
    End Function

    ''' <exclude/>
    <VB6Signature("VB6.ToOleColor6")>
    Public Function ToOleColor6(ByVal value As Object) As Integer
        If TypeOf value Is System.Drawing.Color Then Return ToOleColor6(CType(value, System.Drawing.Color))
        ' Numbers pass through CInt as OLE color values with no range check.
        If IsNumeric(value) Then Return CInt(value)
        Throw New ArgumentException("Invalid color value")
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/RGB6/*" />
    <VB6Signature("VB6.RGB6")>
    Public Function RGB6(ByVal red As Integer, ByVal green As Integer, ByVal blue As Integer) As System.Drawing.Color
        ' RGB packs red + green * 256 + blue * 65536, so RGB(255, 0, 0) is 255, then the OLE
        ' value is mapped to a Color.
        Return FromOleColor6(Microsoft.VisualBasic.RGB(red, green, blue))
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/RGB6/*" />
    <VB6Signature("VB6.RGB6")>
    Public Function RGB6(ByVal red As Object, ByVal green As Object, ByVal blue As Object) As System.Drawing.Color
        Return RGB6(CInt(red), CInt(green), CInt(blue))
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/GetColor6/*" />
    <VB6Signature("VB6.QBColor6")>
    Public Function QBColor6(ByVal colorNumber As Integer) As System.Drawing.Color
        ' QBColor accepts 0 through 15 and throws ArgumentException outside that range.
        Return FromOleColor6(Microsoft.VisualBasic.QBColor(colorNumber))
    End Function

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/GetColor6/*" />
    <VB6Signature("VB6.QBColor6")>
    Public Function QBColor6(ByVal colorNumber As Object) As System.Drawing.Color
        Return QBColor6(CInt(colorNumber))
    End Function

    ' Easy code to set the TabIndex of a Control, including moving alls sibling controls
    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/SetTabIndex6/*" />
    <VB6Signature("VB6.SetTabIndex6")>
    Public Sub SetTabIndex6(ByVal control As System.Windows.Forms.Control, ByVal newTabIndex As Integer, Optional ByVal setFocusNow As Boolean = False)
        Dim oldTabIndex As Integer = control.TabIndex
        ' Nop if the tab order doesn't change
        If oldTabIndex = newTabIndex Then Exit Sub
        ' Siblings between the old and new position shift by one toward the gap the control
        ' leaves. Example with indexes 0 to 4: moving the control from 4 to 1 bumps 1, 2, 3 to
        ' 2, 3, 4, and moving it from 1 to 3 drops 2, 3 to 1, 2. The control itself never
        ' matches either range because its own index equals oldTabIndex. A control with no
        ' Parent throws here.
        For Each ctl As System.Windows.Forms.Control In control.Parent.Controls
            If newTabIndex < oldTabIndex Then
                ' Shift the range from newTabIndex to oldTabIndex (excluded)
                If ctl.TabIndex >= newTabIndex AndAlso ctl.TabIndex < control.TabIndex Then ctl.TabIndex += 1
            Else
                ' Shift the range from oldTabIndex (still not updated)+1 to newTabIndex
                If ctl.TabIndex > oldTabIndex AndAlso ctl.TabIndex <= newTabIndex Then ctl.TabIndex -= 1
            End If
        Next
        ' Assigned only after the loop, so both shift ranges are measured against the
        ' control's old index.
        control.TabIndex = newTabIndex

        If setFocusNow Then control.Focus()
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/SetTabIndex6/*" />
    <VB6Signature("VB6.SetTabIndex6")>
    Public Sub SetTabIndex6(ByVal control As Object, ByVal newTabIndex As Integer, Optional ByVal setFocusNow As Boolean = False)
        SetTabIndex6(DirectCast(control, System.Windows.Forms.Control), newTabIndex, setFocusNow)
    End Sub

    ' simulate fonts inheritance used in VB6 (in VB.NET font is inherited along with other properties)
    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/FreezeControlsFont6/*" />
    <VB6Signature("VB6.FreezeControlsFont6")>
    Public Sub FreezeControlsFont6(ByVal container As System.Windows.Forms.Control)
        For Each ctl As System.Windows.Forms.Control In container.Controls
            ' copy the font only if no explicit font has been set
            If ctl.Font Is container.Font Then
                ctl.Font = DirectCast(container.Font.Clone(), System.Drawing.Font)
            End If
            ' Children are visited after their parent's font is frozen, so grandchildren
            ' compare against that clone.
            If ctl.HasChildren Then FreezeControlsFont6(ctl)
        Next
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/UpdateBoundControls6/*" />
    <VB6Signature("VB6.UpdateBoundControls6")>
    Public Sub UpdateBoundControls6(ByVal data As VB6Data, Optional ByVal raiseRepositionEvent As Boolean = False)
        data.UpdateControls(raiseRepositionEvent)
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/UpdateBoundControls6/*" />
    <VB6Signature("VB6.UpdateBoundControls6")>
    Public Sub UpdateBoundControls6(ByVal data As VB6RemoteData, Optional ByVal raiseRepositionEvent As Boolean = False)
        data.UpdateControls(raiseRepositionEvent)
    End Sub

    ''' <exclude/>
    <VB6Signature("VB6.UpdateBoundControls6")>
    Public Sub UpdateBoundControls6(ByVal data As Object, Optional ByVal raiseRepositionEvent As Boolean = False)
        ' Nothing and any other type throw ArgumentException.
        If TypeOf data Is VB6Data Then
            UpdateBoundControls6(DirectCast(data, VB6Data), raiseRepositionEvent)
        ElseIf TypeOf data Is VB6RemoteData Then
            UpdateBoundControls6(DirectCast(data, VB6RemoteData), raiseRepositionEvent)
        Else
            Throw New ArgumentException("Unsupported data control")
        End If
    End Sub

    ''' <include file='DorteTia.VB6Library.xml' path="DorteTia.VB6Library/VBMigrationPartner_Support/ConvertSystemColors6/*" />
    <VB6Signature("VB6.ConvertSystemColors6")>
    Public Sub ConvertSystemColors6(ByVal container As System.Windows.Forms.Control)
        'fix Back/Fore Color
        Dim OleColor As Integer
        ' Each color makes a round trip through its OLE value, and the control takes whatever
        ' Color VB6Utils.FromOleColor returns.
        OleColor = VB6Utils.ToOleColor(container.ForeColor)
        container.ForeColor = VB6Utils.FromOleColor(OleColor)
        OleColor = VB6Utils.ToOleColor(container.BackColor)
        container.BackColor = VB6Utils.FromOleColor(OleColor)
        'VB.NET will automatically assign a new ForeColor and BackColor to not 
        'inherited controls to match the new scheme.
        For Each ctrl As System.Windows.Forms.Control In container.Controls
            ' Every descendant is converted, not only direct children.
            ConvertSystemColors6(ctrl)
        Next
    End Sub

End Module
#End If
