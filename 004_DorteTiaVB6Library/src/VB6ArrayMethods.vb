Imports System.Reflection
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Module VB6ArrayMethods

#Region "Erase, ReDim, ReDim Preserve"
    ''' <summary>
    ''' Erases up to ten variables in order. Each is passed ByRef, so the caller's own variable is
    ''' reset.
    ''' </summary>
    Public Sub Erase6(ByRef arr1 As Object, _
        Optional ByRef arr2 As Object = Nothing, _
        Optional ByRef arr3 As Object = Nothing, _
        Optional ByRef arr4 As Object = Nothing, _
        Optional ByRef arr5 As Object = Nothing, _
        Optional ByRef arr6 As Object = Nothing, _
        Optional ByRef arr7 As Object = Nothing, _
        Optional ByRef arr8 As Object = Nothing, _
        Optional ByRef arr9 As Object = Nothing, _
        Optional ByRef arr10 As Object = Nothing)

        Call EraseArray(arr1)
        Call EraseArray(arr2)
        Call EraseArray(arr3)
        Call EraseArray(arr4)
        Call EraseArray(arr5)
        Call EraseArray(arr6)
        Call EraseArray(arr7)
        Call EraseArray(arr8)
        Call EraseArray(arr9)
        Call EraseArray(arr10)
    End Sub

    Private Sub EraseArray(ByRef arr As Object)
        ' Nothing is skipped, so the unused optional arguments of Erase6 are harmless.
        If arr Is Nothing Then Exit Sub

        If TypeOf arr Is System.Array Then
            ' The variable is set to Nothing rather than cleared, so a later UBound6 on it raises
            ' error 9.
            arr = Nothing
        ElseIf TypeOf arr Is IVB6Array Then
            arr = Nothing
        Else
            VB6Errors.TypeMismatch()
        End If
    End Sub

    Public Sub Redim6(Of T As {New})(ByRef array() As T, ByVal lbound As Integer, ByVal ubound As Integer)
        ' CheckArrayBounds allows only a zero lower bound, and ReDim takes an upper bound, so (0,
        ' 9) gives ten elements, each initialized.
        CheckArrayBounds(lbound, ubound)

        ReDim array(ubound)
        InitializeSubArray(array, lbound, ubound)
    End Sub

    Public Sub Redim6(Of T As {New})(ByRef array(,) As T, ByVal lbound As Integer, ByVal ubound As Integer, ByVal lbound2 As Integer, ByVal ubound2 As Integer)
        CheckArrayBounds(lbound, ubound, lbound2, ubound2)

        ReDim array(ubound, ubound2)
        InitializeSubArray(array, lbound, ubound, lbound2, ubound2)
    End Sub

    Public Sub Redim6(Of T As {New})(ByRef array(,,) As T, ByVal lbound As Integer, ByVal ubound As Integer, ByVal lbound2 As Integer, ByVal ubound2 As Integer, ByVal lbound3 As Integer, ByVal ubound3 As Integer)
        CheckArrayBounds(lbound, ubound, lbound2, ubound2, lbound3, ubound3)

        ReDim array(ubound, ubound2, ubound3)
        InitializeSubArray(array, lbound, ubound, lbound2, ubound2, lbound3, ubound3)
    End Sub

    Public Sub Redim6(Of T)(ByRef array As VB6Array(Of T), ByVal ParamArray bounds() As Integer)
        array = New VB6Array(Of T)(bounds)
    End Sub

    Public Sub Redim6(Of T As {New})(ByRef array As VB6ArrayNew(Of T), ByVal ParamArray bounds() As Integer)
        array = New VB6ArrayNew(Of T)(bounds)
    End Sub

    Public Sub Redim6(ByRef obj As Object, ByVal ParamArray bounds() As Integer)
        ' The new array keeps the element type of the old one, or Object when obj is Nothing or
        ' not an array. The old contents are dropped.
        obj = CreateArray(obj, bounds)
    End Sub


    Public Sub RedimPreserve6(Of T As {New})(ByRef array() As T, ByVal lbound As Integer, ByVal ubound As Integer)
        CheckArrayBounds(lbound, ubound)

        If array IsNot Nothing Then
            ' Only slots past the old upper bound are initialized, so preserved elements keep
            ' their values. Growing 0..4 to 0..9 initializes 5..9, and shrinking gives an empty
            ' range.
            lbound = array.GetUpperBound(0) + 1
        End If

        ReDim Preserve array(ubound)
        InitializeSubArray(array, lbound, ubound)
    End Sub

    Public Sub RedimPreserve6(Of T As {New})(ByRef array(,) As T, ByVal lbound As Integer, ByVal ubound As Integer, ByVal lbound2 As Integer, ByVal ubound2 As Integer)
        CheckArrayBounds(lbound, ubound, lbound2, ubound2)

        ' Only the last dimension may change, as in classic ReDim Preserve, so a different first
        ' upper bound raises error 9.
        If array IsNot Nothing AndAlso array.GetUpperBound(0) <> ubound Then
            VB6Errors.SubscriptOutOfRange()
        End If

        If array IsNot Nothing Then
            ' Existing columns are kept, and only columns past the old second upper bound are
            ' initialized, across every row.
            lbound2 = array.GetUpperBound(1) + 1
        End If

        ReDim Preserve array(ubound, ubound2)
        InitializeSubArray(array, lbound, ubound, lbound2, ubound2)
    End Sub

    Public Sub RedimPreserve6(Of T As {New})(ByRef array(,,) As T, ByVal lbound As Integer, ByVal ubound As Integer, ByVal lbound2 As Integer, ByVal ubound2 As Integer, ByVal lbound3 As Integer, ByVal ubound3 As Integer)
        CheckArrayBounds(lbound, ubound, lbound2, ubound2, lbound3, ubound3)

        ' The first two upper bounds must match the existing array; only the third may change.
        If array IsNot Nothing AndAlso (array.GetUpperBound(0) <> ubound OrElse array.GetUpperBound(1) <> ubound2) Then
            VB6Errors.SubscriptOutOfRange()
        End If

        If array IsNot Nothing Then
            ' Only the new planes of the third dimension are initialized.
            lbound3 = array.GetUpperBound(2) + 1
        End If

        ReDim Preserve array(ubound, ubound2, ubound3)
        InitializeSubArray(array, lbound, ubound, lbound2, ubound2, lbound3, ubound3)
    End Sub


    Public Sub RedimPreserve6(Of T)(ByRef array As VB6Array(Of T), ByVal ParamArray bounds() As Integer)
        If array Is Nothing Then
            array = New VB6Array(Of T)(bounds)
        Else
            ' Only the last dimension may change; bounds(1) and bounds(3) are compared as the
            ' requested upper bounds of the first two dimensions.
            If (array.Rank >= 2 AndAlso array.UBound(0) <> bounds(1)) OrElse (array.Rank >= 3 AndAlso array.UBound(1) <> bounds(3)) Then
                VB6Errors.SubscriptOutOfRange()
            End If

            array.ReDimPreserve(bounds)
        End If
    End Sub

    Public Sub RedimPreserve6(Of T As {New})(ByRef array As VB6ArrayNew(Of T), ByVal ParamArray bounds() As Integer)
        If array Is Nothing Then
            array = New VB6ArrayNew(Of T)(bounds)
        Else
            If (array.Rank >= 2 AndAlso array.UBound(0) <> bounds(1)) OrElse (array.Rank >= 3 AndAlso array.UBound(1) <> bounds(3)) Then
                VB6Errors.SubscriptOutOfRange()
            End If

            array.ReDimPreserve(bounds)
        End If
    End Sub

    Public Sub RedimPreserve6(ByRef obj As Object, ByVal ParamArray bounds() As Integer)
        ' Err.Raise throws, so a Nothing or non-array obj never reaches the copy below.
        If obj Is Nothing OrElse obj.GetType.IsArray = False Then
            VB6Errors.TypeMismatch()
        End If

        Dim newarray, oldarray As Array

        ' Elements beyond the old extent keep the default of the element type, because no
        ' constructors run in this overload.
        newarray = CreateArray(obj, bounds)
        oldarray = TryCast(obj, Array)

        If oldarray.Rank <> newarray.Rank Then
            Throw New ArgumentException("Redim Preserve can't change the rank of an array")
        End If

        If oldarray.Rank = 1 Then
            ' Copying the smaller length truncates when shrinking and leaves new trailing slots at
            ' their default.
            Array.Copy(oldarray, newarray, Math.Min(oldarray.Length, newarray.Length))
        ElseIf oldarray.Rank = 2 Then
            'Copy the elements for a 2-dim array
            If oldarray IsNot Nothing AndAlso oldarray.GetUpperBound(0) <> newarray.GetUpperBound(0) Then
                VB6Errors.SubscriptOutOfRange()
            End If

            'First dimension remains the same, second can change
            For i As Integer = 0 To Math.Min(oldarray.GetUpperBound(0), newarray.GetUpperBound(0))
                For j As Integer = 0 To Math.Min(oldarray.GetUpperBound(1), newarray.GetUpperBound(1))
                    newarray.SetValue(oldarray.GetValue(i, j), i, j)
                Next
            Next
        ElseIf oldarray.Rank = 3 Then
            'Copy the elements for a 3-dim array
            If oldarray IsNot Nothing Then
                If oldarray.GetUpperBound(0) <> newarray.GetUpperBound(0) OrElse oldarray.GetUpperBound(1) <> newarray.GetUpperBound(1) Then
                    VB6Errors.SubscriptOutOfRange()
                End If
            End If

            'First two dimensions remain the same, third shrinks
            'or expands.
            For i As Integer = 0 To oldarray.GetUpperBound(0)
                For j As Integer = 0 To oldarray.GetUpperBound(1)
                    For k As Integer = 0 To Math.Min(oldarray.GetUpperBound(2), newarray.GetUpperBound(2))
                        newarray.SetValue(oldarray.GetValue(i, j, k), i, j, k)
                    Next
                Next
            Next
        Else
            Throw New ArgumentException("RedimPreserve6 isn't defined for arrays with this number of dimensions")
        End If

        obj = CType(newarray, Object)
    End Sub
#End Region

    ' Create typed array and initialize its elements (when needed)
    Public Function CreateArray6(Of T As {New})(ByVal lbound As Integer, ByVal ubound As Integer) As T()
        CheckArrayBounds(lbound, ubound)

        Dim array(ubound) As T
        InitializeSubArray(array, lbound, ubound)
        Return array
    End Function

    Public Function CreateArray6(Of T As {New})(ByVal lbound As Integer, ByVal ubound As Integer, _
            ByVal lbound2 As Integer, ByVal ubound2 As Integer) As T(,)
        CheckArrayBounds(lbound, ubound, lbound2, ubound2)
        Dim array(ubound, ubound2) As T
        InitializeSubArray(array, lbound, ubound, lbound2, ubound2)
        Return array
    End Function

    Public Function CreateArray6(Of T As {New})(ByVal lbound As Integer, ByVal ubound As Integer, _
            ByVal lbound2 As Integer, ByVal ubound2 As Integer, _
            ByVal lbound3 As Integer, ByVal ubound3 As Integer) As T(,,)
        CheckArrayBounds(lbound, ubound, lbound2, ubound2, lbound3, ubound3)
        Dim array(ubound, ubound2, ubound3) As T
        InitializeSubArray(array, lbound, ubound, lbound2, ubound2, lbound3, ubound3)
        Return array
    End Function

#Region "ClearArray6"
    Public Sub ClearArray6(Of T As {New})(ByRef array() As T) '0-based
        ' The array is replaced by a new one with the same upper bounds and fresh elements. Other
        ' references to the old array still see the old contents, and the lower bound is assumed
        ' to be 0.
        array = CreateArray6(Of T)(0, array.GetUpperBound(0))
    End Sub

    Public Sub ClearArray6(Of T As {New})(ByRef array(,) As T)
        array = CreateArray6(Of T)(0, array.GetUpperBound(0), 0, array.GetUpperBound(1))
    End Sub

    Public Sub ClearArray6(Of T As {New})(ByRef array(,,) As T)
        array = CreateArray6(Of T)(0, array.GetUpperBound(0), 0, array.GetUpperBound(1), 0, array.GetUpperBound(2))
    End Sub

    Public Sub ClearArray6(ByRef array() As String)
        ' String elements come back as Nothing, not as empty strings.
        array = New String(array.GetUpperBound(0)) {}
    End Sub

    Public Sub ClearArray6(ByRef array(,) As String)
        array = New String(array.GetUpperBound(0), array.GetUpperBound(1)) {}
    End Sub

    Public Sub ClearArray6(ByRef array(,,) As String)
        array = New String(array.GetUpperBound(0), array.GetUpperBound(1), array.GetUpperBound(2)) {}
    End Sub

    Public Sub ClearArray6(ByRef obj As Object)
        ' Unlike the typed overloads, a System.Array is cleared in place. Every element becomes
        ' Nothing or its type's default, no constructors run, and every reference to that array
        ' sees the change.
        Dim arr1 As Array = TryCast(obj, Array)
        If arr1 IsNot Nothing Then
            Array.Clear(arr1, 0, arr1.Length)
        ElseIf TypeOf obj Is IVB6Array Then
            CType(obj, IVB6Array).Clear()
        ElseIf TypeOf obj Is VB6Variant Then
            Dim v As VB6Variant = CType(obj, VB6Variant)
            ClearArray6(v)
            obj = v
        Else
            VB6Errors.TypeMismatch()
        End If
    End Sub
#End Region

    Public Function LBound6(ByVal arr As Object, Optional ByVal rank As Integer = 1) As Integer
        ' A Nothing array, such as one passed to Erase6, raises error 9, and anything that is not
        ' an array raises error 13.
        If arr Is Nothing Then
            VB6Errors.SubscriptOutOfRange()
        ElseIf TypeOf arr Is Array Then
            ' rank is 1-based as in classic LBound, while GetLowerBound takes a 0-based dimension.
            Return DirectCast(arr, Array).GetLowerBound(rank - 1)
        ElseIf TypeOf arr Is IVB6Array Then
            Return DirectCast(arr, IVB6Array).LBound(rank)
        ElseIf TypeOf arr Is VB6Variant Then
            Return DirectCast(arr, VB6Variant).LBound(rank)
        Else
            VB6Errors.TypeMismatch()
        End If
    End Function

    Public Function UBound6(ByVal arr As Object, Optional ByVal rank As Integer = 1) As Integer
        If arr Is Nothing Then
            VB6Errors.SubscriptOutOfRange()
        ElseIf TypeOf arr Is Array Then
            Return DirectCast(arr, Array).GetUpperBound(rank - 1)
        ElseIf TypeOf arr Is IVB6Array Then
            Return DirectCast(arr, IVB6Array).UBound(rank)
        ElseIf TypeOf arr Is VB6Variant Then
            Return DirectCast(arr, VB6Variant).UBound(rank)
        Else
            VB6Errors.TypeMismatch()
        End If
    End Function


    <VB6Annotation(WarningID:=VB6WarningID.ForEachOnMultidimArray)> _
    Public Function TransposeArray6(Of T)(ByVal arr(,) As T) As T(,)
        Return TransposeArrayCore(arr)
    End Function

    Friend Function TransposeArrayCore(Of T)(ByVal arr(,) As T) As T(,)
        ' The two axes are swapped, so upper bounds (2, 1) become (1, 2) and res(j, i) = arr(i,
        ' j). The loops start at 0, so a zero lower bound is assumed.
        Dim u1 As Integer = arr.GetUpperBound(0), u2 As Integer = arr.GetUpperBound(1)
        Dim res(u2, u1) As T
        For i As Integer = 0 To u1
            For j As Integer = 0 To u2
                res(j, i) = arr(i, j)
            Next
        Next

        Return res
    End Function

    <VB6Annotation(WarningID:=VB6WarningID.ForEachOnMultidimArray)> _
    Public Function TransposeArray6(Of T)(ByVal arr(,,) As T) As T(,,)
        Return TransposeArrayCore(arr)
    End Function

    Friend Function TransposeArrayCore(Of T)(ByVal arr(,,) As T) As T(,,)
        Dim u1 As Integer = arr.GetUpperBound(0), u2 As Integer = arr.GetUpperBound(1), u3 As Integer = arr.GetUpperBound(2)
        ' All three axes are reversed, so element (i, j, k) lands at (k, j, i).
        Dim res(u3, u2, u1) As T
        For i As Integer = 0 To u1
            For j As Integer = 0 To u2
                For k As Integer = 0 To u3
                    res(k, j, i) = arr(i, j, k)
                Next
            Next
        Next

        Return res
    End Function

    <VB6Annotation(WarningID:=VB6WarningID.ForEachOnMultidimArray)> _
    Public Function TransposeArray6(Of T)(ByVal arr As VB6Array(Of T)) As System.Collections.IEnumerable
        Return TransposeArrayCore(arr)
    End Function

    Friend Function TransposeArrayCore(Of T)(ByVal arr As VB6Array(Of T)) As System.Collections.IEnumerable
        ' A one-dimensional array is returned as the same object, while ranks 2 and 3 are copied
        ' into a new array.
        If arr.Rank = 1 Then
            Return arr
        ElseIf arr.Rank = 2 Then
            Dim res(UBound6(arr, 2), UBound6(arr, 1)) As T
            For i As Integer = 0 To UBound6(arr, 1)
                For j As Integer = 0 To UBound6(arr, 2)
                    res(j, i) = arr(i, j)
                Next
            Next

            Return res
        Else
            Dim res(UBound6(arr, 3), UBound6(arr, 2), UBound6(arr, 1)) As T
            For i As Integer = 0 To UBound6(arr, 1)
                For j As Integer = 0 To UBound6(arr, 2)
                    For k As Integer = 0 To UBound6(arr, 3)
                        res(k, j, i) = arr(i, j, k)
                    Next
                Next
            Next

            Return res
        End If
    End Function


    Private Sub CheckArrayBounds(ByVal ParamArray bounds() As Integer)
        ' Bounds come in lower/upper pairs, one pair per dimension. For example (0, 5, 0, 3)
        ' passes, while (1, 5) is rejected.
        If bounds.Length Mod 2 <> 0 Then
            Throw New ArgumentException("Even number of array bounds is required")
        End If

        For i As Integer = 0 To bounds.Length - 1 Step 2
            If bounds(i) <> 0 Then
                Throw New ArgumentException("Lower array bounds can only be zero")
            End If
        Next
    End Sub

    ' For ReDim Preserve we have to create the array with the [lu]bounds, but using
    ' System.Array so that the actual array type doesn't need to be known at runtime
    Private Function CreateArray(ByVal oldArr As Object, ByVal bounds() As Integer) As Array
        CheckArrayBounds(bounds)

        ' Each upper bound becomes a length, so bounds (0, 4, 0, 2) give lengths (5, 3).
        Dim lengths(bounds.Length \ 2 - 1) As Integer
        For i As Integer = 1 To bounds.Length - 1 Step 2
            ' 1-based array => take 0-based lengths
            lengths(i \ 2) = bounds(i) + 1
        Next

        ' if no original array, assume typeof(object)
        Dim elemType As Type = GetType(Object)

        ' Only a real array supplies its element type; otherwise the new array holds Object.
        If oldArr IsNot Nothing AndAlso oldArr.GetType.IsArray Then
            elemType = oldArr.GetType.GetElementType
        End If

        Return Array.CreateInstance(elemType, lengths)
    End Function

    ' Initialize the specified item of a 1-dimensional array (particularly important for UDT), assuming that unneeded elements are filled with Nothing
    Friend Sub InitializeSubArray(Of T As {New})(ByRef array() As T, ByVal lbound As Integer, ByVal ubound As Integer)
        ' Only indexes lbound through ubound are touched, so the caller decides which slots are
        ' new. An empty range, with lbound above ubound as after a shrinking ReDim Preserve, does
        ' nothing.
        Dim valueTypeCtor As ConstructorInfo = Nothing
        Dim ctorParams() As Object = Nothing

        ' Value types already hold their default after ReDim, so a struct without a Boolean
        ' constructor needs no work and the method returns at once. Reference types get a new
        ' instance in every slot of the range.
        If GetType(T).IsValueType Then
            ' Calling Activator.CreateInstance is 40x slower, then constructor is 20x slower
            ' than simple assignment, so use this trick to gain almost double speed
            ' if the array is filled with default values
            valueTypeCtor = GetType(T).GetConstructor(New Type() {GetType(Boolean)})
            If valueTypeCtor Is Nothing Then Exit Sub
            ctorParams = New Object() {True}
        End If

        For i As Integer = lbound To ubound
            If valueTypeCtor Is Nothing Then
                ' General case: invoke the parameterless constructor
                array(i) = Activator.CreateInstance(Of T)()
            Else
                ' Fast path
                array(i) = CType(Activator.CreateInstance(GetType(T), BindingFlags.CreateInstance, Nothing, ctorParams, Nothing), T)
            End If
        Next
    End Sub

    ' Initialize the specified item of a 2-dimensional array
    ' assume that unneeded array elements are filled with Nothing
    Friend Sub InitializeSubArray(Of T As {New})(ByRef array(,) As T, ByVal lbound As Integer, ByVal ubound As Integer, ByVal lbound2 As Integer, ByVal ubound2 As Integer)
        Dim valueTypeCtor As ConstructorInfo = Nothing
        Dim ctorParams() As Object = Nothing

        If GetType(T).IsValueType Then
            'Calling Activator.CreateInstance is 40x slower, then constructor is 20x slower
            'than simple assignment, so use this trick to gain almost double speed
            'if the array is filled with default values
            valueTypeCtor = GetType(T).GetConstructor(New Type() {GetType(Boolean)})
            If valueTypeCtor Is Nothing Then Exit Sub
            ctorParams = New Object() {True}
        End If

        For i As Integer = lbound To ubound
            For j As Integer = lbound2 To ubound2
                If valueTypeCtor Is Nothing Then
                    'General case: invoke the parameterless constructor
                    array(i, j) = Activator.CreateInstance(Of T)()
                Else
                    'Fast path
                    array(i, j) = CType(Activator.CreateInstance(GetType(T), BindingFlags.CreateInstance, Nothing, ctorParams, Nothing), T)
                End If
            Next
        Next
    End Sub

    ' Initialize the specified item of a 3-dimensional array
    ' assume that unneeded array elements are filled with Nothing
    Friend Sub InitializeSubArray(Of T As {New})(ByRef array(,,) As T, ByVal lbound As Integer, ByVal ubound As Integer, ByVal lbound2 As Integer, ByVal ubound2 As Integer, ByVal lbound3 As Integer, ByVal ubound3 As Integer)
        Dim valueTypeCtor As ConstructorInfo = Nothing
        Dim ctorParams() As Object = Nothing

        If GetType(T).IsValueType Then
            'Calling Activator.CreateInstance is 40x slower, then constructor is 20x slower
            'than simple assignment, so use this trick to gain almost double speed
            'if the array is filled with default values
            valueTypeCtor = GetType(T).GetConstructor(New Type() {GetType(Boolean)})
            If valueTypeCtor Is Nothing Then Exit Sub
            ctorParams = New Object() {True}
        End If

        For i As Integer = lbound To ubound
            For j As Integer = lbound2 To ubound2
                For k As Integer = lbound3 To ubound3
                    If valueTypeCtor Is Nothing Then
                        'General case: invoke the parameterless constructor
                        array(i, j, k) = Activator.CreateInstance(Of T)()
                    Else
                        'Fast path
                        array(i, j, k) = CType(Activator.CreateInstance(GetType(T), _
                                BindingFlags.CreateInstance, Nothing, _
                                ctorParams, Nothing), T)
                    End If
                Next
            Next
        Next
    End Sub


End Module
