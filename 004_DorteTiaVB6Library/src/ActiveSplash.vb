Public Class ActiveSplash
    ''' <summary>
    ''' Each member is a separate bit (1, 2, 4, 8, 16, 32), so they can be combined with Or.
    ''' ssPlaySystemSound is 32, as in the SoundFlags enums.
    ''' </summary>
    Public Enum Constants_AsyncSoundFlags
        ssWaitAndPlay = &H1
        ssDownload = &H2
        ssPlayDefault = &H4
        ssPlayIfCached = &H8
        ssPlayWhenDownloaded = &H10
        ssPlaySystemSound = &H20
    End Enum
    ''' <summary>
    ''' Counted from 0, so the three values are 0, 1 and 2 in the order shown.
    ''' </summary>
    Public Enum Constants_AutoSize
        ssAutoSizePictureToControl
        ssAutoSizePictureToContainer
        ssAutoSizeControlToPicture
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
End Class
