Imports Garteno.Utilities
Imports System.ComponentModel
Imports System.Windows.Forms
Imports UI.modProjectGlobals
Imports System.Xml
Imports System.Drawing
Imports Types

Namespace UI
<ToolboxItem(True)> Partial Class fldTextField
    Inherits fldFleetProBaseField
    Implements IXMLReportable

    Private blnIsVisible As Boolean = True
    Private m_filter As String = String.Empty
    Private m_labelWidthFactor As Double = 0.5

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' This is read once at construction, so later changes to Browsable do not update the
        ' button's tab stop.
        ButtonBrowse.TabStop = Browsable
        ContextMenu = PrepareContextMenu()
        ' The text box and the control share one menu, so the single Popup handler covers both.
        Text1.ContextMenu = ContextMenu

        AddHandler Text1.ContextMenu.Popup, AddressOf ContextMenuPopupEventHandler
        AddHandler Label1.MouseClick, AddressOf ClickEventHandler
        AddHandler Text1.MouseClick, AddressOf ClickEventHandler
        AddHandler MouseClick, AddressOf ClickEventHandler
    End Sub

    ''' <summary>
    ''' Create the context menu for this field
    ''' </summary>
    ''' <returns>The newly-created context menu</returns>
    Protected Overrides Function PrepareContextMenu() As ContextMenu
        ' Base menu items come first, and the edit commands are appended after separators.
        Dim newContextMenu = MyBase.PrepareContextMenu()

        newContextMenu.MenuItems.Add("-")

        newContextMenu.MenuItems.Add(TerminalSupportSoftwareResources.Properties.Resources.ControlContextMenu_Undo, AddressOf MenuUndo)

        newContextMenu.MenuItems.Add("-")

        newContextMenu.MenuItems.Add(TerminalSupportSoftwareResources.Properties.Resources.ControlContextMenu_Cut, AddressOf MenuCut)
        newContextMenu.MenuItems.Add(TerminalSupportSoftwareResources.Properties.Resources.ControlContextMenu_Copy, AddressOf MenuCopy)
        newContextMenu.MenuItems.Add(TerminalSupportSoftwareResources.Properties.Resources.ControlContextMenu_Paste, AddressOf MenuPaste)

        newContextMenu.MenuItems.Add("-")

        newContextMenu.MenuItems.Add(TerminalSupportSoftwareResources.Properties.Resources.ControlContextMenu_SelectAll, AddressOf MenuSelectAll)

        Return newContextMenu
    End Function

    ''' <summary>
    ''' Undo the last change made to the text box
    ''' </summary>
    ''' <param name="sender">The control that triggered this event</param>
    ''' <param name="e">Describes the event that occurred</param>
    Private Sub MenuUndo(ByVal sender As Object, ByVal e As EventArgs)
        TextBox.Undo()
    End Sub

    ''' <summary>
    ''' Cut the selected text from the text box
    ''' </summary>
    ''' <param name="sender">The control that triggered this event</param>
    ''' <param name="e">Describes the event that occurred</param>
    Private Sub MenuCut(ByVal sender As Object, ByVal e As EventArgs)
        Ifield_Cut()
    End Sub

    ''' <summary>
    ''' Copy the selected text from the text box, leaving the selected text in the box
    ''' </summary>
    ''' <param name="sender">The control that triggered this event</param>
    ''' <param name="e">Describes the event that occurred</param>
    Private Sub MenuCopy(ByVal sender As Object, ByVal e As EventArgs)
        Ifield_Copy()
    End Sub

    ''' <summary>
    ''' Paste text from the clipboard at the current location in the text box
    ''' </summary>
    ''' <param name="sender">The control that triggered this event</param>
    ''' <param name="e">Describes the event that occurred</param>
    Private Sub MenuPaste(ByVal sender As Object, ByVal e As EventArgs)
        Ifield_Paste()
    End Sub

    ''' <summary>
    ''' Select all text in the text box
    ''' </summary>
    ''' <param name="sender">The control that triggered this event</param>
    ''' <param name="e">Describes the event that occurred</param>
    Private Sub MenuSelectAll(ByVal sender As Object, ByVal e As EventArgs)
        Ifield_SelectAll()
    End Sub

    ''' <summary>
    ''' Show the open file dialog to allow the user to select a file
    ''' </summary>
    ''' <param name="sender">The control that triggered this event</param>
    ''' <param name="e">Describes the event that occurred</param>
    Private Sub ButtonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        Using browser As New OpenFileDialog
        Dim rm As New System.Resources.ResourceManager(GetType(TerminalSupportSoftwareResources.Properties.Resources))
        ' Filter holds a resource name, not a filter string; the dialog filter is the resource
        ' text stored under that name.
        browser.Filter = rm.GetString(m_filter)

        ' Both assignments to Text1.Text raise TextChanged and so OnChange, including the revert
        ' when a handler cancels.
        If browser.ShowDialog() = DialogResult.OK Then
            Dim oldValue As String = Text1.Text
            Text1.Text = browser.FileName
            ' allow callbacks to interupt text change
            Dim args = New Ifield.ManualValidateEventArgs()
            RaiseManualValidateEvent(Me, args)
            If (args.Cancel()) Then
                Text1.Text = oldValue
            End If
        End If
        End Using
    End Sub

    Protected Overrides Sub OnDisplayUiid(ByVal sender As Object, ByVal eventArgs As EventArgs(Of String()))
        RaiseDisplayUiidEvent(sender, eventArgs)
    End Sub

    Friend Overrides Function Ifield_GetEditOperations() As eEditFlags
        If (Text1.SelectionLength > 0) Then
            ' With a selection, copy is always offered and cut and delete only when editable.
            ' With no selection, only paste is offered, and only when editable.
            Return (If(m_ReadOnly, eEditFlags.eNONE, eEditFlags.eCUT Or eEditFlags.eDELETE) Or eEditFlags.eCOPY)
        ElseIf (Not m_ReadOnly) Then
            Return eEditFlags.ePASTE
        Else
            Return eEditFlags.eNONE
        End If
    End Function

    Friend Overrides Function Ifield_GetNavigatorStream() As Integer
        Return Me.m_NavigatorStream
    End Function

    Friend Overrides Sub Ifield_Copy()
        Text1.Copy()
    End Sub

    Friend Overrides Sub Ifield_Cut()
        Text1.Cut()
    End Sub

    Friend Overrides Sub Ifield_Delete()
        ' With no selection, the character after the caret is removed; at the end of the text
        ' nothing is removed.
        If (Text1.SelectionLength = 0) Then Text1.SelectionLength = 1
        Text1.SelectedText = String.Empty
    End Sub

    Friend Overrides Sub Ifield_Paste()
        Text1.Paste()
    End Sub

    Friend Overrides Sub Ifield_SelectAll()
        Text1.SelectAll()
    End Sub

    Friend Overrides Sub Ifield_SetDisabled()
        SetTabStop(False)
        ' Must come before ReadOnly is set, because the ReadOnly setter checks
        ' ButtonBrowse.Enabled to pick the grey colours.
        ButtonBrowse.Enabled = False
        [ReadOnly] = True
    End Sub

    Friend Overrides Sub Ifield_SetInvisible()
        Label1.Visible = False
        Text1.Visible = False
        blnIsVisible = False
        Label1.Enabled = False
        ButtonBrowse.Visible = False
        SetTabStop(False)
    End Sub

    Friend Overrides Function Ifield_GetVisible() As Boolean
        Ifield_GetVisible = blnIsVisible
    End Function

    Friend Overrides Sub Ifield_SetFocus()
        ' An invisible field is never given focus.
        If Text1.Visible = True Then
            Text1.Focus()
            Text1.SelectAll()
        End If
    End Sub

    Friend Overrides Sub Ifield_SetUIWidth(ByRef Width As Integer)
        ' Width is used as a character limit, not a pixel size.
        Text1.MaxLength = Width
    End Sub

    <System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property TextBox() As TextBox
        Get
            Return Me.Text1
        End Get
    End Property

    Private Sub SetTabStop(ByVal toSet As Boolean)
        ' Fields tagged "ipAddrLabel" keep their tab stop unchanged.
        If Not (Me.Tag IsNot Nothing AndAlso Me.Tag.ToString() = "ipAddrLabel") Then
            Me.TabStop = toSet
        End If
    End Sub

    Friend Overrides Function Ifield_GetEnabled() As Boolean
        Return Not [ReadOnly]
    End Function

    Friend Overrides Function Ifield_GetValue() As Object
        ' Returns the key rather than the shown text when DisplayEnumString is set, so a get
        ' followed by a set gives the same field.
        Return If(Not DisplayEnumString, Text, _keyValue)
    End Function

    Friend Overrides Sub Ifield_SetValue(ByRef Value As Object)
        ' Stops OnChange from firing while the value is set from code, not by the user.
        _suppressChangeEvent = True
        ' Nothing and "Undefined" both show as an empty field.
        If (Value Is Nothing OrElse Value.ToString = "Undefined") Then
            Value = String.Empty
        End If
        Dim str = CType(Value, String)
        ' In this mode Value is a key, and the text shown is the matching combo item's display
        ' value.
        If (DisplayEnumString) Then
            _keyValue = str
            str = GetComboItems().Find(Function(kv As KeyValuePair(Of String, String)) kv.Key = _keyValue).Value
        End If
        ' Throw assignment of value to field on the UI thread, if safe to do so (deals with the case where the
        ' field is being filled by a handler thread - e.g. for the display UIID then handle toolbox request 
        Me.InvokeIfRequired(Sub() Text = str)
        _suppressChangeEvent = False
    End Sub

    Private Function GetComboItems() As ComboItems
        ' Items are fetched once and cached for later lookups.
        If (_comboItems Is Nothing) Then
            _comboItems = New ComboItems()
            TransformerInterface.GetComboItemsByUIID(ID, RecordNumber, _comboItems, 0)
        End If
        Return _comboItems
    End Function

    Friend Overrides Sub Ifield_UIIDNotFound()
        MyBase.Ifield_UIIDNotFound()

        Ifield_SetValue("")

        ' The strikeout marker appears only when running from the IDE on stream 0.
        If XpaCore.CommonGlobals.IsExecutingFromIDE() And Me.NavigatorStream = 0 Then
            Me.Label1.Font = New Font(Label1.Font.FontFamily, Label1.Font.Size, FontStyle.Strikeout)
        End If
    End Sub

    Private Sub Text1_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1.TextChanged
        If Not _suppressChangeEvent Then OnChange()
    End Sub

    Private Sub Text1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Text1.KeyDown
        OnTextKeyDown(e)
    End Sub

    ''' <summary>
    ''' This runs on KeyUp, not KeyPress, so e.KeyData includes modifiers and Shift+Enter or
    ''' Ctrl+Enter never match Keys.Enter below.
    ''' </summary>
    Private Sub Text1_KeyPress(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Text1.KeyUp
        OnTextKeyPress(e)
    End Sub

    Protected Overridable Sub OnTextKeyDown(ByVal e As KeyEventArgs)
        ' Do nothing by default
    End Sub

    ''' <summary>
    ''' Validating sets this to True, so the Enter that moved validation along is not validated a
    ''' second time when its KeyUp arrives.
    ''' </summary>
    Private _ignoreEnter As Boolean = False ' keep track when return is pressed to toggle validation.

    Protected Overridable Sub OnTextKeyPress(ByVal e As KeyEventArgs)
        Dim exitArg = New Ifield.ManualValidateEventArgs()
        If e.KeyData = Keys.Escape Then
            OnEscape()
        ElseIf e.KeyData = Keys.Enter Then
            ' Enter presses alternate: the first raises validation, the next only clears the flag,
            ' then the cycle repeats.
            If _ignoreEnter Then
                ' second enter received.. ignore
                _ignoreEnter = False
            Else
                ' first enter received perform validation
                _ignoreEnter = True
                RaiseManualValidateEvent(Me, exitArg)
            End If
        End If
    End Sub

    Public Overrides Property Caption() As String

        Get
            Return Label1.Text
        End Get
        Set(ByVal Value As String)
            Label1.Text = Value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return Text1.Text
        End Get
        Set(ByVal value As String)
            Text1.Text = value
        End Set
    End Property

    Public Property NavigatorStream() As Integer

        Get
            Return m_NavigatorStream
        End Get
        Set(ByVal Value As Integer)
            m_NavigatorStream = Value
            ' The label colour depends on the stream (blue in design mode when non-zero), so it is
            ' reapplied here.
            SetLabelColor(Me.ForeColor)
        End Set

    End Property

    Private Sub SetLabelColor(ByVal newColor As Drawing.Color)
        ' In design mode a non-zero stream overrides the requested colour.
        If (Me.DesignMode And m_NavigatorStream <> 0) Then
            ' blue label if not 0 and in design mode
            Label1.ForeColor = Color.Blue
        Else
            Label1.ForeColor = newColor
        End If
    End Sub

    Public Property LabelWidthFactor() As Double
        Get
            Return m_labelWidthFactor
        End Get
        Set(ByVal Value As Double)
            m_labelWidthFactor = Value
            ' Widths come from the current Width and are not recomputed on resize. Set Browsable
            ' first, because its value is read here. For example, with Width 324, factor 0.5 and
            ' no browse button, the columns get 162, 162 and 0, so the button column disappears.
            TableLayoutPanel1.ColumnStyles(0).Width = m_labelWidthFactor * Width
            If Browsable = True Then
                Dim height As Single = Me.Width - TableLayoutPanel1.ColumnStyles(0).Width
                TableLayoutPanel1.ColumnStyles(1).Width = height - DEFAULT_BUTTON_WIDTH
                TableLayoutPanel1.ColumnStyles(2).Width = DEFAULT_BUTTON_WIDTH
            Else
                TableLayoutPanel1.ColumnStyles(1).Width = Me.Width - TableLayoutPanel1.ColumnStyles(0).Width
                TableLayoutPanel1.ColumnStyles(2).Width = 0
            End If
        End Set
    End Property

    <DefaultValue(False)> _
    Public Property Browsable() As Boolean
        Get
            Return m_browsable
        End Get
        Set(ByVal Value As Boolean)
            m_browsable = Value
        End Set
    End Property

    <DefaultValue("")> _
    Public Property Filter() As String
        Get
            Return m_filter
        End Get
        Set(ByVal Value As String)
            m_filter = Value
        End Set
    End Property

    <DefaultValue(False)> _
    Public Property DisplayEnumString() As Boolean
        Get
            Return _DisplayEnumString
        End Get
        Set(ByVal value As Boolean)
            _DisplayEnumString = value
        End Set
    End Property

    Public Property [ReadOnly]() As Boolean
        Get
            Return m_ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            ' Only the first value ever assigned is recorded.
            If Not initialReadOnly.HasValue Then
                initialReadOnly = Value
            End If

            ' When programically setting ReadOnly property at runtime, stop
            ' fields from being invisible.
            Me.Visible = True
            ' Any ReadOnly assignment makes the field visible and enabled again, undoing
            ' Ifield_SetInvisible.
            Me.Enabled = True
            Label1.Visible = True
            Label1.Enabled = True
            Text1.Visible = True
            Text1.Enabled = True

            m_ReadOnly = Value
            Text1.ReadOnly = m_ReadOnly

            blnIsVisible = True

            If m_ReadOnly = True Then
                ' A read-only field whose browse button is still enabled keeps normal text
                ' colours, because its value can still change through the dialog.
                If ButtonBrowse.Enabled = True Then
                    SetLabelColor(SystemColors.WindowText)
                    Text1.ForeColor = SystemColors.WindowText
                Else
                    SetLabelColor(SystemColors.GrayText)
                    Text1.ForeColor = SystemColors.GrayText
                End If
                Text1.BackColor = SystemColors.Control
            Else
                SetLabelColor(SystemColors.WindowText)
                Text1.BackColor = SystemColors.Window
                Text1.ForeColor = SystemColors.WindowText
            End If

        End Set
    End Property

    Public ReadOnly Property ProcessChildren As Boolean Implements IXMLReportable.ProcessChildren
        Get
            Return False
        End Get
    End Property

    Public Function ToXml(serializer As FormToXml,
                          parentNode As XmlNode,
                          currentNavigatorStream As Integer,
                          forcePrint As Boolean) As XmlNode Implements IXMLReportable.ToXml
        ' Only fields on the requested stream are written. Other fields return parentNode
        ' unchanged, so the caller keeps appending to the same node.
        If (currentNavigatorStream = Me.NavigatorStream) Then
            Dim textNode, labelNode, valueNode As XmlNode

            textNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "text", String.Empty)
            AddTabIndexAttribute(textNode)
            AddEnabledAttribute(textNode)
            labelNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "label", String.Empty)
            valueNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "value", String.Empty)

            labelNode.InnerText = Me.Label1.Text
            valueNode.InnerText = Me.Text1.Text

            textNode.AppendChild(labelNode)
            textNode.AppendChild(valueNode)

            parentNode.AppendChild(textNode)

            Return textNode
        End If

        Return parentNode
    End Function

    Private Sub Text1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text1.Leave
        ' Grant permission to run validation - this is needed because the
        ' normal validate event won't occur when running in the IDE.
        _okToValidate = True
    End Sub

    ''' <summary>
    ''' Only runs validation after Leave has set _okToValidate; the flag is cleared at the end so
    ''' each Leave allows one validation.
    ''' </summary>
    Private Sub Text1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Text1.Validating
        Dim exitArg = New Ifield.ManualValidateEventArgs()

        'Detect change in focus from outside form.
        If _okToValidate = False Then Exit Sub

        If Text1.Enabled() = True Then
            ' Validation always gets the Enter key.
            _ignoreEnter = True
            RaiseManualValidateEvent(Me, exitArg)
            ' Cancelling here keeps focus in the text box until the handlers accept the value.
            e.Cancel = exitArg.Cancel
        End If

        'Validation is done, reset flag
        _okToValidate = False
    End Sub

End Class
End Namespace
