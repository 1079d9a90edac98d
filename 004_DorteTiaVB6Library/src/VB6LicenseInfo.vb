''' <summary>
''' Key and ProgID are fixed by the Friend constructor; neither property has a setter.
''' </summary>
<VB6Object("VBRUN.LicenseInfo")> _
Public Class VB6LicenseInfo
    Private m_LicenseKey As String
    Private m_ProgId As String
    ''' <summary>
    ''' Only code in the same assembly can create instances, and both arguments are stored
    ''' unchecked, so a Nothing key or ProgID passes through as is.
    ''' </summary>
    Friend Sub New(ByVal key As String, ByVal progId As String)
        Me.m_LicenseKey = key
        Me.m_ProgId = progId
    End Sub
    Public ReadOnly Property LicenseKey() As String
        Get
            Return m_LicenseKey
        End Get
    End Property
    Public ReadOnly Property ProgId() As String
        Get
            Return m_ProgId
        End Get
    End Property

    ''' <summary>
    ''' Because the operator is Widening, assigning a VB6Variant here converts implicitly through
    ''' VB6Variant.ConvertToType.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6LicenseInfo
        Return VB6Variant.ConvertToType(Of VB6LicenseInfo)(var)
    End Operator

    ''' <summary>
    ''' Reverse direction, also implicit, through VB6Variant.ConvertFromType.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal obj As VB6LicenseInfo) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6LicenseInfo)(obj)
    End Operator
End Class
