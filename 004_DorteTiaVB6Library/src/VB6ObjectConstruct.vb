' *******************************************************************************************
' * VB6ObjectConstruct
' *-----------------------------------------------------------------------------------------
' * This object is only available within the Construct event procedure and allows you to
' * access the ConstructString property to read the constructor string, if any, that
' * provides for customization of the object.
' *
' *-----------------------------------------------------------------------------------------
' * Conversion errors: 1
' *   - ConstructString property
' *******************************************************************************************

Public Class VB6ObjectConstruct

    Private m_ConstructString As String

    ''' <summary>
    ''' The string is only stored and never parsed; it may be Nothing.
    ''' </summary>
    Public Sub New(ByVal constructString As String)
        m_ConstructString = constructString
    End Sub

    ''' <summary>
    ''' Obsolete only points callers to the Construct argument; the property still returns exactly
    ''' the string given to the constructor.
    ''' </summary>
    <Obsolete("You can access the COM+ construct string directly from the argument passed to the Construct method.")>
    <VB6Annotation(WarningID:=VB6WarningID.ObjectConstruct_ConstructString)>
    Public ReadOnly Property ConstructString As String
        Get
            Return m_ConstructString
        End Get
    End Property

End Class
