Imports System.EnterpriseServices

' *******************************************************************************************
' * VB6ObjectContext
' *-----------------------------------------------------------------------------------------
' * This object is created by the Constructor event and is declared in code modules.
' *
' *-----------------------------------------------------------------------------------------
' * Conversion errors: 2
' *   - Count property
' *******************************************************************************************

<VB6Object("COMSVCSLib.ObjectContext", TypeLibrary:="COMSVCSLib", DefaultMember:="Item")>
Public Class VB6ObjectContext

    ''' <summary>
    ''' Default member, so ctx("Name") reads that named property of the current COM+ context.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As Object
        Get
            Return ContextUtil.GetNamedProperty(name)
        End Get
    End Property

    ''' <summary>
    ''' Kept so converted code compiles; Obsolete warns and the result is always zero.
    ''' </summary>
    <Obsolete("The Count property isn't supported and always returns zero.")>
    <VB6Annotation(WarningID:=VB6WarningID.ObjectContext_Count)>
    Public ReadOnly Property Count() As Integer
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property ContextInfo() As VB6ContextInfo
        Get
            ' Each call returns a new wrapper; it has no fields, so separate instances behave the
            ' same.
            Return New VB6ContextInfo()
        End Get
    End Property

    Public ReadOnly Property Security() As VB6SecurityProperty
        Get
            Return New VB6SecurityProperty()
        End Get
    End Property

    Public Function CreateInstance(ByVal progID As String) As Object
        Return VB6Methods.CreateObject6(progID, "")
    End Function

    ''' <summary>
    ''' SetComplete and SetAbort vote on the transaction and allow deactivation after the method
    ''' returns; DisableCommit and EnableCommit only change the vote.
    ''' </summary>
    Public Sub SetComplete()
        ContextUtil.SetComplete()
    End Sub

    Public Sub SetAbort()
        ContextUtil.SetAbort()
    End Sub

    Public Sub DisableCommit()
        ContextUtil.DisableCommit()
    End Sub

    Public Sub EnableCommit()
        ContextUtil.EnableCommit()
    End Sub

    ''' <summary>
    ''' Role checks use the current COM+ call, so they depend on security being enabled for the
    ''' component.
    ''' </summary>
    Public Function IsCallerInRole(ByVal role As String) As Boolean
        Return ContextUtil.IsCallerInRole(role)
    End Function

    Public Function IsInTransaction() As Boolean
        Return ContextUtil.IsInTransaction
    End Function

    Public Function IsSecurityEnabled() As Boolean
        Return ContextUtil.IsSecurityEnabled
    End Function

    Public Shared Widening Operator CType(ByVal [var] As VB6Variant) As VB6ObjectContext
        Return VB6Variant.ConvertToType(Of VB6ObjectContext)([var])
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6ObjectContext) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6ObjectContext)(obj)
    End Operator

End Class
