Imports System.EnterpriseServices

' *******************************************************************************************
' * VB6ContextInfo
' *-----------------------------------------------------------------------------------------
' * This object is returned by the ObjectContext.ContextInfo property.
' *
' *-----------------------------------------------------------------------------------------
' * Conversion errors: 3
' *   - GetTransaction method
' *******************************************************************************************

<VB6Object("COMSVCSLib.ContextInfo")>
Public Class VB6ContextInfo

    ''' <summary>
    ''' Each getter reads the COM+ context of the caller at call time through ContextUtil; nothing
    ''' is cached in this object.
    ''' </summary>
    Public Function GetActivityId() As String
        ' The Guid is returned in its default string form of 32 hex digits in hyphenated groups.
        Return ContextUtil.ActivityId.ToString
    End Function

    Public Function GetContextId() As String
        Return ContextUtil.ContextId.ToString
    End Function

    Public Function GetTransactionId() As String
        Return ContextUtil.TransactionId.ToString
    End Function

    Public Function IsInTransaction() As Boolean
        Return ContextUtil.IsInTransaction
    End Function

    ''' <summary>
    ''' Kept so converted code still compiles; Obsolete raises a compile warning and callers always
    ''' receive Nothing.
    ''' </summary>
    <VB6Annotation(WarningID:=VB6WarningID.ContextInfo_GetTransaction)>
    <Obsolete("The GetTransaction method isn't supported and always returns Nothing.")>
    Public Function GetTransaction() As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' These conversions let the object be stored in and read back from variant variables.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal [var] As VB6Variant) As VB6ContextInfo
        Return VB6Variant.ConvertToType(Of VB6ContextInfo)([var])
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6ContextInfo) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6ContextInfo)(obj)
    End Operator

End Class
