''' <summary>
''' An array whose lower bounds need not be zero, as VB6's Dim a(1 To 10) declares. bounds are
''' given in pairs: lower and upper bound of each dimension.
''' </summary>
Public Class VB6Array(Of T)
    Implements IVB6Array, IEnumerable

    ''' <summary>
    ''' Storage created by Array.CreateInstance with the requested lower bounds. ReDimPreserve
    ''' replaces it with a new array, so nothing should hold on to the old one.
    ''' </summary>
    Private m_Array As Array

    ''' <summary>
    ''' CreateStorage calls the overridable InitializeElements from here, before any derived
    ''' constructor body has run. Overrides must therefore not depend on derived instance fields.
    ''' </summary>
    Public Sub New(ByVal ParamArray bounds() As Integer)
        m_Array = CreateStorage(bounds)
    End Sub

    Private Function CreateStorage(ByVal bounds() As Integer) As Array
        ' A bounds list that is empty or has an odd count raises subscript out of range. For
        ' example, (1, 10, 0, 4) is valid and gives rank 2.
        If bounds.Length = 0 OrElse bounds.Length Mod 2 <> 0 Then VB6Errors.SubscriptOutOfRange()
        Dim rank As Integer = bounds.Length \ 2
        Dim lengths(rank - 1) As Integer, lowerBounds(rank - 1) As Integer
        For i As Integer = 0 To rank - 1
            lowerBounds(i) = bounds(i * 2)
            ' Example: (1, 10) gives lower bound 1 and length 10. (5, 4) gives length 0, an empty
            ' dimension that is allowed. (5, 3) gives length -1 and raises an error.
            lengths(i) = bounds(i * 2 + 1) - bounds(i * 2) + 1
            If lengths(i) < 0 Then VB6Errors.SubscriptOutOfRange()
        Next
        Dim result As Array = Array.CreateInstance(GetType(T), lengths, lowerBounds)
        InitializeElements(result)
        Return result
    End Function

    ''' <summary>
    ''' Gives each element its initial value; VB6ArrayNew creates an instance for each.
    ''' </summary>
    Protected Overridable Sub InitializeElements(ByVal storage As Array)
    End Sub

    Public ReadOnly Property Rank() As Integer
        Get
            Return m_Array.Rank
        End Get
    End Property

    ''' <summary>
    ''' Indexes are the real bounds, not offsets. For Dim a(1 To 10), a(1) is the first element.
    ''' Splitting the parameters makes at least one index required.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer, ByVal ParamArray otherIndexes() As Integer) As T
        Get
            Return CType(m_Array.GetValue(AllIndexes(index, otherIndexes)), T)
        End Get
        Set(ByVal value As T)
            m_Array.SetValue(value, AllIndexes(index, otherIndexes))
        End Set
    End Property

    Private Shared Function AllIndexes(ByVal index As Integer, ByVal otherIndexes() As Integer) As Integer()
        ' VB declares the upper bound, so the array has otherIndexes.Length + 1 slots: the first
        ' index plus the others.
        Dim result(otherIndexes.Length) As Integer
        result(0) = index
        otherIndexes.CopyTo(result, 1)
        Return result
    End Function

    ''' <summary>
    ''' The elements of a one-dimensional array, zero-based.
    ''' </summary>
    Public ReadOnly Property Items() As T()
        Get
            ' Enumerating a multidimensional Array runs in row-major order, with the last index
            ' changing fastest. Here that flattens every dimension into one zero-based array,
            ' which is a copy.
            Dim result(m_Array.Length - 1) As T
            Dim i As Integer = 0
            For Each value As T In m_Array
                result(i) = value
                i += 1
            Next
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Lower bound of a dimension, 0-based as Array.GetLowerBound.
    ''' </summary>
    Public Function LBound(ByVal dimension As Integer) As Integer
        ' The dimension here is 0-based; the IVB6Array versions below convert from VB6's 1-based
        ' rank.
        Return m_Array.GetLowerBound(dimension)
    End Function

    ''' <summary>
    ''' Upper bound of a dimension, 0-based as Array.GetUpperBound.
    ''' </summary>
    Public Function UBound(ByVal dimension As Integer) As Integer
        Return m_Array.GetUpperBound(dimension)
    End Function

    ''' <summary>
    ''' Resizes the array keeping the elements whose indexes exist in both shapes.
    ''' </summary>
    Public Sub ReDimPreserve(ByVal ParamArray bounds() As Integer)
        ' The new storage is built and initialized before copying. In VB6ArrayNew, slots outside
        ' the overlap keep fresh instances, while overlapping slots are overwritten with the old
        ' elements.
        Dim newArray As Array = CreateStorage(bounds)
        CopyCommon(m_Array, newArray, New Integer(m_Array.Rank - 1) {}, 0)
        m_Array = newArray
    End Sub

    Private Shared Sub CopyCommon(ByVal source As Array, ByVal dest As Array, ByVal indexes() As Integer, ByVal dimension As Integer)
        If dimension >= source.Rank OrElse dimension >= dest.Rank Then Return
        ' Only the overlap of the two ranges is copied. Example: old 1 To 10 and new 5 To 20
        ' copies 5..10. When high < low, the loop does nothing.
        Dim low As Integer = Math.Max(source.GetLowerBound(dimension), dest.GetLowerBound(dimension))
        Dim high As Integer = Math.Min(source.GetUpperBound(dimension), dest.GetUpperBound(dimension))
        For i As Integer = low To high
            indexes(dimension) = i
            If dimension = source.Rank - 1 Then
                dest.SetValue(source.GetValue(indexes), indexes)
            Else
                CopyCommon(source, dest, indexes, dimension + 1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' VB6 counts ranks from 1, and the default 1 means dimension 0.
    ''' </summary>
    Private Function IVB6Array_LBound(Optional ByVal rank As Integer = 1) As Integer Implements IVB6Array.LBound
        Return LBound(rank - 1)
    End Function

    Private Function IVB6Array_UBound(Optional ByVal rank As Integer = 1) As Integer Implements IVB6Array.UBound
        Return UBound(rank - 1)
    End Function

    Public Sub Clear() Implements IVB6Array.Clear
        ' Every slot is reset to the default of T, then InitializeElements refills it, so a
        ' VB6ArrayNew gets new instances again.
        Array.Clear(m_Array, 0, m_Array.Length)
        InitializeElements(m_Array)
    End Sub

    Public Function Clone(ByVal deepCloning As Boolean) As Object Implements IVB6Array.Clone
        ' MemberwiseClone keeps the runtime type, such as VB6ArrayNew. The storage is then cloned
        ' so the copy doesn't share it, though a shallow copy still shares the element objects.
        Dim result As VB6Array(Of T) = CType(MemberwiseClone(), VB6Array(Of T))
        result.m_Array = CType(m_Array.Clone(), Array)
        If deepCloning Then
            ' Nested IVB6Array elements are deep-cloned recursively, other ICloneable elements are
            ' cloned once, and everything else stays as it is.
            CloneElements(result.m_Array, New Integer(m_Array.Rank - 1) {}, 0)
        End If
        Return result
    End Function

    Private Shared Sub CloneElements(ByVal storage As Array, ByVal indexes() As Integer, ByVal dimension As Integer)
        ' The indexes buffer is shared across the recursion; only the last dimension reads and
        ' writes elements.
        For i As Integer = storage.GetLowerBound(dimension) To storage.GetUpperBound(dimension)
            indexes(dimension) = i
            If dimension = storage.Rank - 1 Then
                Dim value As Object = storage.GetValue(indexes)
                If TypeOf value Is IVB6Array Then
                    storage.SetValue(DirectCast(value, IVB6Array).Clone(True), indexes)
                ElseIf TypeOf value Is ICloneable Then
                    storage.SetValue(DirectCast(value, ICloneable).Clone(), indexes)
                End If
            Else
                CloneElements(storage, indexes, dimension + 1)
            End If
        Next
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return m_Array.GetEnumerator()
    End Function
End Class

''' <summary>
''' A VB6Array whose elements are created with New, as VB6's Dim a(1 To 10) As New Class.
''' </summary>
Public Class VB6ArrayNew(Of T As New)
    Inherits VB6Array(Of T)

    Public Sub New(ByVal ParamArray bounds() As Integer)
        MyBase.New(bounds)
    End Sub

    Protected Overrides Sub InitializeElements(ByVal storage As Array)
        ' This runs from the base constructor, from Clear and from ReDimPreserve's new storage.
        ' FillNew is Shared, so it uses no instance state.
        FillNew(storage, New Integer(storage.Rank - 1) {}, 0)
    End Sub

    Private Shared Sub FillNew(ByVal storage As Array, ByVal indexes() As Integer, ByVal dimension As Integer)
        For i As Integer = storage.GetLowerBound(dimension) To storage.GetUpperBound(dimension)
            indexes(dimension) = i
            If dimension = storage.Rank - 1 Then
                ' Only slots holding Nothing are filled. A boxed value-type T is never Nothing, so
                ' such arrays are left unchanged.
                If storage.GetValue(indexes) Is Nothing Then storage.SetValue(New T(), indexes)
            Else
                FillNew(storage, indexes, dimension + 1)
            End If
        Next
    End Sub
End Class
