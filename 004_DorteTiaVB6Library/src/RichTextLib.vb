Public Class RichTextLib

#Region "Enumerations"

    Public Enum AppearanceConstants
        rtfFlat = 0
        rtfThreeD = 1
    End Enum

    Public Enum BorderStyleConstants
        rtfNoBorder = 0
        rtfFixedSingle = 1
    End Enum

    Public Enum ClipBoardConstants
        rtfCFText = &H1
        rtfCFBitmap = &H2
        rtfCFMetafile = &H3
        rtfCFDIB = &H8
        rtfCFPalette = &H9
        rtfCFEMetafile = &HE
        rtfCFFiles = &HF
        ''' <summary>
        ''' This is negative, so sign or small-range checks that accept the other formats reject
        ''' it.
        ''' </summary>
        rtfCFRTF = -16639
    End Enum

    Public Enum DisplayTypeConstants
        rtfDisplayContent = 0
        rtfDisplayIcon = 1
    End Enum

    Public Enum DragOverConstants
        rtfEnter = 0
        rtfLeave = 1
        rtfOver = 2
    End Enum

    ''' <summary>
    ''' These are not in numeric order; rtfProtected (32011) precedes 32005. Give new members
    ''' explicit values so the previous-plus-one rule cannot repeat a code.
    ''' </summary>
    Public Enum ErrorConstants
        rtfOutOfMemory = 7
        rtfInvalidPropertyValue = 380
        rtfInvalidPropertyArrayIndex = 381
        rtfSetNotSupported = 383
        rtfSetNotPermitted = 387
        rtfGetNotSupported = 394
        rtfInvalidProcedureCall = 5
        rtfInvalidObjectUse = 425
        rtfWrongClipboardFormat = 461
        rtfDataObjectLocked = 672
        rtfExpectedAnArgument = 673
        rtfRecursiveOleDrag = 674
        rtfFormatNotByteArray = 675
        rtfDataNotSetInFormat = 676
        rtfPathFileAccessError = 75
        rtfInvalidFileFormat = 321
        rtfInvalidCharPosition = 32000
        rtfInvalidHdc = 32001
        rtfCannotLoadFile = 32002
        rtfProtected = 32011
        rtfInvalidKeyName = 32005
        rtfInvalidClassName = 32006
        rtfKeyNotFound = 32007
        rtfOLESourceRequired = 32008
        rtfNonUniqueKey = 32009
        rtfInvalidObject = 32010
        rtfOleCreate = 32012
        rtfOleServer = 32013
    End Enum

    ''' <summary>
    ''' These flags are combined with Or; for example, rtfWholeWord Or rtfMatchCase = 6. Zero
    ''' selects none of them, and no member is 1.
    ''' </summary>
    Public Enum FindConstants
        rtfWholeWord = 2
        rtfMatchCase = 4
        rtfNoHighlight = 8
    End Enum

    Public Enum LoadSaveConstants
        rtfRTF = 0
        rtfText = 1
    End Enum

    Public Enum MousePointerConstants
        rtfDefault = 0
        rtfArrow = 1
        rtfCross = 2
        rtfIBeam = 3
        rtfIcon = 4
        rtfSize = 5
        rtfSizeNESW = 6
        rtfSizeNS = 7
        rtfSizeNWSE = 8
        rtfSizeEW = 9
        rtfUpArrow = 10
        rtfHourglass = 11
        rtfNoDrop = 12
        rtfArrowHourglass = 13
        rtfArrowQuestion = 14
        rtfSizeAll = 15
        rtfCustom = 99
    End Enum

    Public Enum OLEDragConstants
        rtfOLEDragManual = 0
        rtfOLEDragAutomatic = 1
    End Enum

    Public Enum OLEDropConstants
        rtfOLEDropNone = 0
        rtfOLEDropManual = 1
        rtfOLEDropAutomatic = 2
    End Enum

    Public Enum OLEDropEffectConstants
        rtfOLEDropEffectNone = 0
        rtfOLEDropEffectCopy = 1
        rtfOLEDropEffectMove = 2
        ''' <summary>
        ''' This is the sign bit, Integer.MinValue, so combinations with copy or move are
        ''' negative; test with And.
        ''' </summary>
        rtfOLEDropEffectScroll = &H80000000
    End Enum

    Public Enum ScrollBarsConstants
        rtfNone = 0
        rtfHorizontal = 1
        rtfVertical = 2
        ''' <summary>
        ''' This equals rtfHorizontal Or rtfVertical (1 Or 2), so an And test for either bit
        ''' also matches rtfBoth.
        ''' </summary>
        rtfBoth = 3
    End Enum

    Public Enum SelAlignmentConstants
        rtfLeft = 0
        rtfRight = 1
        ''' <summary>
        ''' Center is 2, after Right, so the values do not run left to right across the line.
        ''' </summary>
        rtfCenter = 2
    End Enum

#End Region

End Class
