Option Strict On
Option Explicit On

''' <summary>
''' Immutable record of one finished async read. The Friend constructor fixes all three values,
''' so only code in this library creates instances. Value is the default member.
''' </summary>
<VB6Object("VBRUN.AsyncProperty_VB5", DefaultMember:="Value")> _
Public Class VB6AsyncProperty_VB5

    '
    ' member variables
    '
    Dim m_AsyncType As VBRUN.AsyncTypeConstants
    Dim m_PropertyName As String
    Dim m_Value As Object

    '
    ' constructor --- Internal
    '
    Friend Sub New(ByVal asyncType As VBRUN.AsyncTypeConstants, ByVal propertyName As String, ByVal value As Object)
        MyBase.New()
        m_AsyncType = asyncType
        m_PropertyName = propertyName
        m_Value = value
    End Sub

    '
    ' properties
    '
    Public ReadOnly Property AsyncType() As VBRUN.AsyncTypeConstants
        Get
            Return m_AsyncType
        End Get
    End Property

    Public ReadOnly Property PropertyName() As String
        Get
            Return m_PropertyName
        End Get
    End Property

    Public ReadOnly Property Value() As Object
        Get
            Return m_Value
        End Get
    End Property

End Class
