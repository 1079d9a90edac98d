Imports System.EnterpriseServices

' *******************************************************************************************
' * VB6SecurityProperty
' *-----------------------------------------------------------------------------------------
' * This object is returned by the ObjectContext.Security property.
' *
' *-----------------------------------------------------------------------------------------
' * Conversion errors: 2
' *   - GetDirectCreatorName method
' *   - GetOriginalCreatorName method
' *******************************************************************************************

<VB6Object("COMSVCSLib.SecurityProperty")>
Public Class VB6SecurityProperty

    ''' <summary>
    ''' Reads the security context of the current COM+ call; the name is that of the immediate
    ''' caller.
    ''' </summary>
    Public Function GetDirectCallerName() As String
        Return SecurityCallContext.CurrentCall.DirectCaller.AccountName
    End Function

    ''' <summary>
    ''' Creator names aren't available here, so the caller name is returned; the two differ when the
    ''' creator of the object isn't the one calling it now.
    ''' </summary>
    <VB6Annotation(WarningID:=VB6WarningID.SecurityProperty_GetDirectCreatorName)>
    <Obsolete("The GetDirectCreatorName method isn't supported and always returns the same value as the GetDirectCallerName method.")>
    Public Function GetDirectCreatorName() As String
        Return GetDirectCallerName()
    End Function

    ''' <summary>
    ''' The original caller is the first caller in the call chain, not the immediate one.
    ''' </summary>
    Public Function GetOriginalCallerName() As String
        Return SecurityCallContext.CurrentCall.OriginalCaller.AccountName
    End Function

    ''' <summary>
    ''' Returns the original caller name for the same reason as GetDirectCreatorName.
    ''' </summary>
    <VB6Annotation(WarningID:=VB6WarningID.SecurityProperty_GetOriginalCreatorName)>
    <Obsolete("The GetOriginalCreatorName method isn't supported and always returns the same value as the GetOriginalCallerName method.")>
    Public Function GetOriginalCreatorName() As String
        Return GetOriginalCallerName()
    End Function

    Public Shared Widening Operator CType(ByVal [var] As VB6Variant) As VB6SecurityProperty
        Return VB6Variant.ConvertToType(Of VB6SecurityProperty)([var])
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6SecurityProperty) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6SecurityProperty)(obj)
    End Operator

End Class
