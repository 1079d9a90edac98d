Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms

<VB6Object("VBRUN.ParentControls", DefaultMember:="Item")> _
Public Class VB6ParentControls : Implements IEnumerable

    '
    ' member variables
    '
    Dim Controls As New List(Of Object)
    ''' <summary>
    ''' The type is only stored. Neither the contents nor the enumeration order depend on it.
    ''' </summary>
    Dim m_ParentControlsType As VBRUN.ParentControlsType = VBRUN.ParentControlsType.vbNoExtender

    '
    ' constructor --- Internal
    '
    Friend Sub New(ByVal userControl As VB6UserControl)
        MyBase.New()

        ' Container must be a Control or the cast throws. The container's children come first
        ' in their Controls order, and the container itself is added last. For example, a
        ' container holding A and B gives Count 3 (A, B, container).
        Dim container As Control
        container = CType(userControl.Container, Control)
        Controls.AddRange(container.Controls.Cast(Of Object)())
        Controls.Add(container)
    End Sub

    '
    ' properties
    '
    Public ReadOnly Property Count() As Integer
        Get
            Return Controls.Count
        End Get
    End Property

    ''' <summary>
    ''' The index is zero-based. An out-of-range value throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As Object
        Get
            Return Controls(index)
        End Get
    End Property

    '
    ' Enumerator
    '
    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Controls.GetEnumerator
    End Function

    '
    ' properties
    '
    Public Property ParentControlsType() As VBRUN.ParentControlsType
        Get
            Return m_ParentControlsType
        End Get
        Set(ByVal value As VBRUN.ParentControlsType)
            m_ParentControlsType = value
        End Set
    End Property

End Class
