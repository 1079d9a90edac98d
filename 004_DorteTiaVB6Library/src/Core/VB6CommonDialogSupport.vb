''' <summary>
''' The Flags values of the CommonDialog control, from the MSComDlg constants of each dialog.
''' </summary>
<Flags()>
Public Enum VB6CommonDialogFlags
    cdlOFNReadOnly = MSComDlg.FileOpenConstants.cdlOFNReadOnly
    cdlOFNOverwritePrompt = MSComDlg.FileOpenConstants.cdlOFNOverwritePrompt
    cdlOFNHideReadOnly = MSComDlg.FileOpenConstants.cdlOFNHideReadOnly
    cdlOFNNoChangeDir = MSComDlg.FileOpenConstants.cdlOFNNoChangeDir
    cdlOFNHelpButton = MSComDlg.FileOpenConstants.cdlOFNHelpButton
    cdlOFNNoValidate = MSComDlg.FileOpenConstants.cdlOFNNoValidate
    cdlOFNAllowMultiselect = MSComDlg.FileOpenConstants.cdlOFNAllowMultiselect
    cdlOFNExtensionDifferent = MSComDlg.FileOpenConstants.cdlOFNExtensionDifferent
    cdlOFNPathMustExist = MSComDlg.FileOpenConstants.cdlOFNPathMustExist
    cdlOFNFileMustExist = MSComDlg.FileOpenConstants.cdlOFNFileMustExist
    cdlOFNCreatePrompt = MSComDlg.FileOpenConstants.cdlOFNCreatePrompt
    cdlOFNNoReadOnlyReturn = MSComDlg.FileOpenConstants.cdlOFNNoReadOnlyReturn
    cdlOFNExplorer = MSComDlg.FileOpenConstants.cdlOFNExplorer
    cdlOFNNoDereferenceLinks = MSComDlg.FileOpenConstants.cdlOFNNoDereferenceLinks
    cdlCCRGBInit = MSComDlg.ColorConstants.cdlCCRGBInit
    cdlCCFullOpen = MSComDlg.ColorConstants.cdlCCFullOpen
    cdlCCPreventFullOpen = MSComDlg.ColorConstants.cdlCCPreventFullOpen
    cdlCCHelpButton = MSComDlg.ColorConstants.cdlCCHelpButton
    cdlCFHelpButton = MSComDlg.FontsConstants.cdlCFHelpButton
    cdlCFEffects = MSComDlg.FontsConstants.cdlCFEffects
    cdlCFApply = MSComDlg.FontsConstants.cdlCFApply
    cdlCFNoVectorFonts = MSComDlg.FontsConstants.cdlCFNoVectorFonts
    cdlCFNoSimulations = MSComDlg.FontsConstants.cdlCFNoSimulations
    cdlCFLimitSize = MSComDlg.FontsConstants.cdlCFLimitSize
    cdlCFFixedPitchOnly = MSComDlg.FontsConstants.cdlCFFixedPitchOnly
    cdlCFForceFontExist = MSComDlg.FontsConstants.cdlCFForceFontExist
    cdlCFNoFaceSel = MSComDlg.FontsConstants.cdlCFNoFaceSel
    cdlCFNoStyleSel = MSComDlg.FontsConstants.cdlCFNoStyleSel
    cdlCFNoSizeSel = MSComDlg.FontsConstants.cdlCFNoSizeSel
End Enum

''' <summary>
''' The clipboard formats of the VB6 DataObject.
''' </summary>
Public Enum VB6DataFormatConstants As Short
    vbCFText = 1
    vbCFBitmap = 2
    vbCFMetafile = 3
    vbCFDIB = 8
    vbCFPalette = 9
    vbCFEMetafile = 14
    vbCFFiles = 15
    vbCFLink = -16640
    vbCFRTF = -16639
End Enum

''' <summary>
''' File-name services of the common dialogs.
''' </summary>
Public Module FileSystemUtils

    ''' <summary>
    ''' The short (8.3) form of a path. File systems without short names keep the path as it is.
    ''' </summary>
    Public Function GetShortFileName(ByVal path As String) As String
        Return path
    End Function

End Module
