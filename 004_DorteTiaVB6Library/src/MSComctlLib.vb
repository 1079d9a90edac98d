''' <summary>
''' Every member has an explicit value, so members can be listed or reordered without changing
''' any number.
''' </summary>
Public Class MSComctlLib

#Region "Enumerations"

    Public Enum AppearanceConstants
        ccFlat = 0
        cc3D = 1
    End Enum

    Public Enum BorderStyleConstants
        ccNone = 0
        ccFixedSingle = 1
    End Enum

    Public Enum ButtonStyleConstants
        tbrDefault = 0
        tbrCheck = 1
        tbrButtonGroup = 2
        tbrSeparator = 3
        tbrPlaceholder = 4
        tbrDropdown = 5
    End Enum

    Public Enum ClipBoardConstants
        ccCFText = &H1
        ccCFBitmap = &H2
        ccCFMetafile = &H3
        ccCFDIB = &H8
        ccCFPalette = &H9
        ccCFEMetafile = &HE
        ccCFFiles = &HF
        ''' <summary>
        ''' This is negative, so range or sign checks that accept the other formats reject it.
        ''' </summary>
        ccCFRTF = -16639
    End Enum

    Public Enum DragOverConstants
        ''' <summary>
        ''' These names are lower case. Visual Basic matches ccEnter to the same member, but
        ''' case-sensitive languages such as C# need the exact spelling.
        ''' </summary>
        ccenter = 0
        ccleave = 1
        ccover = 2
    End Enum

    ''' <summary>
    ''' These are not in numeric order: 35614 sits before 35607, and 481 before 425. A new
    ''' member needs an explicit value, since one without takes the previous value plus one. For
    ''' example, one added after ccDataObjectLocked would get 673 and repeat
    ''' ccExpectedAnArgument.
    ''' </summary>
    Public Enum ErrorConstants
        ccInvalidProcedureCall = 5
        ccOutOfMemory = 7
        ccTypeMismatch = 13
        ccObjectVariableNotSet = 91
        ccInvalidPropertyValue = 380
        ccSetNotSupportedAtRuntime = 382
        ccSetNotSupported = 383
        ccSetNotPermitted = 387
        ccGetNotSupported = 394
        ccInvalidPicture = 481
        ccInvalidObjectUse = 425
        ccWrongClipboardFormat = 461
        ccDataObjectLocked = 672
        ccExpectedAnArgument = 673
        ccRecursiveOleDrag = 674
        ccFormatNotByteArray = 675
        ccDataNotSetForFormat = 676
        ccIndexOutOfBounds = 35600
        ccElemNotFound = 35601
        ccNonUniqueKey = 35602
        ccInvalidKey = 35603
        ccElemNotPartOfCollection = 35605
        ccCollectionChangedDuringEnum = 35606
        ccWouldIntroduceCycle = 35614
        ccMissingRequiredArg = 35607
        ccBadObjectReference = 35610
        ccCircularReference = 35700
        ccCol1MustBeLeftAligned = 35604
        ccReadOnlyIfHasImages = 35611
        ccImageListMustBeInitialized = 35613
        ccNotSameSize = 35615
        ccImageListLocked = 35617
        ccMaxPanelsExceeded = 35616
        ccMaxButtonsExceeded = 35619
        ccInvalidSafeModeProcCall = 680
    End Enum

    Public Enum ImageComboStyleConstants
        ImgCboDropdownCombo = 0
        ImgCboSimpleCombo = 1
        ImgCboDropdownList = 2
    End Enum

    Public Enum ImageDrawConstants
        imlNormal = 0
        imlTransparent = 1
        imlSelected = 2
        imlFocus = 3
    End Enum

    Public Enum LabelEditConstants
        tvwAutomatic = 0
        tvwManual = 1
    End Enum

    Public Enum ListArrangeConstants
        lvwNone = 0
        lvwAutoLeft = 1
        lvwAutoTop = 2
    End Enum

    Public Enum ListColumnAlignmentConstants
        lvwColumnLeft = 0
        lvwColumnRight = 1
        lvwColumnCenter = 2
    End Enum

    Public Enum ListFindItemHowConstants
        lvwWhole = 0
        lvwPartial = 1
    End Enum

    Public Enum ListFindItemWhereConstants
        lvwText = 0
        lvwSubItem = 1
        lvwTag = 2
    End Enum

    Public Enum ListLabelEditConstants
        lvwAutomatic = 0
        lvwManual = 1
    End Enum

    Public Enum ListPictureAlignmentConstants
        lvwTopLeft = 0
        lvwTopRight = 1
        lvwBottomLeft = 2
        lvwBottomRight = 3
        lvwCenter = 4
        lvwTile = 5
    End Enum

    Public Enum ListSortOrderConstants
        lvwAscending = 0
        lvwDescending = 1
    End Enum

    Public Enum ListTextBackgroundConstants
        lvwTransparent = 0
        lvwOpaque = 1
    End Enum

    Public Enum ListViewConstants
        lvwIcon = 0
        lvwSmallIcon = 1
        lvwList = 2
        lvwReport = 3
    End Enum

    ''' <summary>
    ''' Values 0 to 15 are consecutive and ccCustom jumps to 99, so range checks over 0 to 15
    ''' exclude it.
    ''' </summary>
    Public Enum MousePointerConstants
        ccDefault = 0
        ccArrow = 1
        ccCross = 2
        ccIBeam = 3
        ccIcon = 4
        ccSize = 5
        ccSizeNESW = 6
        ccSizeNS = 7
        ccSizeNWSE = 8
        ccSizeEW = 9
        ccUpArrow = 10
        ccHourglass = 11
        ccNoDrop = 12
        ccArrowHourglass = 13
        ccArrowQuestion = 14
        ccSizeAll = 15
        ccCustom = 99
    End Enum

    Public Enum OLEDragConstants
        ccOLEDragManual = 0
        ccOLEDragAutomatic = 1
    End Enum

    ''' <summary>
    ''' Only None and Manual exist here, so a value of 2 names no member and Enum.IsDefined
    ''' returns False for it.
    ''' </summary>
    Public Enum OLEDropConstants
        ccoledropnone = 0
        ccoledropmanual = 1
    End Enum

    Public Enum OLEDropEffectConstants
        ccoledropeffectnone = 0
        ccoledropeffectcopy = 1
        ccoledropeffectmove = 2
        ''' <summary>
        ''' This is the sign bit and equals Integer.MinValue, so combinations with copy or move
        ''' are negative. For example, copy Or scroll is -2147483647.
        ''' </summary>
        ccoledropeffectscroll = &H80000000
    End Enum

    Public Enum OrientationConstants
        ccOrientationHorizontal = 0
        ccOrientationVertical = 1
    End Enum

    Public Enum PanelAlignmentConstants
        sbrLeft = 0
        sbrCenter = 1
        sbrRight = 2
    End Enum

    Public Enum PanelAutoSizeConstants
        sbrNoAutoSize = 0
        sbrSpring = 1
        sbrContents = 2
    End Enum

    Public Enum PanelBevelConstants
        sbrNoBevel = 0
        sbrInset = 1
        sbrRaised = 2
    End Enum

    Public Enum PanelStyleConstants
        sbrText = 0
        sbrCaps = 1
        sbrNum = 2
        sbrIns = 3
        sbrScrl = 4
        sbrTime = 5
        sbrDate = 6
        sbrKana = 7
    End Enum

    Public Enum PlacementConstants
        tabPlacementTop = 0
        tabPlacementBottom = 1
        tabPlacementLeft = 2
        tabPlacementRight = 3
    End Enum

    Public Enum SbarStyleConstants
        sbrNormal = 0
        sbrSimple = 1
    End Enum

    Public Enum ScrollingConstants
        ccScrollingStandard = 0
        ccScrollingSmooth = 1
    End Enum

    Public Enum TabSelStyleConstants
        tabTabStandard = 0
        tabTabOpposite = 1
    End Enum

    Public Enum TabStyleConstants
        tabTabs = 0
        tabButtons = 1
        tabFlatButtons = 2
    End Enum

    Public Enum TabWidthStyleConstants
        tabJustified = 0
        tabNonJustified = 1
        tabFixed = 2
    End Enum

    Public Enum TextPositionConstants
        sldAboveLeft = 0
        sldBelowRight = 1
    End Enum

    Public Enum TickStyleConstants
        sldBottomRight = 0
        sldTopLeft = 1
        sldBoth = 2
        sldNoTicks = 3
    End Enum

    Public Enum ToolbarStyleConstants
        tbrStandard = 0
        tbrFlat = 1
    End Enum

    Public Enum ToolbarTextAlignConstants
        tbrTextAlignBottom = 0
        tbrTextAlignRight = 1
    End Enum

    Public Enum TreeLineStyleConstants
        tvwTreeLines = 0
        tvwRootLines = 1
    End Enum

    ''' <summary>
    ''' tvwFirst is 0, so an unset field of this type reads as tvwFirst.
    ''' </summary>
    Public Enum TreeRelationshipConstants
        tvwFirst = 0
        tvwLast = 1
        tvwNext = 2
        tvwPrevious = 3
        tvwChild = 4
    End Enum

    Public Enum TreeStyleConstants
        tvwTextOnly = 0
        tvwPictureText = 1
        tvwPlusMinusText = 2
        tvwPlusPictureText = 3
        tvwTreelinesText = 4
        tvwTreelinesPictureText = 5
        tvwTreelinesPlusMinusText = 6
        tvwTreelinesPlusMinusPictureText = 7
    End Enum

    ''' <summary>
    ''' These have the same values as AppearanceConstants but form a distinct type, so
    ''' converting between the two needs a cast.
    ''' </summary>
    Public Enum VB4AppearanceConstants
        vbFlat = 0
        vb3D = 1
    End Enum

    Public Enum ValueConstants
        tbrUnpressed = 0
        tbrPressed = 1
    End Enum

#End Region

End Class
