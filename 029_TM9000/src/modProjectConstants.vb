Imports Garteno.Utilities

Friend Module modProjectConstants

#Region "Message Box Constants"
    Public Const cERRORSTYLE As MsgBoxStyle = MsgBoxStyle.Exclamation
    Public Const cWARNINGSTYLE As MsgBoxStyle = MsgBoxStyle.Information
    ''' <summary>
    ''' Adds Yes and No buttons to the information icon, so warning questions keep the warning icon.
    ''' </summary>
    Public Const cWARNINGYNSTYLE As MsgBoxStyle = MsgBoxStyle.YesNo Or cWARNINGSTYLE
#End Region

    Public Const cMAX_CHANNEL_SPACING As Short = 25
    Public Const cSTEP_CHANNEL_SPACING As Single = 0.125F

End Module
