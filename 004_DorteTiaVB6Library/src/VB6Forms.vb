Imports System.Windows.Forms

''' <summary>
''' Reimplementa la collezione Forms di VB6, che in VB.NET è obsoleta a causa delle funzionalità di My()
''' Nello stub riportato sotto ho riportato in commento la firma originale del metodo come appare in object browser
''' </summary>
''' <remarks></remarks>
<VB6Object("VB.Forms", DefaultMember:="Item")> _
Public Class VB6Forms
    Implements IEnumerable

    ''' <summary>
    ''' The live application FormCollection passed to the constructor; LoadedForms holds the forms
    ''' registered through AddLoadedForm.
    ''' </summary>
    Private OpenForms As FormCollection

    'lista di forms che sono stati caricati dentro VB6
    Friend LoadedForms As New List(Of Form)

    'HACK: quando il TRUE, vengono conteggiate anche le  DERIVATE da
    '      System.Windows.Forms.Form, anche se non DERIVATE da VB6Form
    Private m_IncludeNetForms As Boolean = False

    ''' <summary>
    ''' When True, each read of the collection removes open forms from LoadedForms. The result lists
    ''' open forms first, then the forms that are loaded but not open.
    ''' </summary>
    Public EnforceOldBehavior As Boolean = False

    Friend Sub New(ByVal forms As FormCollection)
        OpenForms = forms
    End Sub

    ''' <summary>
    ''' Conta i form aperti nell'applicazione NET
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Count() As Integer
        Get
            Return GetMergedCollections.Count
        End Get
    End Property

    'Item(Variant) 
    Default Public ReadOnly Property Item(ByVal index As Integer) As Object
        Get
            ' The index is zero-based as in List; an index out of range throws.
            Return GetMergedCollections.Item(index)
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return GetMergedCollections.GetEnumerator
    End Function

    '
    ' form aperti nell'applicazione NET
    Private Function GetMergedCollections() As List(Of Form)
        If Me.EnforceOldBehavior Then
            Dim ret As New List(Of Form)
            For Each f As Form In OpenForms
                If Me.IncludeNetForms OrElse TypeOf f Is VB6Form Then
                    'appears only for COMPATIBILITY with other implementation
                    If Not TypeOf f Is VB6HiddenStartupForm Then
                        ret.Add(f)
                    End If
                End If
                ' A form that is open is taken out of LoadedForms here, so it is not listed twice.
                If Me.LoadedForms.Contains(f) Then Me.LoadedForms.Remove(f)
            Next
            ret.AddRange(LoadedForms)
            Return ret
        Else
            If Not Me.IncludeNetForms Then
                ' Returns a copy of the list, so callers can unload forms while enumerating.
                Return New List(Of Form)(LoadedForms)
            Else
                Dim ret As New List(Of Form)
                ret.AddRange(LoadedForms)
                For Each f As Form In OpenForms
                    ' The hidden startup form is never listed.
                    If Not ret.Contains(f) AndAlso Not TypeOf f Is VB6HiddenStartupForm Then
                        ret.Add(f)
                    End If
                Next
                Return ret
            End If
        End If
    End Function

    ''' <summary>
    ''' True if any form other than dontCountThisform is loaded or open; the hidden startup form is
    ''' ignored.
    ''' </summary>
    Friend Function HasOpenForms(Optional ByVal dontCountThisform As Form = Nothing) As Boolean
        Dim f As Form
        For Each f In Me.LoadedForms
            If f Is dontCountThisform Then Continue For
            Return True
        Next
        For Each f In Me.OpenForms
            If f Is dontCountThisform OrElse TypeOf f Is VB6HiddenStartupForm Then Continue For
            Return True
        Next
        Return False
    End Function

    'come deve comportarsi
    Public Property IncludeNetForms() As Boolean
        Get
            Return m_IncludeNetForms
        End Get
        Set(ByVal value As Boolean)
            m_IncludeNetForms = value
        End Set
    End Property

    'lista di forms che sono stati caricati dentro VB6
    Friend Shared Sub AddLoadedForm(ByVal form As VB6Form)
        ' Does nothing until Forms6 exists; a form already in the list is not added twice.
        If VB6Methods.Forms6 IsNot Nothing AndAlso Not VB6Methods.Forms6.LoadedForms.Contains(form) Then
            VB6Methods.Forms6.LoadedForms.Add(form)
        End If
    End Sub
    Friend Shared Sub RemoveLoadedForm(ByVal form As VB6Form)
        If VB6Methods.Forms6 IsNot Nothing AndAlso VB6Methods.Forms6.LoadedForms.Contains(form) Then
            VB6Methods.Forms6.LoadedForms.Remove(form)
        End If
    End Sub

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6Forms
        Return VB6Variant.ConvertToType(Of VB6Forms)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6Forms) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6Forms)(obj)
    End Operator

End Class
