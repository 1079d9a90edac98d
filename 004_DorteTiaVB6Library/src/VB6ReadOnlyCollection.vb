Imports System.Collections.Generic

Public MustInherit Class VB6ReadOnlyCollection(Of T)
    Implements IEnumerable(Of T)

    ''' <summary>
    ''' list keeps insertion order for index access and enumeration, and keys holds the same items
    ''' by key. Add and Clear change both together.
    ''' </summary>
    Private list As List(Of T) = New List(Of T)
    Protected keys As Dictionary(Of String, T) = New Dictionary(Of String, T)

    Protected Friend Sub Add(ByVal key As String, ByVal item As T)
        ' The check runs before either store changes, so a duplicate key leaves both intact.
        If keys.ContainsKey(key) Then
            Throw New ArgumentException("Duplicate key")
        End If
        list.Add(item)
        keys.Add(key, item)
    End Sub

    Default Public Overridable ReadOnly Property Item(ByVal key As String) As T
        Get
            Return keys(key)
        End Get
    End Property

    Default Public Overridable ReadOnly Property Item(ByVal index As Integer) As T
        Get
            Return list(index)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return list.Count
        End Get
    End Property

    Protected Overridable Function GetEnumerator() As System.Collections.IEnumerator _
            Implements System.Collections.IEnumerable.GetEnumerator
        Return list.GetEnumerator()
    End Function

    Protected Overridable Function GetEnumeratorOfT() As System.Collections.Generic.IEnumerator(Of T) _
                Implements System.Collections.Generic.IEnumerable(Of T).GetEnumerator
        Return list.GetEnumerator()
    End Function

    Protected Friend Sub Clear()
        list.Clear()
        keys.Clear()
    End Sub
End Class

Public MustInherit Class VB6CaseInsensitiveReadOnlyCollection(Of T)
    Inherits VB6ReadOnlyCollection(Of T)

    ''' <summary>
    ''' The dictionary is replaced before any Add, since replacing it later would drop stored keys.
    ''' </summary>
    Protected Sub New()
        MyBase.New()
        keys = New Dictionary(Of String, T)(New InsensitiveStringComparer())
    End Sub

    Friend Class InsensitiveStringComparer
        Implements IEqualityComparer(Of String)

        Public Overloads Function Equals(ByVal x As String, ByVal y As String) As Boolean Implements _
            IEqualityComparer(Of String).Equals
            Return String.Compare(x, y, True) = 0
        End Function

        Public Overloads Function GetHashCode(ByVal obj As String) As Integer Implements _
            IEqualityComparer(Of String).GetHashCode
            If obj Is Nothing Then
                Return 0
            End If
            ' Keys that are equal ignoring case must hash alike. "Name" and "NAME" collide, so
            ' adding both throws "Duplicate key".
            Return obj.ToUpper.GetHashCode
        End Function

    End Class
End Class
