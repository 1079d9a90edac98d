Option Strict Off
Option Explicit On

Imports DorteTia.VB6Library.TabDlg

Public Class TabDlg

    Public Enum ClipBoardConstants
        ssCFText = 1
        ssCFBitmap = 2
        ssCFMetafile = 3
        ssCFDIB = 8
        ssCFPalette = 9
        ssCFEMetafile = 14
        ssCFFiles = 15
        ''' <summary>
        ''' As a 32-bit Integer this literal is negative, -16639, not a large positive number.
        ''' </summary>
        ssCFRTF = &HFFFFBF01
    End Enum

    ''' <summary>
    ''' Members take 0, 1, 2 in listed order; reordering changes the values.
    ''' </summary>
    Public Enum DragOverConstants
        ssEnter
        ssLeave
        ssOver
    End Enum

    ''' <summary>
    ''' Listed out of numeric order; ssBadIndex 381 follows 394.
    ''' </summary>
    Public Enum ErrorConstants
        ssOutOfMemory = 7
        ssInvalidPropertyValue = 380
        ssSetNotSupported = 383
        ssGetNotSupported = 394
        ssBadIndex = 381
        ssInvalidPicture = 481
        ssDataObjectLocked = 672
        ssExpectedAnArgument = 673
        ssInvalidProcedureCall = 5
        ssInvalidObjectUse = 425
        ssWrongClipboardFormat = 461
        ssRecursiveOleDrag = 674
        ssFormatNotByteArray = 675
        ssDataNotSetForFormat = 676
    End Enum

    Public Enum MousePointerConstants
        ssDefault = 0
        ssArrow = 1
        ssCross = 2
        ssIBeam = 3
        ssIcon = 4
        ssSize = 5
        ssSizeNESW = 6
        ssSizeNS = 7
        ssSizeNWSE = 8
        ssSizeEW = 9
        ssUpArrow = 10
        ssHourglass = 11
        ssNoDrop = 12
        ssArrowHourglass = 13
        ssArrowQuestion = 14
        ssSizeAll = 15
        ssCustom = 99
    End Enum

    Public Enum OLEDropConstants
        ssOLEDropNone
        ssOLEDropManual
    End Enum

    Public Enum OLEDropEffectConstants
        ssOLEDropEffectNone
        ssOLEDropEffectCopy
        ssOLEDropEffectMove
        ''' <summary>
        ''' This is the sign bit, Integer.MinValue; the other members take 0, 1 and 2 by position.
        ''' </summary>
        ssOLEDropEffectScroll = &H80000000
    End Enum

    Public Enum StyleConstants
        ssStyleTabbedDialog
        ssStylePropertyPage
    End Enum

    Public Enum TabOrientationConstants
        ssTabOrientationTop
        ssTabOrientationBottom
        ssTabOrientationLeft
        ssTabOrientationRight
    End Enum

End Class
