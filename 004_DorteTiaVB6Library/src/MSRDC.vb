Public Class MSRDC

#Region "Enumerations"

    Public Enum AppearanceConstants
        rdFlatBevel = 0
        rd3DBevel = 1
    End Enum

    Public Enum BOFActionConstants
        rdMoveFirst = 0
        rdBOF = 1
    End Enum

    Public Enum CancelDisplayConstants
        rdDataErrDisplay = 0
        rdDataErrContinue = 1
    End Enum

    Public Enum CursorDriverConstants
        rdUseIfNeeded = 0
        rdUseOdbc = 1
        rdUseServer = 2
        rdUseClientBatch = 3
    End Enum

    Public Enum EOFActionConstants
        rdMoveLast = 0
        rdEOF = 1
        rdAddNew = 2
    End Enum

    Public Enum EditModeConstants
        rdEditNone = 0
        rdEditInProgress = 1
        rdEditAdd = 2
    End Enum

    ''' <summary>
    ''' Codes run from 24010 to 24027 without gaps, so a range check over that span covers every
    ''' member.
    ''' </summary>
    Public Enum ErrorConstant
        ERRRDC_UNEXPECTEDINTERNAL = 24010
        ERRRDC_NOINFO = 24011
        ERRRDC_ERRORINFO = 24012
        ERRRDC_CONTROLINTERNAL = 24013
        ERRRDC_CONTROLREFRESH = 24014
        ERRRDC_INVALIDPROPERTY = 24015
        ERRRDC_INVALIDOBJECT = 24016
        ERRRDC_METHOD = 24017
        ERRRDC_INVALIDARGUMENT = 24018
        ERRRDC_RESULTEMPTY = 24019
        ERRRDC_MEMORY = 24020
        ERRRDC_RESULTUNAVAILABLE = 24021
        ERRRDC_NOCONNECTION = 24022
        ERRRDC_SETPROPERTY = 24023
        ERRRDC_AVAILPROPERTY = 24024
        ERRRDC_TYPE = 24025
        ERRRDC_NORDO = 24026
        ERRRDC_DATACONV = 24027
    End Enum

    ''' <summary>
    ''' Values start at 1, so the default 0 of an unset field is not a defined member.
    ''' </summary>
    Public Enum LockTypeConstants
        rdConcurReadOnly = 1
        rdConcurLock = 2
        rdConcurRowver = 3
        rdConcurValues = 4
        rdConcurBatch = 5
    End Enum

    ''' <summary>
    ''' These flags are combined with Or; for example, rdAsyncEnable Or rdExecDirect = 96, and 0
    ''' means neither.
    ''' </summary>
    Public Enum OptionConstants
        rdAsyncEnable = 32
        rdExecDirect = 64
    End Enum

    Public Enum PromptConstants
        rdDriverPrompt = 0
        rdDriverNoPrompt = 1
        rdDriverComplete = 2
        rdDriverCompleteRequired = 3
    End Enum

    ''' <summary>
    ''' The value 2 lies between the two members and names neither, so Enum.IsDefined returns
    ''' False for it.
    ''' </summary>
    Public Enum ResultsetTypeConstants
        rdOpenKeyset = 1
        rdOpenStatic = 3
    End Enum

    ''' <summary>
    ''' Values run from 0 to 20 without gaps, and rdActionCancel, being 0, is also the value of
    ''' an unset field.
    ''' </summary>
    Public Enum ValidateActionConstants
        rdActionCancel = 0
        rdActionMoveFirst = 1
        rdActionMovePrevious = 2
        rdActionMoveNext = 3
        rdActionMoveLast = 4
        rdActionAddNew = 5
        rdActionUpdate = 6
        rdActionDelete = 7
        rdActionFind = 8
        rdActionBookmark = 9
        rdActionClose = 10
        rdActionUnload = 11
        rdActionUpdateAddNew = 12
        rdActionUpdateModified = 13
        rdActionRefresh = 14
        rdActionCancelUpdate = 15
        rdActionBeginTransact = 16
        rdActionCommitTransact = 17
        rdActionRollbackTransact = 18
        rdActionNewParameters = 19
        rdActionNewSQL = 20
    End Enum

#End Region

End Class
