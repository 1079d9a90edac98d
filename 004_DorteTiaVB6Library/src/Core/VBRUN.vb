''' <summary>
''' The VB6 run-time constants (VBRUN type library) that this library's classes use, with their
''' VB6 values.
''' </summary>
Public Class VBRUN

    ''' <summary>
    ''' Members run 0 to 4 in declaration order, so a stored alignment number converts straight to a
    ''' member; a number outside that range still converts to the type but matches none of them.
    ''' </summary>
    Public Enum AlignConstants
        vbAlignNone = 0
        vbAlignTop = 1
        vbAlignBottom = 2
        vbAlignLeft = 3
        vbAlignRight = 4
    End Enum

    Public Enum AlignmentConstants
        vbLeftJustify = 0
        vbRightJustify = 1
        vbCenter = 2
    End Enum

    Public Enum ApplicationStartConstants
        vbSModeStandalone = 0
        vbSModeAutomation = 1
    End Enum

    ''' <summary>
    ''' The two values are 0 and 16, not consecutive, so code testing a status has to compare with
    ''' the members instead of relying on the range between them.
    ''' </summary>
    Public Enum AsyncStatusCodeConstants
        vbAsyncStatusCodeError = 0
        vbAsyncStatusCodeEndSyncOperation = 16
    End Enum

    Public Enum AsyncTypeConstants
        vbAsyncTypePicture = 0
        vbAsyncTypeFile = 1
        vbAsyncTypeByteArray = 2
    End Enum

    Public Enum BorderStyleConstants
        vbTransparent = 0
        vbBSSolid = 1
        vbBSDash = 2
        vbBSDot = 3
        vbBSDashDot = 4
        vbBSDashDotDot = 5
        vbBSInsideSolid = 6
    End Enum

    Public Enum CheckBoxConstants
        vbUnchecked = 0
        vbChecked = 1
        vbGrayed = 2
    End Enum

    ''' <summary>
    ''' vbCFRTF is the one negative member, and the positive ones leave gaps (4 to 7 and 10 to 13),
    ''' so a loop over 1 to 15 meets numbers that are no member.
    ''' </summary>
    Public Enum ClipBoardConstants
        vbCFRTF = -16639
        vbCFText = 1
        vbCFBitmap = 2
        vbCFMetafile = 3
        vbCFDIB = 8
        vbCFPalette = 9
        vbCFEMetafile = 14
        vbCFFiles = 15
    End Enum

    Public Enum DrawModeConstants
        vbBlackness = 1
        vbCopyPen = 13
    End Enum

    Public Enum FillStyleConstants
        vbFSSolid = 0
        vbFSTransparent = 1
    End Enum

    Public Enum FormArrangeConstants
        vbCascade = 0
        vbTileHorizontal = 1
        vbTileVertical = 2
        vbArrangeIcons = 3
    End Enum

    ''' <summary>
    ''' The values jump from 1 to 11 and then to 13, so a pointer number must be checked against the
    ''' members and not against a range.
    ''' </summary>
    Public Enum MousePointerConstants
        vbDefault = 0
        vbArrow = 1
        vbHourglass = 11
        vbArrowHourglass = 13
    End Enum

    Public Enum ParentControlsType
        vbNoExtender = 0
        vbExtender = 1
    End Enum

    Public Enum PictureTypeConstants
        vbPicTypeNone = 0
        vbPicTypeBitmap = 1
        vbPicTypeMetafile = 2
        vbPicTypeIcon = 3
        vbPicTypeEMetafile = 4
    End Enum

    Public Enum ScaleModeConstants
        vbUser = 0
        vbTwips = 1
        vbPoints = 2
        vbPixels = 3
    End Enum

    Public Enum ScrollBarConstants
        vbSBNone = 0
        vbHorizontal = 1
        vbVertical = 2
        vbBoth = 3
    End Enum

End Class
