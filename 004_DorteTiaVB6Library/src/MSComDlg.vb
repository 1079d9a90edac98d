Public Class MSComDlg

#Region "Enumerations"

    ''' <summary>
    ''' These flags are combined with Or. None of them is 0, so an unset value of this type
    ''' names no member.
    ''' </summary>
    Public Enum ColorConstants
        cdlCCRGBInit = 1
        cdlCCFullOpen = 2
        cdlCCPreventFullOpen = 4
        cdlCCHelpButton = 8
    End Enum

    Public Enum ErrorConstants
        cdlInvalidPropertyValue = 380
        cdlGetNotSupported = 394
        cdlSetNotSupported = 383
        cdlAlloc = 32752
        cdlCancel = 32755
        ''' <summary>
        ''' This is the only negative code here, the Short minimum, so sorting by value puts it
        ''' first.
        ''' </summary>
        cdlDialogFailure = -32768
        cdlFindResFailure = 32761
        cdlHelp = 32751
        cdlInitialization = 32765
        cdlLoadResFailure = 32760
        cdlLoadStrFailure = 32762
        cdlLockResFailure = 32759
        cdlMemAllocFailure = 32758
        cdlMemLockFailure = 32757
        cdlNoFonts = 24574
        cdlBufferTooSmall = 20476
        cdlInvalidFileName = 20477
        cdlSubclassFailure = 20478
        cdlCreateICFailure = 28661
        cdlDndmMismatch = 28662
        cdlGetDevModeFail = 28666
        cdlInitFailure = 28665
        cdlLoadDrvFailure = 28667
        cdlNoDefaultPrn = 28663
        cdlNoDevices = 28664
        cdlParseFailure = 28669
        cdlPrinterCodes = 28671
        cdlPrinterNotFound = 28660
        cdlRetDefFailure = 28668
        cdlSetupFailure = 28670
        cdlNoTemplate = 32764
        cdlNoInstance = 32763
        cdlInvalidSafeModeProcCall = 680
    End Enum

    ''' <summary>
    ''' These are distinct powers of two combined with Or; for example, cdlOFNHideReadOnly Or
    ''' cdlOFNFileMustExist = 4100. Without the Flags attribute, ToString on a combination
    ''' prints the number.
    ''' </summary>
    Public Enum FileOpenConstants
        cdlOFNReadOnly = 1
        cdlOFNOverwritePrompt = 2
        cdlOFNHideReadOnly = 4
        cdlOFNNoChangeDir = 8
        cdlOFNHelpButton = 16
        cdlOFNNoValidate = 256
        cdlOFNAllowMultiselect = 512
        cdlOFNExtensionDifferent = 1024
        cdlOFNPathMustExist = 2048
        cdlOFNFileMustExist = 4096
        cdlOFNCreatePrompt = 8192
        cdlOFNShareAware = 16384
        cdlOFNNoReadOnlyReturn = 32768
        cdlOFNNoLongNames = 262144
        cdlOFNExplorer = 524288
        cdlOFNNoDereferenceLinks = 1048576
        cdlOFNLongNames = 2097152
    End Enum

    Public Enum FontsConstants
        cdlCFScreenFonts = 1
        cdlCFPrinterFonts = 2
        ''' <summary>
        ''' This equals cdlCFScreenFonts Or cdlCFPrinterFonts (1 Or 2), so an And test for
        ''' either flag also matches it.
        ''' </summary>
        cdlCFBoth = 3
        cdlCFHelpButton = 4
        cdlCFEffects = 256
        cdlCFApply = 512
        cdlCFANSIOnly = 1024
        cdlCFNoVectorFonts = 2048
        cdlCFNoSimulations = 4096
        cdlCFLimitSize = 8192
        cdlCFFixedPitchOnly = 16384
        cdlCFWYSIWYG = 32768
        cdlCFForceFontExist = 65536
        cdlCFScalableOnly = 131072
        cdlCFTTOnly = 262144
        cdlCFNoFaceSel = 524288
        cdlCFNoStyleSel = 1048576
        cdlCFNoSizeSel = 2097152
    End Enum

    ''' <summary>
    ''' cdlHelpIndex and cdlHelpContents share 3, and the two Set members share 5. Select Case
    ''' cannot tell them apart, and ToString returns only one of the names.
    ''' </summary>
    Public Enum HelpConstants
        cdlHelpContext = 1
        cdlHelpQuit = 2
        cdlHelpIndex = 3
        cdlHelpContents = 3
        cdlHelpHelpOnHelp = 4
        cdlHelpSetIndex = 5
        cdlHelpSetContents = 5
        cdlHelpContextPopup = 8
        cdlHelpForceFile = 9
        cdlHelpKey = 257
        cdlHelpCommandHelp = 258
        cdlHelpPartialKey = 261
    End Enum

    Public Enum PrinterConstants
        ''' <summary>
        ''' This is zero, so testing it with And always yields 0 and never reports it as set.
        ''' </summary>
        cdlPDAllPages = 0
        cdlPDCollate = 16
        cdlPDDisablePrintToFile = 524288
        cdlPDHidePrintToFile = 1048576
        cdlPDNoPageNums = 8
        cdlPDNoSelection = 4
        cdlPDNoWarning = 128
        cdlPDPageNums = 2
        cdlPDPrintSetup = 64
        cdlPDPrintToFile = 32
        cdlPDReturnDC = 256
        cdlPDReturnDefault = 1024
        cdlPDReturnIC = 512
        cdlPDSelection = 1
        cdlPDHelpButton = 2048
        cdlPDUseDevModeCopies = 262144
    End Enum

    Public Enum PrinterOrientationConstants
        cdlPortrait = 1
        cdlLandscape = 2
    End Enum

#End Region

End Class
