''' <summary>
''' Members are listed by name, not by value. Each has an explicit value, and a new member must
''' too, since one without takes the previous value plus one. For example, a member added after
''' wlSimple would get 2 and repeat wlExtended.
''' </summary>
Public Class MSWLess

#Region "Enumerations"

    Public Enum AlignmentConstants
        wlLeft = 0
        wlRight = 1
    End Enum

    Public Enum AlignmentTextConstants
        ''' <summary>
        ''' Center is 2, after both justify values, so the numbers do not run left to right.
        ''' </summary>
        wlCenter = 2
        wlLeftJustify = 0
        wlRightJustify = 1
    End Enum

    Public Enum AppearanceConstants
        wl3D = 1
        wlFlat = 0
    End Enum

    Public Enum BorderStyleConstants
        wlFixedSingle = 1
        wlNone = 0
    End Enum

    Public Enum CheckValueConstants
        wlChecked = 1
        wlGrayed = 2
        wlUnchecked = 0
    End Enum

    Public Enum ClipBoardConstants
        wlCFBitmap = &H2
        wlCFDIB = &H8
        wlCFEMetafile = &HE
        wlCFFiles = &HF
        wlCFMetafile = &H3
        wlCFPalette = &H9
        ''' <summary>
        ''' This is negative, so sign or small-range checks that accept the other formats reject
        ''' it.
        ''' </summary>
        wlCFRTF = -16639
        wlCFText = &H1
    End Enum

    Public Enum DragOverConstants
        wlEnter = 0
        wlLeave = 1
        wlOver = 2
    End Enum

    Public Enum ErrorConstants
        wlDataNotSetForFormat = 676
        wlDataObjectLocked = 672
        wlExpectedAnArgument = 673
        wlFormatNotByteArray = 675
        wlGetNotSupported = 394
        wlInvalidObjectUse = 425
        wlInvalidPicture = 481
        wlInvalidProcedureCall = 5
        wlInvalidPropertyArrayIndex = 381
        wlInvalidPropertyValue = 380
        wlMultiSelectStyleConflict = 30001
        wlObjectVariableNotSet = 91
        wlOutOfMemory = 7
        wlRecursiveOleDrag = 674
        wlSetNotPermitted = 387
        wlSetNotSupported = 383
        wlSetNotSupportedAtRuntime = 382
        wlTypeMismatch = 13
        wlWrongClipboardFormat = 461
    End Enum

    Public Enum MousePointerConstants
        wlArrow = 1
        wlArrowHourglass = 13
        wlArrowQuestion = 14
        wlCross = 2
        wlCustom = 99
        wlDefault = 0
        wlHourglass = 11
        wlIBeam = 3
        wlIcon = 4
        wlNoDrop = 12
        wlSize = 5
        wlSizeAll = 15
        wlSizeEW = 9
        wlSizeNESW = 6
        wlSizeNS = 7
        wlSizeNWSE = 8
        wlUpArrow = 10
    End Enum

    Public Enum MultiSelectConstants
        wlExtended = 2
        wlNoMultiSelect = 0
        wlSimple = 1
    End Enum

    Public Enum OLEDragConstants
        wlOLEDragAutomatic = 1
        wlOLEDragManual = 0
    End Enum

    Public Enum OLEDropConstants
        wlOLEDropAutomatic = 2
        wlOLEDropManual = 1
        wlOLEDropNone = 0
    End Enum

    Public Enum OLEDropEffectConstants
        wlOLEDropEffectCopy = 1
        wlOLEDropEffectMove = 2
        wlOLEDropEffectNone = 0
        ''' <summary>
        ''' This is the Integer sign bit; copy Or scroll is -2147483647, so test effects with
        ''' And, not by sign.
        ''' </summary>
        wlOLEDropEffectScroll = &H80000000
    End Enum

    Public Enum ScrollBarsConstants
        ''' <summary>
        ''' This equals wlHorizontal Or wlVertical (1 Or 2), so an And test for either bit also
        ''' matches wlBoth.
        ''' </summary>
        wlBoth = 3
        wlHorizontal = 1
        wlNoScrollBars = 0
        wlVertical = 2
    End Enum

    Public Enum StyleComboConstants
        wlDropdownCombo = 0
        wlDropdownList = 2
        wlSimpleCombo = 1
    End Enum

    Public Enum StyleConstants
        wlGraphical = 1
        wlStandard = 0
    End Enum

    Public Enum StyleListConstants
        wllCheckbox = 1
        wllStandard = 0
    End Enum

#End Region

End Class
