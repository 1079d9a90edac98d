Public Class ActiveTransition
    ''' <summary>
    ''' ssChildToTransitionCtl is 1, the same number as ssAutoSizeFillContainer in ActiveScroll, but
    ''' the two enums are separate types.
    ''' </summary>
    Public Enum Constants_AutoSize
        ssAutoSizeNone
        ssChildToTransitionCtl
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
    Public Enum Constants_SoundFlags
        ssPlaySoundFile
        ssPlaySystemSound = &H20
    End Enum
    ''' <summary>
    ''' As decimals, ssTransitionFast is 800, ssTransitionMedium is 1200 and ssTransitionSlow is
    ''' 1600, rising in steps of 400 from ssTransitionImmediate at 0.
    ''' </summary>
    Public Enum Constants_TransitionDuration
        ssTransitionImmediate
        ssTransitionFast = &H320
        ssTransitionMedium = &H4B0
        ssTransitionSlow = &H640
    End Enum
    ''' <summary>
    ''' ssRandom is 0 and the others count up to ssRandomBarsVertical (37). New members belong at
    ''' the end so existing numbers stay fixed.
    ''' </summary>
    Public Enum Constants_TransitionType
        ssRandom
        ssBlindsHorizontal
        ssBlindsVertical
        ssBoxIn
        ssBoxOut
        ssCheckerBoardAcross
        ssCheckerBoardDown
        ssCoverDown
        ssCoverUp
        ssCoverLeft
        ssCoverRight
        ssCoverLeftDown
        ssCoverLeftUp
        ssCoverRightDown
        ssCoverRightUp
        ssDissolve
        ssSplitHorizontalIn
        ssSplitHorizontalOut
        ssSplitVerticalIn
        ssSplitVerticalOut
        ssWipeDown
        ssWipeUp
        ssWipeLeft
        ssWipeRight
        ssUncoverDown
        ssUncoverUp
        ssUncoverLeft
        ssUncoverRight
        ssUncoverLeftDown
        ssUncoverLeftUp
        ssUncoverRightDown
        ssUncoverRightUp
        ssStripsLeftDown
        ssStripsLeftUp
        ssStripsRightDown
        ssStripsRightUp
        ssRandomBarsHorizontal
        ssRandomBarsVertical
    End Enum
End Class
