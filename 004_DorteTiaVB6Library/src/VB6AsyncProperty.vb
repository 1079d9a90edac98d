Option Strict On
Option Explicit On

Imports System.IO

<VB6Object("VBRUN.AsyncProperty", DefaultMember:="Value")> _
Public Class VB6AsyncProperty : Inherits VB6AsyncProperty_VB5

    '
    ' member variables
    '
    Dim m_Target As String

    '
    ' constructor --- Internal
    '
    Friend Sub New(ByVal target As String, ByVal asyncType As VBRUN.AsyncTypeConstants, ByVal propertyName As String, ByVal value As Object)
        MyBase.New(asyncType, propertyName, value)
        m_Target = target
    End Sub

    '
    ' properties
    '
    Public ReadOnly Property BytesMax() As Integer
        Get
            ' Each call reads the whole file at Target just to get its length. A missing file,
            ' or a null or invalid path, gives 0.
            If File.Exists(Target) Then
                Return File.ReadAllBytes(Target).Length
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property BytesRead() As Integer
        Get
            ' Reads are reported as already complete, so BytesRead always equals BytesMax.
            Return BytesMax
        End Get
    End Property

    ''' <summary>
    ''' No status text is ever produced. The empty string is constant.
    ''' </summary>
    Public ReadOnly Property Status() As String
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property StatusCode() As VBRUN.AsyncStatusCodeConstants
        Get
            ' A Nothing value is reported as an error. Any other value is reported as a
            ' finished synchronous operation.
            If Value Is Nothing Then
                Return VBRUN.AsyncStatusCodeConstants.vbAsyncStatusCodeError
            Else
                Return VBRUN.AsyncStatusCodeConstants.vbAsyncStatusCodeEndSyncOperation
            End If
        End Get
    End Property

    Public ReadOnly Property Target() As String
        Get
            Return m_Target
        End Get
    End Property

End Class
