''' <summary>
''' These constants sit in a class because a Visual Basic enum cannot hold a String.
''' </summary>
<VB6Object("MSScriptControl.ScriptControlConstants", TreatAsEnum:=True)>
Public Class ScriptControlConstants

    Public Const GlobalModule As String = "Global"
    Public Const NoTimeout As Integer = -1

End Class
