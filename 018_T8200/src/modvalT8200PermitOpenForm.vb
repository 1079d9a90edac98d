Option Strict On
Option Explicit On
Imports XpaCore

Friend Module modvalT8200PermitOpenForm
    ''' <summary>
    ''' Every form may be opened; the name is never examined.
    ''' </summary>
    Public Function PermissionToOpenFormByFormName(ByRef strFormName As String) As Boolean
        Return True
    End Function
End Module
