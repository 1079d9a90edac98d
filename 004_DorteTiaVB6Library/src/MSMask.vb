''' <summary>
''' Each control's constants are nested in their own class, so MSMask.AppearanceConstants and
''' the same-named enum in another class are different types. Passing one where the other is
''' expected needs an explicit conversion, even when the values match.
''' </summary>
Public Class MSMask

#Region "Enumerations"

    Public Enum AppearanceConstants
        mskFlat = 0
        mskThreeD = 1
    End Enum

    Public Enum BorderStyleConstants
        mskNone = 0
        mskFixedSingle = 1
    End Enum

    Public Enum ClipBoardConstants
        mskCFText = &H1
        mskCFBitmap = &H2
        mskCFMetafile = &H3
        mskCFDIB = &H8
        mskCFPalette = &H9
        mskCFEMetafile = &HE
        mskCFFiles = &HF
        ''' <summary>
        ''' This is negative, unlike the other formats here, so a check such as value &gt; 0 or
        ''' a small-range test rejects it.
        ''' </summary>
        mskCFRTF = -16639
    End Enum

    Public Enum ClipModeConstants
        mskIncludeLiterals = 0
        mskExcludeLiterals = 1
    End Enum

    Public Enum DragOverConstants
        mskEnter = 0
        mskLeave = 1
        mskOver = 2
    End Enum

    Public Enum ErrorConstants
        mskInvalidPropertyValue = 380
        mskGetNotSupported = 394
        mskSetNotSupported = 383
        mskInvalidProcedureCall = 5
        mskInvalidObjectUse = 425
        mskWrongClipboardFormat = 461
        mskDataObjectLocked = 672
        mskExpectedAnArgument = 673
        mskRecursiveOleDrag = 674
        mskFormatNotByteArray = 675
        mskDataNotSetForFormat = 676
    End Enum

    Public Enum FormatConstants
        mskDefaultFormat = 0
        mskZero = 1
        mskFloatInteger = 2
        mskPercent = 3
        mskExponential = 4
        mskc = 5
        mskdddddd = 6
        mskddmmyy = 7
        mskddddd = 8
        mskttttt = 9
        mskhhmmAMPM = 10
        mskhhmm = 11
    End Enum

    ''' <summary>
    ''' Values 0 to 15 run without gaps and then jump to 99, so a range check over 0 to 15
    ''' leaves out mskCustom.
    ''' </summary>
    Public Enum MousePointerConstants
        mskDefault = 0                  'Default
        mskArrow = 1                    'Arrow
        mskCross = 2                    'Cross (cross-hair pointer)
        mskIBeam = 3                    'I-Beam
        mskIcon = 4                     'Icon (small square within a square)
        mskSize = 5
        mskSizeNESW = 6                 'Size NE SW (double arrow pointing northeast and southwest)
        mskSizeNS = 7                   'Size N S (double arrow pointing north and south)
        mskSizeNWSE = 8                 'Size NW SE (double arrow pointing northwest and southeast)
        mskSizeEW = 9                   'Size E W (double arrow pointing east and west)
        mskUpArrow = 10                 'Up Arrow
        mskHourglass = 11               'Hourglass (wait)
        mskNoDrop = 12
        mskArrowHourglass = 13          'Arrow and Hourglass
        mskArrowQuestion = 14           'Arrow and Question Mark
        mskSizeAll = 15
        mskCustom = 99                  'Icon specified by the MouseIcon property
    End Enum

    Public Enum OLEDragConstants
        mskOLEDragManual = 0
        mskOLEDragAutomatic = 1
    End Enum

    Public Enum OLEDropConstants
        mskOLEDropNone = 0
        mskOLEDropManual = 1
        mskOLEDropAutomatic = 2
    End Enum

    Public Enum OLEDropEffectConstants
        mskOLEDropEffectNone = 0
        mskOLEDropEffectCopy = 1
        mskOLEDropEffectMove = 2
        ''' <summary>
        ''' &amp;H80000000 is the Integer sign bit, so this value is Integer.MinValue. Any
        ''' effect combined with it by Or is negative, so test it with And rather than by sign
        ''' or ordering.
        ''' </summary>
        mskOLEDropEffectScroll = &H80000000
    End Enum

#End Region

End Class
