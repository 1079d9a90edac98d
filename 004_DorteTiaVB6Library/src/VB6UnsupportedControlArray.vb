Imports System.ComponentModel

''' <summary>
''' This class is defined to allow conversion of a control to control array since Item works on arrays now
''' </summary>
''' <remarks></remarks>
Public Class VB6UnsupportedControlArray
    Implements IEnumerable

    Public ReadOnly Property Count() As Short
        Get
            ' no count
            Return 0
        End Get
    End Property

    Public Function Item(ByVal index As Short) As Object
        Return Nothing
    End Function

    <EditorBrowsable(EditorBrowsableState.Never)> _
    Default Public ReadOnly Property [_Default](ByVal index As Short) As Object
        Get
            Return Item(index)
        End Get
    End Property

    ''' <summary>
    ''' Returns the lowest available index
    ''' </summary>
    ''' <remarks>Always returns 0</remarks>
    Public Function LBound() As Short
        ' no name = no control array
        Return 0
    End Function

    ''' <summary>
    ''' Returns the highest available index
    ''' </summary>
    ''' <remarks>Always returns 0</remarks>
    Public Function UBound() As Short
        ' no data = no control array
        Return 0
    End Function


    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' empty enumerator
        Dim list As New List(Of Object)
        Return list.GetEnumerator()
    End Function

    ''' <summary>
    ''' Does nothing
    ''' </summary>
    ''' <param name="index"></param>
    ''' <remarks></remarks>
    Public Sub Load(ByVal index As Short)
    End Sub

    ''' <summary>
    ''' Does nothing
    ''' </summary>
    ''' <param name="index"></param>
    ''' <remarks></remarks>
    Public Sub Unload(ByVal index As Short)
    End Sub

End Class
