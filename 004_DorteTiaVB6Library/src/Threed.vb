''' <summary>
''' Members without an explicit value are numbered from 0 in declaration order. Inserting or
''' reordering members changes the stored numbers that migrated code relies on.
''' </summary>
Public Class Threed
    Public Enum Constants_AlignFrameText
        ssTopLeft
        ssTopRight
        ssTopCenter
        ssBottomLeft
        ssBottomRight
        ssBottomCenter
    End Enum
    Public Enum Constants_AlignTo
        ssTextRight
        ssTextLeft
    End Enum
    Public Enum Constants_Alignment
        ssLeftTop
        ssLeftMiddle
        ssLeftBottom
        ssRightTop
        ssRightMiddle
        ssRightBottom
        ssCenterTop
        ssCenterMiddle
        ssCenterBottom
        ssLeftOfCaption
        ssRightOfCaption
        ssTopOfCaption
        ssBottomOfCaption
    End Enum
    Public Enum Constants_AutoSizeButton
        ssNoneAutoSizeButton
        ssPictureToButton
        ssButtonToPicture
    End Enum
    Public Enum Constants_AutoSizePanel
        ssNoneAutoSize
        ssWidthToCaption
        ssHeightToCaption
        ssChildToPanel
    End Enum
    Public Enum Constants_BackStyle
        ssOpaque
        ssTransparent
    End Enum
    Public Enum Constants_Bevel
        ssNoneBevel
        ssInsetBevel
        ssRaisedBevel
    End Enum
    Public Enum Constants_ButtonStyle
        ssFollowOS
        ssWin95
        ssWin3X
        ssActiveBorders
        ssBorderless
    End Enum
    Public Enum Constants_CaptionStyle
        ssStandard
        ssWrapped
    End Enum
    Public Enum Constants_CheckBoxValue
        ssCBUnchecked
        ssCBChecked
        ssCBGrayed
    End Enum
    ''' <summary>
    ''' These are distinct format codes, not bits. ssCFMetafile (3) equals ssCFText Or ssCFBitmap,
    ''' so the values must not be combined.
    ''' </summary>
    Public Enum Constants_ClipBoard
        ssCFText = &H1
        ssCFBitmap = &H2
        ssCFMetafile = &H3
        ssCFDIB = &H8
        ssCFPalette = &H9
        ssCFEMetafile = &HE
        ssCFFiles = &HF
        ''' <summary>
        ''' An eight-digit hex literal is an Integer, so this value is negative (-16369).
        ''' </summary>
        ssCFRTF = &HFFFFC00F
    End Enum
    Public Enum Constants_DragOver
        ssEnter
        ssLeave
        ssOver
    End Enum
    Public Enum Constants_FloodFillStyle
        ssSolid
        ssSegmented
    End Enum
    Public Enum Constants_FloodType
        ssNoneFlood
        ssLeftToRight
        ssRightToLeft
        ssTopToBottom
        ssBottomToTop
        ssWideningCircle
    End Enum
    Public Enum Constants_Font3D
        ssNoneFont3D
        ssRaisedLight
        ssRaisedHeavy
        ssInsetLight
        ssInsetHeavy
        ssDropShadow
    End Enum
    Public Enum Constants_MarqueeDirection
        ssMDRightToLeft
        ssMDLeftToRight
        ssMDTopToBottom
        ssMDBottomToTop
    End Enum
    Public Enum Constants_MarqueeStyle
        ssNoneMarquee
        ssScrollingMarquee
        ssSlidingMarquee
        ssBlinkingMarquee
        ssBouncingMarquee
    End Enum
    ''' <summary>
    ''' ssDefault through ssHand run from 0 to 16, and ssCustom jumps to 99.
    ''' </summary>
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
    Public Enum Constants_OLEDrag
        ssOLEDragManual
        ssOLEDragAutomatic
    End Enum
    Public Enum Constants_OLEDrop
        ssOLEDropNone
        ssOLEDropManual
    End Enum
    Public Enum Constants_OLEDropEffect
        ssOLEDropEffectNone
        ssOLEDropEffectCopy
        ssOLEDropEffectMove
        ''' <summary>
        ''' This equals Integer.MinValue (-2147483648). It is written as a subtraction because
        ''' 2147483648 alone does not fit in an Integer.
        ''' </summary>
        ssOLEDropEffectScroll = -2147483647 - 1
    End Enum
    Public Enum Constants_PictureAlignment
        ssPALeftOfCaption
        ssPARightOfCaption
        ssPAJustify
    End Enum
    Public Enum Constants_PictureBackgroundStyle
        ssCentered
        ssStretched
        ssTiled
        ssStretchedHiRes
    End Enum
    Public Enum Constants_PictureDnChange
        ssNoChange
        ssDither
        ssInvert
    End Enum
    Public Enum Constants_PictureMaskColorSource
        ssUseMaskColor
        ssUseImage
    End Enum
    Public Enum Constants_ShadowColor
        ssDarkGrey
        ssBlack
    End Enum
    Public Enum Constants_ShadowStyle
        ssInsetShadow
        ssRaisedShadow
    End Enum
    Public Enum Constants_ShapeSize
        ssControlToShape
        ssShapeToControl
    End Enum
    ''' <summary>
    ''' ssPlaySoundFile is 0 and ssPlaySystemSound is &amp;H20 (32).
    ''' </summary>
    Public Enum Constants_SoundFlags
        ssPlaySoundFile
        ssPlaySystemSound = &H20
    End Enum
End Class
