Public Class clsProgIOActions
    Public bytActionID As Byte
    ''' <summary>
    ''' Strings start as String.Empty, not Nothing, until assigned.
    ''' </summary>
    Public strKey As String = String.Empty
    Public strName As String = String.Empty
    Public blnDeactivationState As Boolean
End Class

Friend Class clsProgIOPins
    Public bytPinID As Byte
    Public strName As String = String.Empty
    Public strInterface As String = String.Empty
    ''' <summary>
    ''' Both flags can be set together.
    ''' </summary>
    Public blnInputPin As Boolean
    Public blnOutputPin As Boolean
End Class
