Namespace Types
    Public Enum GartenoMessageBoxType As Integer
        ''' <summary>
        ''' Later members count up from 0, so inserting one renumbers those after it.
        ''' </summary>
        FatalError = 0
        Information
        Question
        SaveDontSaveCancel
        ValidationError
        YesNoRevert
        ' The name GartenoMessageBox asks for.
        Informational = Information
    End Enum
End Namespace
