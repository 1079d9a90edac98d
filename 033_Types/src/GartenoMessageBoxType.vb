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
    End Enum
End Namespace
