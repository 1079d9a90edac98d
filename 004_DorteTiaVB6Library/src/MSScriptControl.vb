Public Class MSScriptControl

#Region "Enumerations"

    Public Enum ScriptControlStates
        ''' <summary>
        ''' This is zero, so a newly declared field of this type reads Initialized.
        ''' </summary>
        Initialized = 0
        Connected = 1
    End Enum

#End Region

End Class
