Option Strict On
Option Explicit On

Module modProjectConstants

    ''' <summary>
    ''' Errors show the Exclamation icon, while both warning styles show the Information icon.
    ''' </summary>
    Public Const cERRORSTYLE As MsgBoxStyle = MsgBoxStyle.Exclamation
    Public Const cWARNINGSTYLE As MsgBoxStyle = MsgBoxStyle.Information
    ''' <summary>
    ''' The style flags are combined with Or, giving Yes and No buttons with the Information icon.
    ''' </summary>
    Public Const cWARNINGYNSTYLE As MsgBoxStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Information
    Public Const cMAX_TRUNK_CHANNELS As Integer = 1023
    'Maximum length of area/zone or silence zone fields
    Public Const cMAX_AREA_ZONE_SIL_FIELD_LGTH As Short = 4
    'Global Preset (Multi-Select) related UIID's...
    Public Const cUIID_GP_REPEATER_BURST As String = "DSDBM_GLOBAL_PRESET_REPEATER_BURST"
    Public Const cUIID_GP_CALLERID_BURST As String = "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST"
    Public Const cUIID_GP_TXCALL_BURST As String = "DSDBM_GLOBAL_PRESET_TX_CALL_BURST"
    Public Const cUIID_GP_STATUS_BURST As String = "DSDBM_GLOBAL_PRESET_STATUS_BURST"
    ''' <summary>
    ''' The four burst UIIDs are joined with no separator, so this equals none of them. Only a
    ''' substring test finds a single UIID in it. The literals repeat the constants above, so a
    ''' renamed UIID must be changed in both places.
    ''' </summary>
    Public Const cUIID_SELCALL_BURSTS As String = _
        "DSDBM_GLOBAL_PRESET_REPEATER_BURST" & _
        "DSDBM_GLOBAL_PRESET_CALLER_ID_BURST" & _
        "DSDBM_GLOBAL_PRESET_TX_CALL_BURST" & _
        "DSDBM_GLOBAL_PRESET_STATUS_BURST"

    Public Const cFIELD_GP_LINE_CAPTURE As String = "DSDBM_GLOBAL_PRESET_LINE_CAPTURE"
    Public Const cFIELD_GP_PATCH_SEQUENCE As String = "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE"
    Public Const cFIELD_GP_LINE_RELEASE As String = "DSDBM_GLOBAL_PRESET_LINE_RELEASE"
    ''' <summary>
    ''' Joined the same way as cUIID_SELCALL_BURSTS. It must be kept in step with the three patch
    ''' constants above.
    ''' </summary>
    Public Const cFIELD_PATCH_BURSTS As String = "DSDBM_GLOBAL_PRESET_LINE_CAPTURE" & _
        "DSDBM_GLOBAL_PRESET_PATCH_SEQUENCE" & _
        "DSDBM_GLOBAL_PRESET_LINE_RELEASE"
    Public Const cFIELD_GP_DTMF_SEQUENCE As String = "DSDBM_GLOBAL_PRESET_DTMF_SEQUENCE"
    Public Const cFIELD_PRESET_CALL_SEQ_TYPE As String = "DSDBM_SELCALL_FIXED_FORMAT_SEQ_TYPE"
    ''' <summary>
    ''' Unlike the other field constants, this is a plain field name with no DSDBM_ prefix.
    ''' </summary>
    Public Const cFIELD_SIG_SYS_ID_SELCALL As String = "SignalSystemId"

    'PATCH Call Dialling related fields
    Public Const cFIELD_PATCH_CALL_DIALLING_ENABLED As String = "DSDBM_DTMF_PATCH_CALL_DIALLING_ENABLED"
    Public Const cFIELD_PATCH_CALL_DIALLING_TYPE As String = "DSDBM_DTMF_PATCH_CALL_DIALLING_TYPE"
    'DTMF Call Dialling related fields
    Public Const cFIELD_DTMF_CALL_DIALLING_ENABLED As String = "DSDBM_DTMF_NETWORK_CALL_DIALLING_ENABLED"
    Public Const cFIELD_DTMF_CALL_DIALLING_TYPE As String = "DSDBM_DTMF_NETWORK_CALL_DIALLING_TYPE"
    Public Const cFIELD_DTMF_INTERTONE_TX_HOLD_TIME As String = "DSDBM_DTMF_NETWORK_INTERTONE_TX_HOLD_TIME"
    Public Const cFIELD_PATCH_CALL_DIALLING_DEFAULT_CAPTURE_SEQ As String = "DSDBM_PATCH_DIAL_LINE_CAPTURE_SEQUENCE"
    Public Const cFIELD_PATCH_CALL_DIALLING_DEFAULT_RELEASE_SEQ As String = "DSDBM_PATCH_DIAL_LINE_RELEASE_SEQUENCE"
    'SELCALL Call Dialling related fields
    Public Const cFIELD_SELCALL_CALL_DIALLING_ENABLED As String = "DSDBM_SELCALL_CALL_DIALLING_ENABLED"
    Public Const cFIELD_SELCALL_CALL_DIALLING_GROUP_TONES_ENABLED As String = "DSDBM_SELCALL_GROUP_CALL_DIALLING_ENABLED"
    Public Const cFIELD_SELCALL_CALL_DIALLING_REPEATER_BURST As String = "DSDBM_SELCALL_DIALLING_REPEATER_BURST"
    Public Const cFIELD_SELCALL_CALL_DIALLING_CALLER_ID_BURST As String = "DSDBM_SELCALL_DIALLING_CALLER_ID_BURST"
    Public Const cFIELD_SELCALL_CALL_DIALLING_TX_CALL_BURST As String = "DSDBM_SELCALL_DIALLING_TX_CALL_BURST"
    Public Const cFIELD_SELCALL_CALL_DIALLING_STATUS_BURST As String = "DSDBM_SELCALL_DIALLING_STATUS_BURST"
    Public Const cFIELD_SELCALL_CALL_DIALLING_CALL_POINTER As String = "DSDBM_SELCALL_DIAL_SEQUENCE_POINTER"
    Public Const cTDMACHANNELIDUIID As String = "DSDBM_TDMA_CHANNEL_ID"
    Public Const gclngMAX_GROUP_MEMBERS_ALL_GROUPS As Integer = 3600
End Module
