Public Class MSDataListLib

#Region "Enumerations"

    Public Enum AppearanceConstants
        dblFlat = 0
        dbl3D = 1
    End Enum

    Public Enum AreaConstants
        dbcAreaButton = 0
        dbcAreaEdit = 1
        dbcAreaList = 2
    End Enum

    Public Enum ClipBoardConstants
        dblCFText = &H1
        dblCFBitmap = &H2
        dblCFMetafile = &H3
        dblCFDIB = &H8
        dblCFPalette = &H9
        dblCFEMetafile = &HE
        dblCFFiles = &HF
        ''' <summary>
        ''' This is negative, so sign or small-range checks that accept the other formats reject
        ''' it.
        ''' </summary>
        dblCFRTF = -16639
    End Enum

    Public Enum DragOverConstants
        dblEnter = 0
        dblLeave = 1
        dblOver = 2
    End Enum

    ''' <summary>
    ''' These codes are not in numeric order. Give any new member an explicit value, since one
    ''' without takes the previous value plus one and can repeat an existing code.
    ''' </summary>
    Public Enum ErrorConstants
        dblOutOfMemory = 7
        dblGetNotSupported = 394
        dblSetNotPermitted = 387
        dblInvalidPropertyValue = 380
        dblDataObjectLocked = 672
        dblExpectedAnArgument = 673
        dblInvalidProcedureCall = 5
        dblInvalidObjectUse = 425
        dblWrongClipboardFormat = 461
        dblRecursiveOleDrag = 674
        dblFormatNotByteArray = 675
        dblDataNotSetForFormat = 676
    End Enum

    Public Enum MatchEntryConstants
        dblBasicMatching = 0
        dblExtendedMatching = 1
    End Enum

    Public Enum MousePointerConstants
        dblDefault = 0
        dblArrow = 1
        dblCross = 2
        dblIBeam = 3
        dblIcon = 4
        dblSize = 5
        dblSizeNESW = 6
        dblSizeNS = 7
        dblSizeNWSE = 8
        dblSizeEW = 9
        dblUpArrow = 10
        dblHourglass = 11
        dblNoDrop = 12
        dblArrowHourglass = 13
        dblArrowQuestion = 14
        dblSizeAll = 15
        dblCustom = 99
    End Enum

    Public Enum OLEDragConstants
        dblOLEDragManual = 0
        dblOLEDragAutomatic = 1
    End Enum

    ''' <summary>
    ''' Only None and Manual exist here, so 2 names no member.
    ''' </summary>
    Public Enum OLEDropConstants
        dblOLEDropNone = 0
        dblOLEDropManual = 1
    End Enum

    Public Enum OLEDropEffectConstants
        dblOLEDropEffectNone = 0
        dblOLEDropEffectCopy = 1
        dblOLEDropEffectMove = 2
        ''' <summary>
        ''' This is the Integer sign bit, so combined drop effects are negative; test with And,
        ''' not by sign.
        ''' </summary>
        dblOLEDropEffectScroll = &H80000000
    End Enum

    Public Enum StyleConstants
        dbcDropdownCombo = 0
        dbcSimpleCombo = 1
        dbcDropdownList = 2
    End Enum

#End Region

End Class
