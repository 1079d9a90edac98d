Option Strict On

Imports System.ComponentModel
Imports System.Windows.Forms
Imports Garteno.Utilities
Imports TerminalSupportSoftwareResources.Properties
Imports Types
Imports Transformer
Imports XpaCore

Namespace UI
Partial Class fldIdTrackerFieldLegacy
    Implements IComboField
    Implements IXMLReportable

    ''' <summary>
    ''' Set by SelectedIndexChanged and TextChanged and cleared when the drop-down opens.
    ''' DropDownClosed uses them to choose between restoring the processor value and applying typed
    ''' text.
    ''' </summary>
    Private _selectionChanged As Boolean = False ' false by default
    Private _textChanged As Boolean = False ' false by default
    Private ReadOnly _noneString As String = Resources.Info_None

    ''' <summary>
    ''' True only while AddItems rebuilds the list. GetComboItems and AddItems both return at once
    ''' while it is set, so a nested call cannot rebuild the list part-way through.
    ''' </summary>
    Private _reentranceAddItems As Boolean = False

    Public Event Initialise As EventHandler(Of EventArgs)
    Public Event SelectionChangeCommitted As EventHandler(Of EventArgs)

#Region "VB6 Event Handlers"

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler Label1.MouseClick, AddressOf ClickEventHandler
        ' Both handlers are removed again in Dispose; add or remove them as a pair.
        AddHandler Me.MouseClick, AddressOf ClickEventHandler
    End Sub

    Private Sub Combo1_DropDown() Handles Combo1.DropDown

        ' When the drop-down is suppressed, the flags keep their earlier values.
        If SuppressDropDownIfDisabled(Combo1) Then Exit Sub

        _selectionChanged = False ' Reset flag.
        _textChanged = False ' Reset flag.

    End Sub

    Private Sub Combo1_SelectionChanged() Handles Combo1.SelectedIndexChanged
        _selectionChanged = True
    End Sub

    Private Sub Combo1_TextChanged() Handles Combo1.TextChanged
        _textChanged = True
    End Sub

    Private Sub Combo1_DropDownClosed() Handles Combo1.DropDownClosed
        ' If it exists, attempt to reinstate existing valid text value
        ' when no change has been selected by the user and the DropDown has closed.

        If _selectionChanged Then
            ' The value is re-read from the processor rather than taken from the list.
            Dim curV As String = TransformerInterface.GetValueByUIID(Ifield_GetUIID(), Ifield_GetRecordNr).ToString
            ' DropDown closed due to an invalid item being selected from list e.g. 'Undefined',
            ' restore selection to current item appropriately.
            If Combo1.Text <> curV Then
                Combo1.Text = curV
            End If
        ElseIf _textChanged Then

            ' The none text is turned back into an empty string before it is passed on.
            Dim value = If(Combo1.Text = Resources.None, String.Empty, Combo1.Text)
            ' Ifield_SetValue only updates the list and selection, and maps the empty string back
            ' to the none text.
            Ifield_SetValue(CObj(value))
            _textChanged = False 'Reset flag.
        End If

    End Sub

    Private Sub Combo1_SelectionChangeCommitted() Handles Combo1.SelectionChangeCommitted
        If Not frmMain.ChangingForms Then
            RaiseEvent SelectionChangeCommitted(Me, EventArgs.Empty)
        End If
        ' Cleared even when the event is held back during a form change, so a later DropDownClosed
        ' does not restore the processor value over a committed choice.
        _selectionChanged = False
    End Sub

#End Region

#Region "Properties"

    <DefaultValue(False)>
    Public Property Editable As Boolean
        Get
            Return Combo1.DropDownStyle = ComboBoxStyle.DropDown
        End Get
        Set(value As Boolean)
            Combo1.DropDownStyle = If(value, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
        End Set
    End Property


#End Region

#Region "Fleetpro Base Overrides"

    Protected Overrides Sub OnDisplayUiid(sender As Object, eventArgs As Garteno.Utilities.EventArgs(Of String()))
        RaiseDisplayUiidEvent(sender, eventArgs)
    End Sub

    Friend Overrides Function Ifield_GetEditOperations() As eEditFlags
        Return eEditFlags.eCOPY Or eEditFlags.ePASTE
    End Function

    Friend Overrides Function Ifield_GetNavigatorStream() As Integer
        Return m_NavigatorStream
    End Function

    Friend Overrides Sub Ifield_Copy()
        SmartClipboard.SetText(Combo1.Text)
    End Sub

    Friend Overrides Sub Ifield_Cut()
        SmartClipboard.SetText(Combo1.SelectedText)
    End Sub

    Friend Overrides Sub Ifield_Paste()
        ' Only an exact match with an item's text selects it; otherwise the selection is left as
        ' it is.
        Dim text As String = Clipboard.GetText
        For i As Integer = 0 To Combo1.Items.Count - 1
            If text = Combo1.Items(i).ToString Then
                Combo1.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    Private Sub GetComboItems()
        If _reentranceAddItems Then Exit Sub

        Dim combo_items As New ComboItems
        ' Read before the list is rebuilt. An empty value counts as Nothing at the check below and
        ' leaves the selection unchanged.
        Dim cur_value As String = TransformerInterface.GetValueByUIID(Ifield_GetUIID(), Ifield_GetRecordNr).ToString

        If TransformerInterface.GetComboItemsByUIID(Ifield_GetUIID(), Ifield_GetRecordNr, combo_items, ComboItemsType.items) _
            AndAlso combo_items IsNot Nothing AndAlso combo_items.Count > 0 Then
            AddItems(combo_items)
        End If

        If cur_value <> Nothing Then
            If combo_items Is Nothing OrElse Not combo_items.ContainsValue(cur_value) Then
                AddItem(cur_value)
                Combo1.SelectedIndex = Combo1.Items.IndexOf(cur_value)
            Else
                ' AddItems adds one entry per item in the same order, so the index in combo_items
                ' is also the combo index, e.g. values {"A","B"} with cur_value "B" gives index 1.
                Combo1.SelectedIndex = combo_items.FindIndex(Function(v) v.Value = cur_value)
            End If
        End If
    End Sub

    Friend Overrides Function Ifield_GetVisible() As Boolean
        Ifield_GetVisible = blnIsVisible
    End Function

    ''' <summary>
    ''' A disabled field stays visible with a grey label and shows Label2; blnIsVisible stays True.
    ''' </summary>
    Friend Overrides Sub Ifield_SetDisabled()
        Combo1.Visible = True
        Combo1.Enabled = False
        Label1.Enabled = True
        Label1.ForeColor = Color.Gray
        Label1.Visible = True
        blnIsVisible = True
        Label2.Visible = True
        Me.TabStop = False
        Combo1.BackColor = SystemColors.Control
    End Sub

    Friend Overrides Sub Ifield_SetFocus()
        If Combo1.Visible Then Combo1.Focus()
    End Sub

    Friend Overrides Sub Ifield_SetInvisible()
        Label1.Visible = False
        blnIsVisible = False
        Label2.Visible = False
        Combo1.Visible = False
        Combo1.Enabled = False
        Me.TabStop = False
        Label1.Enabled = False
        Combo1.BackColor = SystemColors.Window
    End Sub

#End Region

    Private Sub Combo1_Enter() Handles Combo1.Enter
        ' Item list has not yet been created, or has
        ' not yet been populated? Do so now.
        GetComboItems()

    End Sub

    Friend Overrides Function Ifield_GetEnabled() As Boolean
        Return Combo1.Enabled()
    End Function

    ''' <summary>
    ''' The text of the selected item wins over typed text. Only an exact, case-sensitive match with
    ''' the none text becomes an empty string.
    ''' </summary>
    Friend Overrides Function Ifield_GetValue() As Object
        Dim Val As String
        Val = Combo1.Text
        If Combo1.SelectedIndex <> -1 Then
            Val = Combo1.Items(Combo1.SelectedIndex).ToString
        End If
        ' Is the value equal to the word none?
        If StrComp(Val, Resources.Info_None) = 0 Then
            ' Convert it to an empty string.
            Val = String.Empty
        End If
        Return Val
    End Function

    Friend Overrides Function Ifield_GetTextValue() As String
        Return Me.Combo1.Text
    End Function

    ''' <summary>
    ''' The name goes to both labels; Label2 stays hidden until the field is disabled.
    ''' </summary>
    Friend Overrides Sub Ifield_SetName(ByRef Name As String)
        Caption = Name
        Label2.Text = Name
    End Sub

    Friend Overrides Sub Ifield_SetValue(ByRef dbValue As Object)
        Dim i As Integer
        Dim value_gone_from_list As String = String.Empty
        ' dbValue must not be Nothing, as ToString is called on it below. An empty value is shown
        ' as the none text.
        If dbValue IsNot Nothing AndAlso String.IsNullOrEmpty(dbValue.ToString) Then
            dbValue = Resources.Info_None
        End If
        'Cache the value.
        Dim cur_value As String = dbValue.ToString

        'Update the GUI with the cur_value from the processor
        Me.InvokeIfRequired(Sub()
                                Dim found_in_list As Boolean = False
                                ' "Undefined" leaves the current selection as it is and is never
                                ' added to the list.
                                If cur_value <> "Undefined" Then
                                    For i = 0 To Combo1.Items.Count - 1
                                        If Combo1.Items(i).ToString = cur_value Then
                                            Combo1.SelectedIndex = i
                                            found_in_list = True
                                            Exit For
                                        End If
                                    Next
                                    ' If we show an item that's not in the list 
                                    ' then the 'otherword' from the incoming value
                                    ' will be lost due to us changing, when its added 
                                    ' to the list it will be the 'firstword' for all subsequent displays
                                    If Not found_in_list Then
                                        value_gone_from_list = cur_value
                                        ' Appended at the end, unlike AddItem, which inserts at
                                        ' the front.
                                        Combo1.Items.Add(value_gone_from_list)
                                        Combo1.SelectedIndex = Combo1.Items.Count - 1
                                    End If
                                End If
                            End Sub)

    End Sub

    Friend Overrides Sub Ifield_UIIDNotFound()
        MyBase.Ifield_UIIDNotFound()
        ' The strikeout marks a missing UIID only when run from the IDE and on stream 0; each call
        ' creates a new Font.
        If CommonGlobals.IsExecutingFromIDE And Me.NavigatorStream = 0 Then Label1.Font = New Font(Label1.Font.FontFamily, Label1.Font.Size, FontStyle.Strikeout)
        If CommonGlobals.IsExecutingFromIDE And Me.NavigatorStream = 0 Then Label2.Font = New Font(Label2.Font.FontFamily, Label2.Font.Size, FontStyle.Strikeout)
    End Sub

    Public Sub AddItems(items As ComboItems)
        ' Prevent reentrance.
        If _reentranceAddItems Then Exit Sub

        _reentranceAddItems = True

        Try
            ' Clear all items in the list.
            If Combo1.Items.Count <> 0 Then Combo1.Items.Clear()
            ' Create a string array of the items IDTracker
            Combo1.Items.AddRange((From i In items Select If(String.IsNullOrEmpty(i.Value), _noneString, i.Value)).ToArray())
        Finally
            ' Undo....
            _reentranceAddItems = False
        End Try

    End Sub

    Public Sub AddItem(item As String)
        If item = Nothing Then
            item = _noneString
        End If
        ' An item already present is not added again; new ones go to the front.
        If Not Combo1.Items.Contains(item) Then Combo1.Items.Insert(0, item)
    End Sub

    Public Overrides Property Caption() As String
        Get
            Return Label1.Text
        End Get
        Set(value As String)
            ' Set the control's caption to the <value>.
            Label1.Text = value
        End Set
    End Property

    Public Property NavigatorStream() As Integer
        Get
            Return m_NavigatorStream

        End Get
        Set(value As Integer)
            m_NavigatorStream = value
            ' Only at design time does a non-zero stream colour the label blue.
            If Me.DesignMode Then
                If Not (m_NavigatorStream = 0) Then
                    Label1.ForeColor = Color.Blue
                End If
            End If
        End Set
    End Property

    Public Property LabelWidthFactor() As Double Implements IComboField.LabelWidthFactor
        Set(value As Double)
            ' The factor is a fraction of the width, and the two columns always add to 100
            ' percent, e.g. 0.3 gives 30 and 70.
            TableLayoutPanel1.ColumnStyles(0).Width = CSng(value * 100)
            TableLayoutPanel1.ColumnStyles(1).Width = CSng(100 - TableLayoutPanel1.ColumnStyles(0).Width)
        End Set
        Get
            Return TableLayoutPanel1.ColumnStyles(0).Width / 100
        End Get
    End Property

#Region "IComboField Members"

    ''' <summary>
    ''' Only the combo is affected; the labels keep their state.
    ''' </summary>
    Public Property Enabled() As Boolean Implements IComboField.Enabled
        Get
            Return Combo1.Enabled
        End Get
        Set(value As Boolean)
            Combo1.Enabled = value
        End Set
    End Property


#End Region


#Region "IXMLReportable"

    Public ReadOnly Property ProcessChildren() As Boolean Implements IXMLReportable.ProcessChildren
        Get
            Return False
        End Get
    End Property

    Public Function ToXml(serializer As FormToXml, parentNode As System.Xml.XmlNode, currentNavigatorStream As Integer, forcePrint As Boolean) As System.Xml.XmlNode Implements IXMLReportable.ToXml
        Dim labelNode As System.Xml.XmlNode
        Dim valueNode As System.Xml.XmlNode
        Dim comboNode As System.Xml.XmlNode

        ' Only a field on the stream being reported is written; any other returns Nothing and adds
        ' no node. The value written is the displayed text, so an empty value appears as the none
        ' text.
        If currentNavigatorStream = Me.NavigatorStream Then


            ' Create a "combobox" node.
            comboNode = parentNode.OwnerDocument.CreateNode(Xml.XmlNodeType.Element, "combobox", String.Empty)

            AddTabIndexAttribute(comboNode)

            ' Is a conditional attribute given?
            AddEnabledAttribute(comboNode)

            ' Create a "label" node.
            labelNode = parentNode.OwnerDocument.CreateNode(Xml.XmlNodeType.Element, "label", String.Empty)

            ' Create a "value" node.
            valueNode = parentNode.OwnerDocument.CreateNode(Xml.XmlNodeType.Element, "value", String.Empty)

            ' Add the field's name to the label node.
            labelNode.InnerText = Label1.Text

            ' Add the field's current value to the value node.
            valueNode.InnerText = Combo1.Text

            ' Append the label and value nodes to the combobox node.
            comboNode.AppendChild(labelNode)
            comboNode.AppendChild(valueNode)

            ' Append the combobox node to the parent node.
            parentNode.AppendChild(comboNode)

            Return comboNode
        End If

        Return Nothing
    End Function

#End Region
End Class
End Namespace
