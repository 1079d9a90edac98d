Imports DorteTia.VB6Library.APIWrappers
Imports DorteTia.VB6Library.FileSystemUtils
Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.Windows.Forms
Imports VB6HelpCommands = DorteTia.VB6Library.MSComDlg.HelpConstants

''' <summary>
''' Implements the VB6 CommonDialog ActiveX control.
''' </summary>
<VB6Object("MSComDlg.CommonDialog", DefaultMember:="Action", IgnoreMembers:="Left|Top|Width|Height"), ToolboxItem(True)> _
Public Class VB6CommonDialog
    Inherits VB6Component

    ''' <summary>
    ''' Set by InitializeFileDialog before the dialog opens, and read by ProcessFileResult when
    ''' cdlOFNNoChangeDir is set.
    ''' </summary>
    Private saveCurrDir As String
    ''' <summary>
    ''' Late-bound ActiveX control, created on the first ShowPrinter call and reused afterwards.
    ''' </summary>
    Private VB6Dialog As Object

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Action is the default member, so assigning a number to the control opens a dialog. 1 to 6
    ''' map to Open, Save, Color, Font, Printer and Help; any other value raises the invalid
    ''' property value error.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public WriteOnly Property Action() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 1
                    ShowOpen()
                Case 2
                    ShowSave()
                Case 3
                    ShowColor()
                Case 4
                    ShowFont()
                Case 5
                    ShowPrinter()
                Case 6
                    ShowHelp()
                Case Else
                    VB6Errors.InvalidPropertyValue(Nothing)
            End Select
        End Set
    End Property

    ''' <devdoc>
    ''' Shows the common dialog and handles the CancelError property.
    ''' </devdoc>
    Private Function ShowCommonDialog(ByVal dlg As System.Windows.Forms.CommonDialog) As Boolean
        Dim result As DialogResult
        Try
            ' The flag stays set only while the dialog is modal; Finally clears it even if
            ' ShowDialog throws.
            VB6Methods.MsgBoxActive = True
            result = dlg.ShowDialog()
        Finally
            VB6Methods.MsgBoxActive = False
        End Try
        ' A cancel raises error 32755 only when CancelError is True. Otherwise it returns False
        ' and callers leave their properties untouched.
        If result <> DialogResult.OK AndAlso CancelError Then _
            Err.Raise(32755, , "Cancel was selected")
        Return result = DialogResult.OK
    End Function

    ''' <summary>
    ''' Shows the FileOpen dialog.
    ''' </summary>
    ''' <remarks>
    ''' The flags cdlOFNEnableHooks, cdlOFNEnableTemplate, 
    ''' cdlOFNEnableTemplateHandle and cdlOFNNoNetworkButton
    ''' are ignored.
    ''' </remarks>
    Public Sub ShowOpen()
        Dim dlg As New OpenFileDialog()

        InitializeFileDialog(dlg)
        dlg.Multiselect = ((Flags And VB6CommonDialogFlags.cdlOFNAllowMultiselect) <> 0)
        dlg.CheckFileExists = ((Flags And VB6CommonDialogFlags.cdlOFNFileMustExist) <> 0)
        ' Inverted flag: the read-only checkbox is shown unless cdlOFNHideReadOnly is set.
        dlg.ShowReadOnly = ((Flags And VB6CommonDialogFlags.cdlOFNHideReadOnly) = 0)
        dlg.ReadOnlyChecked = ((Flags And VB6CommonDialogFlags.cdlOFNReadOnly) <> 0)
        If Not ShowCommonDialog(dlg) Then Exit Sub

        ' With single selection the checkbox state is written back into Flags, so callers test
        ' cdlOFNReadOnly after the call.
        If Not dlg.Multiselect Then
            ProcessFileResult(dlg)
            If dlg.ReadOnlyChecked Then
                Flags = Flags Or VB6CommonDialogFlags.cdlOFNReadOnly
            Else
                Flags = Flags And Not VB6CommonDialogFlags.cdlOFNReadOnly
            End If
        Else
            ' This branch doesn't call ProcessFileResult, so FileTitle, cdlOFNExtensionDifferent
            ' and the cdlOFNNoChangeDir restore are not updated here.
            Dim sb As New System.Text.StringBuilder()
            Dim i As Integer
            ' Explorer style gives the directory, then the bare names of all files separated by
            ' NUL. For example C:\a\x.txt and C:\a\y.txt give "C:\a" & NUL & "x.txt" & NUL &
            ' "y.txt". A single selected file gives its full path.
            If (Flags And VB6CommonDialogFlags.cdlOFNExplorer) <> 0 Then
                If dlg.FileNames.Length = 1 Then
                    sb.Append(dlg.FileNames(0))
                Else
                    sb.Append(System.IO.Path.GetDirectoryName(dlg.FileNames(0)))
                    For i = 0 To dlg.FileNames.Length - 1
                        sb.Append(ControlChars.NullChar).Append(System.IO.Path.GetFileName(dlg.FileNames(i)))
                    Next
                End If
            Else
                ' Old style gives the directory, then every file's short name including the first,
                ' each preceded by a space. Short names hold no spaces, so the result can be split
                ' on spaces.
                sb.Append(System.IO.Path.GetDirectoryName(dlg.FileNames(0)))
                For i = 0 To dlg.FileNames.Length - 1
                    sb.Append(" ").Append(System.IO.Path.GetFileName(GetShortFileName(dlg.FileNames(i))))
                Next
            End If
            ' Truncation applies only to the multiselect result. A MaxFileSize of zero or less
            ' disables it.
            FileName = sb.ToString()
            'Note that, unlike VB6, we don't throw ERR_BufferTooSmall 
            'if the FileName buffer isn't large enough to contain all 
            'the file names. Instead we truncate it at the proper length
            If MaxFileSize > 0 AndAlso MaxFileSize < FileName.Length Then _
                FileName = FileName.Substring(0, MaxFileSize)
        End If
    End Sub

    ''' <summary>
    ''' Shows the FileSave dialog.
    ''' </summary>
    ''' <remarks>
    ''' The flags cdlOFNEnableHooks, cdlOFNEnableTemplate, 
    ''' cdlOFNEnableTemplateHandle, cdlOFNNoNetworkButton and
    ''' cdlOFNExplorer are ignored.
    ''' </remarks>
    Public Sub ShowSave()
        Dim dlg As New SaveFileDialog()
        InitializeFileDialog(dlg)
        dlg.CreatePrompt = ((Flags And VB6CommonDialogFlags.cdlOFNCreatePrompt) <> 0)
        dlg.OverwritePrompt = ((Flags And VB6CommonDialogFlags.cdlOFNOverwritePrompt) <> 0)
        If Not ShowCommonDialog(dlg) Then Exit Sub
        ProcessFileResult(dlg)
    End Sub

    ''' <devdoc>
    ''' Initializes the Open and Save dialogs. 
    ''' </devdoc>
    Private Sub InitializeFileDialog(ByVal dlg As System.Windows.Forms.FileDialog)
        ' Copies the current property values into the dialog, so a previous FileName is offered as
        ' the default name.
        dlg.DefaultExt = DefaultExt
        dlg.Title = DialogTitle
        dlg.FileName = FileName
        dlg.InitialDirectory = InitDir
        If Not String.IsNullOrEmpty(Filter) Then
            ' The Filter setter throws on a malformed string. The error is swallowed, so the
            ' dialog opens without a filter instead of failing.
            Try
                Dim flt As String = Filter
                ' Drop one trailing "|" so Split doesn't produce an empty last entry.
                If flt.EndsWith("|") Then flt = flt.Substring(0, flt.Length - 1)
                Dim parts As String() = flt.Split("|"c)
                ' An odd count means the last description has no pattern. For example
                ' "Text|*.txt|All" has 3 parts and becomes "Text|*.txt|All|*.*".
                If (parts.Length Mod 2) <> 0 Then flt &= "|*.*"
                dlg.Filter = flt
                dlg.FilterIndex = FilterIndex
            Catch ex As Exception
                ' ignore errors
            End Try
        End If

        dlg.ShowHelp = ((Flags And VB6CommonDialogFlags.cdlOFNHelpButton) <> 0)
        ' Both options stay on unless their "No" flag is set.
        dlg.DereferenceLinks = ((Flags And VB6CommonDialogFlags.cdlOFNNoDereferenceLinks) = 0)
        dlg.ValidateNames = ((Flags And VB6CommonDialogFlags.cdlOFNNoValidate) = 0)
        ' The dialog restores the directory itself, and ProcessFileResult also forces back
        ' saveCurrDir.
        dlg.RestoreDirectory = ((Flags And VB6CommonDialogFlags.cdlOFNNoChangeDir) <> 0)
        dlg.CheckPathExists = ((Flags And VB6CommonDialogFlags.cdlOFNPathMustExist) <> 0)

        ' reset the cdlOFNExtensionDifferent flag
        Flags = Flags And Not VB6CommonDialogFlags.cdlOFNExtensionDifferent

        ' Saved before ShowDialog so the directory can be restored after the dialog has changed
        ' it.
        saveCurrDir = System.IO.Directory.GetCurrentDirectory()
    End Sub

    ''' <devdoc>
    ''' Retrieve the selected name and path, and handle the various
    ''' flags (OFNExtensionDifferent, cdlOFNNoChangeDir, and 
    ''' cdlOFNNoReadOnlyReturn. 
    ''' </devdoc>
    Private Sub ProcessFileResult(ByVal dlg As FileDialog)
        FileName = dlg.FileName

        ' FileTitle keeps only the name part, for example "C:\a\b.txt" gives "b.txt".
        m_FileTitle = System.IO.Path.GetFileName(dlg.FileName)
        ' Case-insensitive comparison, done only when DefaultExt is non-empty. The flag was
        ' cleared in InitializeFileDialog, so it reflects this call only.
        If DefaultExt.Length > 0 AndAlso _
            System.IO.Path.GetExtension(FileName).TrimStart("."c).ToLower() <> DefaultExt.TrimStart("."c).ToLower() Then

            ' turn on the cdlOFNExtensionDifferent flag
            Flags = Flags Or VB6CommonDialogFlags.cdlOFNExtensionDifferent
        End If

        ' Handle the cdlOFNNoReadOnlyReturn flag
        If (Flags And VB6CommonDialogFlags.cdlOFNNoReadOnlyReturn) <> 0 AndAlso _
            FileName.Length > 0 AndAlso System.IO.File.Exists(FileName) Then
            ' The file's read-only attribute is cleared on disk rather than the choice being
            ' rejected. Masking keeps its other attributes.
            Dim attr As System.IO.FileAttributes = System.IO.File.GetAttributes(FileName)
            If (attr And System.IO.FileAttributes.ReadOnly) <> 0 Then
                ' turn the read only attribute off
                System.IO.File.SetAttributes(FileName, attr And Not System.IO.FileAttributes.ReadOnly)
            End If
        End If

        ' Handle the cdlOFNNoChangeDir flag
        If (Flags And VB6CommonDialogFlags.cdlOFNNoChangeDir) <> 0 Then
            ' Force back the original current directory
            System.IO.Directory.SetCurrentDirectory(saveCurrDir)
        End If
    End Sub

    ''' <summary>
    ''' Shows the Color selection dialog.
    ''' </summary>
    ''' <remarks>
    ''' If the cdlCCRGBInit flag is used, any change to the Color property is treated
    ''' as if the user chose a new color. Indeed, internally the Color property maps 
    '''	to the VB6 Color control property, which in turn maps to the VB6CommonDialog
    ''' Color field whenever the cdlCCRGBInit is used.
    ''' The flags cdlOFNEnableHooks, cdlOFNEnableTemplate, cdlOFNEnableTemplateHandle 
    ''' are ignored.
    ''' </remarks>
    Public Sub ShowColor()
        Dim dlg As New ColorDialog()
        dlg.ShowHelp = ((Flags And VB6CommonDialogFlags.cdlCCHelpButton) <> 0)
        dlg.AllowFullOpen = ((Flags And VB6CommonDialogFlags.cdlCCPreventFullOpen) = 0)
        dlg.FullOpen = ((Flags And VB6CommonDialogFlags.cdlCCFullOpen) <> 0)
        ' Without cdlCCRGBInit the dialog opens at its own default color instead of the Color
        ' property.
        If ((Flags And VB6CommonDialogFlags.cdlCCRGBInit) <> 0) Then
            dlg.Color = Color
        End If
        If Not ShowCommonDialog(dlg) Then Exit Sub
        ' Color changes only when the user presses OK.
        Color = dlg.Color
    End Sub

    ''' <summary>
    ''' Shows the Font selection dialog.
    ''' </summary>
    ''' <remarks>
    ''' The flags cdlCFANSIOnly, cdlCFNOOEMFonts, cdlCFBoth and
    ''' cdlCFWYSIWYG are ignored. The flags cdlCFNoFaceSel, cdlCFNoSizeSel, and 
    ''' cdlCFNoStyleSel aren't supported. 
    ''' The flags cdlOFNEnableHooks, cdlOFNEnableTemplate, cdlOFNEnableTemplateHandle 
    ''' are ignored.
    ''' </remarks>
    Public Sub ShowFont()
        ' Checked before any dialog is created. It throws NotSupportedException whatever
        ' CancelError is.
        If Flags And (VB6CommonDialogFlags.cdlCFNoFaceSel Or VB6CommonDialogFlags.cdlCFNoSizeSel Or _
            VB6CommonDialogFlags.cdlCFNoStyleSel) Then
            Throw New NotSupportedException("cdlCFNoFaceSel, cdlCFNoSizeSel, and cdlCFNoStyleSel flags aren't supported")
        End If

        Dim dlg As New FontDialog()
        Dim style As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
        If FontBold Then style = style Or System.Drawing.FontStyle.Bold
        If FontItalic Then style = style Or System.Drawing.FontStyle.Italic
        If FontUnderline Then style = style Or System.Drawing.FontStyle.Underline
        If FontStrikeThru Then style = style Or System.Drawing.FontStyle.Strikeout
        ' System.Drawing.Font throws ArgumentException when FontSize is zero or negative.
        dlg.Font = New System.Drawing.Font(FontName, FontSize, style)
        dlg.Color = Color
        dlg.AllowVectorFonts = ((Flags And VB6CommonDialogFlags.cdlCFNoVectorFonts) = 0)
        dlg.AllowSimulations = ((Flags And VB6CommonDialogFlags.cdlCFNoSimulations) = 0)
        dlg.FixedPitchOnly = ((Flags And VB6CommonDialogFlags.cdlCFFixedPitchOnly) <> 0)
        dlg.FontMustExist = ((Flags And VB6CommonDialogFlags.cdlCFForceFontExist) <> 0)
        dlg.ShowApply = ((Flags And VB6CommonDialogFlags.cdlCFApply) <> 0)
        ' cdlCFEffects turns on both the color list and the effects checkboxes.
        dlg.ShowColor = ((Flags And VB6CommonDialogFlags.cdlCFEffects) <> 0)
        dlg.ShowEffects = ((Flags And VB6CommonDialogFlags.cdlCFEffects) <> 0)
        dlg.ShowHelp = ((Flags And VB6CommonDialogFlags.cdlCFHelpButton) <> 0)

        ' Max and Min apply only with cdlCFLimitSize. A zero leaves that bound at the dialog
        ' default.
        If Flags And VB6CommonDialogFlags.cdlCFLimitSize Then
            If Max <> 0 Then dlg.MaxSize = Max
            If Min <> 0 Then dlg.MinSize = Min
        End If

        ' Font properties and Color are copied back only on OK.
        If Not ShowCommonDialog(dlg) Then Exit Sub
        FontName = dlg.Font.Name
        FontSize = dlg.Font.Size
        FontBold = dlg.Font.Bold
        FontItalic = dlg.Font.Italic
        FontUnderline = dlg.Font.Underline
        FontStrikeThru = dlg.Font.Strikeout
        Color = dlg.Color
    End Sub

    ''' <summary>
    ''' Shows the Print selection dialog.
    ''' </summary>
    ''' <remarks>
    ''' The hDC property isn't completely supported at this moment.
    ''' </remarks>
    Public Sub ShowPrinter()
        ' The printer dialog is delegated to the ActiveX control rather than a Windows Forms
        ' dialog.
        If VB6Dialog Is Nothing Then
            Try
                VB6Dialog = CreateObject("MSComDlg.CommonDialog")
            Catch ex As Exception
                ' Any creation failure is reported as the control being missing.
                Throw New ApplicationException("The Microsoft Common Dialog Control ActiveX control, required for the printer dialogs, is missing.")
            End Try
        End If

        ' Every printer property is pushed before showing and read back afterwards, so edits made
        ' in the dialog reach this object.
        VB6Dialog.CancelError = CancelError
        VB6Dialog.Copies = Copies
        VB6Dialog.DialogTitle = DialogTitle
        VB6Dialog.Flags = Flags
        VB6Dialog.FromPage = FromPage
        VB6Dialog.Max = Max
        VB6Dialog.Min = Min
        VB6Dialog.Orientation = Orientation
        VB6Dialog.PrinterDefault = PrinterDefault
        VB6Dialog.ToPage = ToPage

        Try
            ' Any exception from the control is treated as a cancel. It becomes error 32755 only
            ' when CancelError is set; otherwise it returns without copying values back.
            VB6Dialog.ShowPrinter()
        Catch ex As Exception
            If CancelError Then Err.Raise(32755, , "Cancel was selected")
            Exit Sub
        End Try

        ' get back all the return values
        CancelError = VB6Dialog.CancelError
        Copies = VB6Dialog.Copies
        DialogTitle = VB6Dialog.DialogTitle
        Flags = VB6Dialog.Flags
        FromPage = VB6Dialog.FromPage
        Max = VB6Dialog.Max
        Min = VB6Dialog.Min
        ' The late-bound value is converted back to the enum type.
        Orientation = CType(VB6Dialog.Orientation, MSComDlg.PrinterOrientationConstants)
        PrinterDefault = VB6Dialog.PrinterDefault
        ToPage = VB6Dialog.ToPage
        ' hDC is set only here, because the property is read-only.
        m_hDC = CInt(VB6Dialog.hDC)
    End Sub

    ''' <summary>
    ''' Shows the Help viewer.
    ''' </summary>
    ''' <remarks>
    ''' HTML Help is used unless the HelpFile property ends with .HLP, in which 
    ''' case the file is taken as a WinHelp file. 
    ''' </remarks>
    Public Sub ShowHelp()
        Dim parent As System.Windows.Forms.Control = ParentForm
        ' The viewer is chosen from the HelpFile extension alone; see UsesHtmlHelp.
        If UsesHtmlHelp() Then
            ' display the help using HTML Help
            Select Case HelpCommand
                Case VB6HelpCommands.cdlHelpIndex
                    Help.ShowHelpIndex(parent, HelpFile)
                Case VB6HelpCommands.cdlHelpCommandHelp
                    ' Shows HelpKey as popup text at the fixed point (100, 100); HelpFile isn't
                    ' used.
                    Help.ShowPopup(parent, HelpKey, New System.Drawing.Point(100, 100))
                Case VB6HelpCommands.cdlHelpContents
                    Help.ShowHelp(parent, HelpFile, System.Windows.Forms.HelpNavigator.TableOfContents)
                Case VB6HelpCommands.cdlHelpContext
                    Help.ShowHelp(parent, HelpFile, System.Windows.Forms.HelpNavigator.TopicId, HelpContext)
                Case VB6HelpCommands.cdlHelpKey
                    Help.ShowHelp(parent, HelpFile, System.Windows.Forms.HelpNavigator.Topic, HelpKey)
                Case VB6HelpCommands.cdlHelpIndex
                    Help.ShowHelp(parent, HelpFile, System.Windows.Forms.HelpNavigator.Index)
                Case Else
                    ' unsupported HTML Help command: just show the index
                    Help.ShowHelpIndex(parent, HelpFile)
            End Select
        Else
            ' display the help using WinHelp
            Select Case HelpCommand
                ' Key commands pass HelpKey as a string; every other command passes the numeric
                ' HelpContext.
                Case VB6HelpCommands.cdlHelpKey, VB6HelpCommands.cdlHelpPartialKey
                    WinHelpShow(parent.Handle, HelpCommand, HelpFile, HelpKey)
                Case Else
                    WinHelpShow(parent.Handle, HelpCommand, HelpFile, HelpContext)
            End Select
        End If
    End Sub

    <DefaultValue(False), Category("Behavior")> _
    Public Property CancelError() As Boolean
        Get
            Return m_CancelError
        End Get
        Set(ByVal Value As Boolean)
            m_CancelError = Value
        End Set
    End Property
    Private m_CancelError As Boolean = False

    <Category("Behavior"), DefaultValue("")> _
    Public Property DefaultExt() As String
        Get
            Return m_DefaultExt
        End Get
        Set(ByVal Value As String)
            m_DefaultExt = FixNullString(Value)
        End Set
    End Property
    Private m_DefaultExt As String = ""

    <DefaultValue(""), Category("Appearance"), Localizable(True)> _
    Public Property DialogTitle() As String
        Get
            Return m_DialogTitle
        End Get
        Set(ByVal Value As String)
            m_DialogTitle = FixNullString(Value)
        End Set
    End Property
    Private m_DialogTitle As String = ""

    <DefaultValue(""), Category("Behavior")> _
    Public Property FileName() As String
        Get
            Return m_FileName
        End Get
        Set(ByVal Value As String)
            m_FileName = FixNullString(Value)
        End Set
    End Property
    Private m_FileName As String = ""

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property FileTitle() As String
        Get
            Return m_FileTitle
        End Get
        Set(ByVal Value As String)
            ' FileTitle is written only through its field by ProcessFileResult. Assigning it
            ' raises the read-only property error.
            VB6Errors.ReadOnlyProperty(Nothing)
        End Set
    End Property
    Private m_FileTitle As String = ""

    <Category("Behavior"), DefaultValue("")> _
    Public Property Filter() As String
        Get
            Return m_Filter
        End Get
        Set(ByVal Value As String)
            m_Filter = FixNullString(Value)
        End Set
    End Property
    Private m_Filter As String = ""

    <Category("Behavior"), DefaultValue(CShort(0))> _
    Public Property FilterIndex() As Short
        Get
            Return m_FilterIndex
        End Get
        Set(ByVal Value As Short)
            m_FilterIndex = Value
        End Set
    End Property
    Private m_FilterIndex As Short = 0

    <DefaultValue(0), Category("Behavior")> _
    Public Property Flags() As Integer
        Get
            Return m_Flags
        End Get
        Set(ByVal Value As Integer)
            m_Flags = Value
        End Set
    End Property
    Private m_Flags As Integer = 0

    <DefaultValue(""), Category("Behavior")> _
    Public Property InitDir() As String
        Get
            Return m_InitDir
        End Get
        Set(ByVal Value As String)
            m_InitDir = FixNullString(Value)
        End Set
    End Property
    Private m_InitDir As String = ""

    ''' <summary>
    ''' A Short, so the truncation length in ShowOpen can't exceed 32767.
    ''' </summary>
    <DefaultValue(CShort(260)), Category("Behavior")> _
    Public Property MaxFileSize() As Short
        Get
            Return m_MaxFileSize
        End Get
        Set(ByVal Value As Short)
            m_MaxFileSize = Value
        End Set
    End Property
    Private m_MaxFileSize As Short = 260

    <Localizable(True), Category("Behavior")> _
    Public Property Color() As System.Drawing.Color
        Get
            Return m_Color
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Color = Value
        End Set
    End Property
    Private m_Color As System.Drawing.Color = System.Drawing.Color.Black

    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Sub ResetColor()
        m_Color = System.Drawing.Color.Black
    End Sub

    ''' <summary>
    ''' Color has no DefaultValue attribute. ShouldSerializeColor and ResetColor tell the designer
    ''' that Black is the default.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    Public Function ShouldSerializeColor() As Boolean
        Return Not m_Color.Equals(System.Drawing.Color.Black)
    End Function

    <DefaultValue(""), Localizable(True), Category("Font")> _
    Public Property FontName() As String
        Get
            Return m_FontName
        End Get
        Set(ByVal Value As String)
            m_FontName = FixNullString(Value)
        End Set
    End Property
    Private m_FontName As String = ""

    <DefaultValue(8), Localizable(True), Category("Font")> _
    Public Property FontSize() As Single
        Get
            Return m_FontSize
        End Get
        Set(ByVal Value As Single)
            m_FontSize = Value
        End Set
    End Property
    Private m_FontSize As Single = 8.0F

    <DefaultValue(False), Localizable(True), Category("Font")> _
    Public Property FontBold() As Boolean
        Get
            Return m_FontBold
        End Get
        Set(ByVal Value As Boolean)
            m_FontBold = Value
        End Set
    End Property
    Private m_FontBold As Boolean = False

    <DefaultValue(False), Localizable(True), Category("Font")> _
    Public Property FontItalic() As Boolean
        Get
            Return m_FontItalic
        End Get
        Set(ByVal Value As Boolean)
            m_FontItalic = Value
        End Set
    End Property
    Private m_FontItalic As Boolean = False

    <DefaultValue(False), Localizable(True), Category("Font")> _
    Public Property FontStrikeThru() As Boolean
        Get
            Return m_FontStrikeThru
        End Get
        Set(ByVal Value As Boolean)
            m_FontStrikeThru = Value
        End Set
    End Property
    Private m_FontStrikeThru As Boolean = False

    <DefaultValue(False), Localizable(True), Category("Font")> _
    Public Property FontUnderline() As Boolean
        Get
            Return m_FontUnderline
        End Get
        Set(ByVal Value As Boolean)
            m_FontUnderline = Value
        End Set
    End Property
    Private m_FontUnderline As Boolean = False

    <DefaultValue(CShort(0)), Localizable(True), Category("Behavior")> _
    Public Property Max() As Short
        Get
            Return m_Max
        End Get
        Set(ByVal Value As Short)
            m_Max = Value
        End Set
    End Property
    Private m_Max As Short = 0

    Public Property Min() As Short
        Get
            Return m_Min
        End Get
        Set(ByVal Value As Short)
            m_Min = Value
        End Set
    End Property
    <Localizable(True), Category("Behavior"), DefaultValue(CShort(0))> _
    Private m_Min As Short = 0

    <DefaultValue(CShort(1)), Localizable(True), Category("Behavior")> _
    Public Property Copies() As Short
        Get
            Return m_Copies
        End Get
        Set(ByVal Value As Short)
            m_Copies = Value
        End Set
    End Property
    Private m_Copies As Short = 1

    <DefaultValue(CShort(0)), Localizable(True), Category("Behavior")> _
    Public Property FromPage() As Short
        Get
            Return m_FromPage
        End Get
        Set(ByVal Value As Short)
            m_FromPage = Value
        End Set
    End Property
    Private m_FromPage As Short = 0

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property hDC() As Integer
        Get
            Return m_hDC
        End Get
    End Property
    Private m_hDC As Integer = 0

    <DefaultValue(GetType(MSComDlg.PrinterOrientationConstants), "1"), Localizable(True), Category("Behavior")> _
    Public Property Orientation() As MSComDlg.PrinterOrientationConstants
        Get
            Return m_Orientation
        End Get
        Set(ByVal Value As MSComDlg.PrinterOrientationConstants)
            m_Orientation = Value
        End Set
    End Property
    Private m_Orientation As MSComDlg.PrinterOrientationConstants = MSComDlg.PrinterOrientationConstants.cdlPortrait

    <DefaultValue(True), Localizable(True), Category("Behavior")> _
    Public Property PrinterDefault() As Boolean
        Get
            Return m_PrinterDefault
        End Get
        Set(ByVal Value As Boolean)
            m_PrinterDefault = Value
        End Set
    End Property
    Private m_PrinterDefault As Boolean = True

    <DefaultValue(CShort(0)), Localizable(True), Category("Behavior")> _
    Public Property ToPage() As Short
        Get
            Return m_ToPage
        End Get
        Set(ByVal Value As Short)
            m_ToPage = Value
        End Set
    End Property
    Private m_ToPage As Short = 0

    <DefaultValue(CShort(0)), Localizable(True), Category("Behavior")> _
    Public Property HelpCommand() As Short
        Get
            Return m_HelpCommand
        End Get
        Set(ByVal Value As Short)
            m_HelpCommand = Value
        End Set
    End Property
    Private m_HelpCommand As Short = 0

    <DefaultValue(0), Localizable(True), Category("Behavior")> _
    Public Property HelpContext() As Integer
        Get
            Return m_HelpContext
        End Get
        Set(ByVal Value As Integer)
            m_HelpContext = Value
        End Set
    End Property
    Private m_HelpContext As Integer = 0

    <DefaultValue(""), Localizable(True), Category("Behavior")> _
    Public Property HelpFile() As String
        Get
            Return m_HelpFile
        End Get
        Set(ByVal Value As String)
            m_HelpFile = FixNullString(Value)
        End Set
    End Property
    Private m_HelpFile As String = ""

    <DefaultValue(""), Localizable(True), Category("Behavior")> _
    Public Property HelpKey() As String
        Get
            Return m_HelpKey
        End Get
        Set(ByVal Value As String)
            m_HelpKey = FixNullString(Value)
        End Set
    End Property
    Private m_HelpKey As String = ""

    Private Function UsesHtmlHelp() As Boolean
        ' Case-insensitive. Any name not ending in ".hlp", an empty one included, selects HTML
        ' Help.
        Return Not HelpFile.ToLower().EndsWith(".hlp")
    End Function

    '''<exclude/>
    Public Overloads Shared Widening Operator CType(ByVal var As VB6Variant) As VB6CommonDialog
        ' Lets the control be assigned to and from VB6Variant values.
        Return VB6Variant.ConvertToType(Of VB6CommonDialog)(var)
    End Operator

    '''<exclude/>
    Public Overloads Shared Widening Operator CType(ByVal obj As VB6CommonDialog) As VB6Variant
        Return VB6Variant.ConvertFromType(obj)
    End Operator

End Class
