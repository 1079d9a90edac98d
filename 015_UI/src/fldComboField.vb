Imports Transformer
Imports Types
Imports System.Drawing
Imports System.ComponentModel
Imports Garteno.Utilities
Imports Garteno.XpaPublicInterface

Namespace UI
<ToolboxItem(True)> _
Partial Class fldComboField
    Inherits fldFleetProBaseField
    Implements IComboField
    Implements IXMLReportable

    ''' <summary>
    ''' The label, the combo and the control itself all route clicks to the overridable handler.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        AddHandler Label1.MouseClick, AddressOf Me.ClickEventHandler
        AddHandler Combo1.MouseClick, AddressOf Me.ClickEventHandler
        AddHandler Me.MouseClick, AddressOf Me.ClickEventHandler
    End Sub

    Protected Overloads Overrides Sub OnDisplayUiid(ByVal sender As Object, ByVal eventArgs As EventArgs(Of String()))
        RaiseDisplayUiidEvent(sender, eventArgs)
    End Sub

    ''' <summary>
    ''' Copy and paste are always advertised, whatever the clipboard holds.
    ''' </summary>
    Friend Overrides Function Ifield_GetEditOperations() As eEditFlags
        Return eEditFlags.eCOPY Or eEditFlags.ePASTE
    End Function

    Friend Overrides Function Ifield_GetNavigatorStream() As Integer
        Return m_NavigatorStream
    End Function

    ''' <summary>
    ''' Copies the displayed text, not the key. Cut below does the same and leaves the selection in
    ''' place.
    ''' </summary>
    Friend Overrides Sub Ifield_Copy()
        SmartClipboard.SetText(Combo1.Text)
    End Sub

    Friend Overrides Sub Ifield_Cut()
        SmartClipboard.SetText(Combo1.Text)
    End Sub

    Friend Overrides Sub Ifield_Delete()
        'Do Nothing
    End Sub

    Friend Overrides Function Ifield_GetVisible() As Boolean
        Return blnIsVisible
    End Function

    ''' <summary>
    ''' The label stays enabled but grey so the caption remains readable while the combo is locked.
    ''' </summary>
    Friend Overrides Sub Ifield_SetDisabled()
        blnIsVisible = True
        Label1.Visible = True
        Combo1.Visible = True
        Combo1.Enabled = False
        Label1.Enabled = True
        Label1.ForeColor = SystemColors.GrayText
        Me.TabStop = False
        Combo1.BackColor = SystemColors.Control
    End Sub

    Friend Overrides Sub Ifield_SetFocus()
        If (Combo1.Visible) Then
            Combo1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The back colour is reset to Window, undoing the Control colour set by Ifield_SetDisabled.
    ''' </summary>
    Friend Overrides Sub Ifield_SetInvisible()
        Label1.Visible = False
        blnIsVisible = False
        Combo1.Visible = False
        Combo1.Enabled = False
        Label1.Enabled = False
        Me.TabStop = False
        Combo1.BackColor = SystemColors.Window
    End Sub

    Friend Overrides Function Ifield_GetEnabled() As Boolean
        Return Combo1.Enabled
    End Function

    <DebuggerStepThrough()> _
    Friend Overrides Function Ifield_GetValue() As Object
        ' With a DataSource set, this is the pair's Key, because ValueMember is "Key".
        Return Combo1.SelectedValue
    End Function

    Friend Overrides Function Ifield_GetTextValue() As String
        ' Items must be KeyValuePair(Of String, String); any other item type throws
        ' InvalidCastException.
        Return CType(Combo1.SelectedItem, KeyValuePair(Of String, String)).Value
    End Function

    ''' <summary>
    ''' An empty list exits before OnChange. A Nothing value throws on ToString. OnChange is raised
    ''' even when no Key matches the text.
    ''' </summary>
    Friend Overrides Sub Ifield_SetValue(ByRef dbValue As Object)
        If (Combo1.Items.Count = 0) Then Exit Sub
        Dim valueText As String = dbValue.ToString
        Me.InvokeIfRequired(Sub() Combo1.SelectedValue = valueText)
        Me.OnChange()
    End Sub

    Friend Overrides Sub Ifield_UIIDNotFound()
        MyBase.Ifield_UIIDNotFound()
        If XpaCore.CommonGlobals.IsExecutingFromIDE = True And NavigatorStream = 0 Then
            Label1.Font = New Font(Label1.Font.FontFamily, Label1.Font.Size, FontStyle.Strikeout)
        End If
    End Sub

    Public Overrides Property Caption() As String Implements ICaption.Caption
        Get
            Return Label1.Text
        End Get
        Set
            Label1.Text = Value
        End Set
    End Property

    Public Property NavigatorStream() As Integer
        Get
            Return m_NavigatorStream
        End Get
        Set(ByVal newValue As Integer)
            m_NavigatorStream = newValue
            ' In the designer, fields on a nonzero stream show a blue label.
            If Me.DesignMode = True And m_NavigatorStream <> 0 Then
                Label1.ForeColor = Color.Blue
            End If
        End Set
    End Property

    Public Shadows Property Text() As String Implements IComboField.Text
        Get
            Return Combo1.Text
        End Get
        Set(ByVal newValue As String)
            Combo1.Text = newValue
        End Set
    End Property


    ''' <summary>
    ''' Both columns are percentages, so the factor is expected to be 0 to 1. For example, 0.4 gives
    ''' 40% and 60%. The getter reads the column back, so the value round-trips.
    ''' </summary>
    Public Property LabelWidthFactor() As Double Implements ILabelWidth.LabelWidthFactor
        Get
            Return (TableLayoutPanel1.ColumnStyles(0).Width / 100)
        End Get
        Set(ByVal value As Double)
            TableLayoutPanel1.ColumnStyles(0).Width = value * 100
            TableLayoutPanel1.ColumnStyles(1).Width = 100 - TableLayoutPanel1.ColumnStyles(0).Width
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean Implements IEnabled.Enabled
        Get
            Return Combo1.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Combo1.Enabled = Value
        End Set
    End Property

    Public Event SelectionChangeCommitted As EventHandler(Of EventArgs) Implements IComboField.SelectionChangeCommitted
    Public Event Initialise As EventHandler(Of EventArgs) Implements IComboField.Initialise

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property DataSource() As ComboItems Implements IComboField.DataSource
        Get
            Return Combo1.DataSource
        End Get
        Set(ByVal value As ComboItems)
            ' DisplayMember and ValueMember name the Value and Key properties of each pair.
            Combo1.DataSource = value
            Combo1.DisplayMember = "Value"
            Combo1.ValueMember = "Key"
        End Set
    End Property

    Private Sub Combo1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Combo1.Validating
        ' The check goes through the m_frmMain field so that reading My.Forms does not create a
        ' default main form. No Clicked is raised while forms are being switched.
        If My.Forms.m_frmMain IsNot Nothing AndAlso Not frmMain.ChangingForms Then
            RaiseClicked()
        End If
    End Sub

    Private Sub Combo1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles Combo1.SelectionChangeCommitted
        If Not frmMain.ChangingForms Then
            RaiseEvent SelectionChangeCommitted(Me, New EventArgs)
        End If
        ' Clears the flag so the following DropDownClosed does not undo a committed choice.
        _selectionChanged = False
    End Sub

    Private Sub Combo1_DropDown() Handles Combo1.DropDown
        If SuppressDropDownIfDisabled(Combo1) Then Exit Sub
        ' Resetting on open means only index changes made while the list is open are counted.
        _selectionChanged = False
        'Do not Update the DB here. If the user opens and closes the combo, we lose the
        'value if we update the database at this point        
    End Sub

    Private _selectionChanged As Boolean = False
    Private Sub Combo1_SelectionChanged() Handles Combo1.SelectedIndexChanged
        'Flag that the selection has changed
        _selectionChanged = True
    End Sub

    Private Sub Combo1_DropDownClosed() Handles Combo1.DropDownClosed
        Dim selectedKey As String
        Dim items As ComboItems
        Dim index As Integer

        ' A selection that changed but was never committed is rolled back to the stored value. If
        ' FindIndex finds no matching key it returns -1, which clears the selection.
        If _selectionChanged Then
            selectedKey = modProjectGlobals.TransformerInterface.GetValueByUIID(Ifield_GetUIID(), Ifield_GetRecordNr).ToString
            items = Combo1.DataSource
            Combo1.SelectedIndex = items.FindIndex(Function(kvp As KeyValuePair(Of String, String)) kvp.Key = selectedKey)
            Me.OnChange()
        End If

    End Sub

    Private Sub Combo1_Enter() Handles Combo1.Enter
        Me.OnComboEnter()
    End Sub

    ''' <summary>
    ''' An overridable hook that runs each time the combo gains focus.
    ''' </summary>
    Protected Overridable Sub OnComboEnter()
        'Empty function to be overridden by child classes
    End Sub

    Public ReadOnly Property ProcessChildren() As Boolean Implements IXMLReportable.ProcessChildren
        Get
            Return False
        End Get
    End Property

    Public Function ToXml(ByVal serializer As FormToXml, ByVal parentNode As Xml.XmlNode, ByVal currentNavigatorStream As Integer, ByVal forcePrint As Boolean) As Xml.XmlNode Implements IXMLReportable.ToXml
        Dim fieldNode As Xml.XmlNode
        Dim itemNode As Xml.XmlNode
        Dim valueNode As Xml.XmlNode
        ' The field is emitted only when currentNavigatorStream matches. The value is the
        ' displayed text, not the key.
        If currentNavigatorStream = NavigatorStream Then
            'Return the super quick null when we're on the wrong navigator stream
            fieldNode = parentNode.OwnerDocument.CreateNode(Xml.XmlNodeType.Element, "combobox", String.Empty)
            AddTabIndexAttribute(fieldNode)
            AddEnabledAttribute(fieldNode)
            itemNode = parentNode.OwnerDocument.CreateNode(Xml.XmlNodeType.Element, "label", String.Empty)
            valueNode = parentNode.OwnerDocument.CreateNode(Xml.XmlNodeType.Element, "value", String.Empty)
            itemNode.InnerText = Label1.Text
            valueNode.InnerText = Combo1.Text
            fieldNode.AppendChild(itemNode)
            fieldNode.AppendChild(valueNode)
            parentNode.AppendChild(fieldNode)
            Return fieldNode
        Else
            Return Nothing
        End If
    End Function

End Class
End Namespace
