''' <summary>
''' Each enum here is its own type. It matches the names and values of the same-named enums in
''' Threed and the other controls, but moving a value between them needs an explicit conversion.
''' </summary>
Public Class ActiveScroll
    Public Enum Constants_AutoSize
        ssAutoSizeNone
        ssAutoSizeFillContainer
    End Enum
    Public Enum Constants_BorderStyle
        ssBorderStyleNone
        ssBorderStyleFixedSingle
        ssBorderStyleInset
        ssBorderStyleRaised
    End Enum
    Public Enum Constants_ClipBoard
        ssCFText = &H1
        ssCFBitmap = &H2
        ssCFMetafile = &H3
        ssCFDIB = &H8
        ssCFPalette = &H9
        ssCFEMetafile = &HE
        ssCFFiles = &HF
        ssCFRTF = &HFFFFC00F
    End Enum
    Public Enum Constants_DragOver
        ssEnter
        ssLeave
        ssOver
    End Enum
    Public Enum Constants_MousePointer
        ssDefault
        ssArrow
        ssCross
        ssIBeam
        ssIcon
        ssSize
        ssSizeNESW
        ssSizeNS
        ssSizeNWSE
        ssSizeEW
        ssUpArrow
        ssHourglass
        ssNoDrop
        ssArrowHourglass
        ssArrowQuestion
        ssSizeAll
        ssHand
        ssCustom = 99
    End Enum
    Public Enum Constants_OLEDrop
        ssOLEDropNone
        ssOLEDropManual
    End Enum
    Public Enum Constants_OLEDropEffect
        ssOLEDropEffectNone
        ssOLEDropEffectCopy
        ssOLEDropEffectMove
        ssOLEDropEffectScroll = -2147483647 - 1
    End Enum
    ''' <summary>
    ''' Unlike the Threed version, this set ends at ssTiled (2) and has no ssStretchedHiRes.
    ''' </summary>
    Public Enum Constants_PictureBackgroundStyle
        ssCentered
        ssStretched
        ssTiled
    End Enum
    Public Enum Constants_ScrollStyle
        ssScrollImmediate
        ssScrollDeferred
    End Enum
    Public Enum Constants_ScrollType
        ssScrollTypeNone
        ssScrollTypeAlwaysVisible
        ssScrollTypeWhenNeeded
    End Enum
    Public Enum Constants_SoundFlags
        ssPlaySoundFile
        ssPlaySystemSound = &H20
    End Enum
End Class
