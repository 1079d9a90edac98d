Friend Module modProjectConstants
    '________________________________________
    ' MESSAGE BOXES
    '________________________________________
    Public Const cWARNINGSTYLE As MsgBoxStyle = vbInformation
    ''' <summary>
    ''' Or combines the button and icon flags into a Yes/No box with the information icon.
    ''' </summary>
    Public Const cWARNINGYNSTYLE As MsgBoxStyle = vbYesNo Or vbInformation
    Public Const cERRORSTYLE As MsgBoxStyle = vbExclamation

End Module
