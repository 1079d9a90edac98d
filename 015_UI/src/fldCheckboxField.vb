Imports System.ComponentModel
Imports Garteno.Utilities

Namespace UI
<ToolboxItem(True)> _
Partial Friend Class fldCheckboxField
    Inherits fldFleetProBaseField
    Implements IXMLReportable, ICaption, ILabelWidth, IEnabled

    Private blnIsVisible As Boolean
    Private m_NavigatorStream As Integer

    ''' <summary>
    ''' Set before InitializeComponent so GetVisible reads True from the start. Clicks on the
    ''' empty panel area are bound through MyBase, which is a non-virtual call, so they reach the
    ''' base handler and skip the Ctrl-toggle logic of the override below.
    ''' </summary>
    Sub New()
        blnIsVisible = True
        InitializeComponent()
        AddHandler TableLayoutPanel1.MouseClick, AddressOf MyBase.ClickEventHandler
    End Sub

    Protected Overloads Overrides Sub OnDisplayUiid(ByVal sender As Object, ByVal eventArgs As EventArgs(Of String()))
        RaiseDisplayUiidEvent(sender, eventArgs)
    End Sub

    ''' <summary>
    ''' Only the left button counts, and ModifierKeys must be exactly Control, so Ctrl+Shift falls
    ''' into the plain-click branch. A plain click focuses the box and raises Clicked without
    ''' calling the base handler.
    ''' </summary>
    Protected Overrides Sub ClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Check1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If ModifierKeys = Keys.Control Then
                Check1.Checked = Not Check1.Checked
                MyBase.ClickEventHandler(sender, e)
            Else
                Check1.Focus()
                RaiseClicked()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A Space key toggles the box without a mouse click, so Clicked is raised here instead.
    ''' KeyData must equal Space exactly, so Shift+Space does not raise it.
    ''' </summary>
    Private Sub Check1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Check1.KeyUp
        If e.KeyData = Keys.Space Then
            RaiseClicked()
        End If
    End Sub


    Public Overrides Sub Copy()
        SmartClipboard.SetText(Me.Value.ToString())
    End Sub

    ''' <summary>
    ''' Cut copies only, because a checkbox cannot be emptied. The value is left unchanged.
    ''' </summary>
    Public Overrides Sub Cut()
        SmartClipboard.SetText(Me.Value.ToString())
    End Sub

    Public Overrides Sub Delete()
        'Do Nothing
    End Sub

    ''' <summary>
    ''' Paste is offered only for "0" or "1", the two strings Copy produces from Value.
    ''' </summary>
    Public Overrides Function GetEditOperations() As eEditFlags
        Dim EditOperation As eEditFlags
        EditOperation = eEditFlags.eCOPY
        If Clipboard.GetText = "0" Or Clipboard.GetText = "1" Then
            EditOperation = EditOperation Or eEditFlags.ePASTE
        End If
        Return EditOperation
    End Function

    Public Overrides Function GetNavigatorStream() As Integer
        Return m_NavigatorStream
    End Function

    ''' <summary>
    ''' Any clipboard text other than "0" or "1" is ignored without error.
    ''' </summary>
    Public Overrides Sub Paste()
        Dim szClipboard As String
        szClipboard = Clipboard.GetText
        If szClipboard = "0" Or szClipboard = "1" Then
            Value = CType(szClipboard, Short)
        End If
    End Sub

    <DebuggerStepThrough()> _
    Public Overrides Function GetVisible() As Boolean
        Return blnIsVisible
    End Function

    Public Overrides Sub SetDisabled()
        Check1.Visible = True
        blnIsVisible = True
        Check1.Enabled = False
        Me.TabStop = False
    End Sub

    Public Overrides Sub SetEnabled()
        Check1.Visible = True
        blnIsVisible = True
        Check1.Enabled = True
        Me.TabStop = True
        GetUIIDNotFound = False
    End Sub

    Public Overrides Function GetEnabled() As Boolean
        Return Check1.Enabled
    End Function

    Public Overrides Function GetValue() As Object
        Return Value
    End Function

    Public Overrides Function GetTextValue() As String
        If (Not Check1.Checked) Then
            Return "Unchecked"
        Else
            Return "Checked"
        End If
    End Function


    Public Overrides Sub SetFocus()
        If (Check1.Visible) Then
            Check1.Focus()
        End If
    End Sub

    Public Overrides Sub SetInvisible()
        Check1.Visible = False
        blnIsVisible = False
        Me.TabStop = False
        Check1.Enabled = False
    End Sub

    ''' <summary>
    ''' The Short conversion runs before the lambda, so a non-numeric value throws to the caller.
    ''' Any nonzero value checks the box.
    ''' </summary>
    Public Overrides Sub SetValue(ByVal newValue As Object)
        Dim shortValue As Short = CType(newValue, Short)
        Me.InvokeIfRequired(Sub() Value = shortValue)
    End Sub

    Public Overrides Sub UIIDNotFound()
        MyBase.UIIDNotFound()
        ' The strike-through is applied only when running from the IDE on stream 0.
        If XpaCore.CommonGlobals.IsExecutingFromIDE = True And NavigatorStream = 0 Then
            Check1.Font = New Font(Check1.Font.FontFamily, Check1.Font.Size, FontStyle.Strikeout)
        End If
    End Sub

    ''' <summary>
    ''' Checked reads as 1 and unchecked as 0. On set, every nonzero Short checks the box.
    ''' </summary>
    Public Shadows Property Value() As Short
        Get
            Return Convert.ToInt16(Check1.Checked)
        End Get
        Set(ByVal newValue As Short)
            Check1.Checked = Convert.ToBoolean(newValue)
        End Set
    End Property

    Public Overrides Property Caption() As String Implements ICaption.Caption
        Get
            Return Check1.Text
        End Get
        Set(ByVal value As String)
            Check1.Text = value
        End Set
    End Property

    Private _labelWidthFactor As Double
    ''' <summary>
    ''' Column 0 has an absolute pixel width that depends on the control width. For example, a
    ''' factor of 0.25 on a width of 396 gives Ceiling(99) + 18 = 117 px. The Resize handler repeats
    ''' this calculation.
    ''' </summary>
    Public Property LabelWidthFactor() As Double Implements ILabelWidth.LabelWidthFactor
        Get
            Return _labelWidthFactor
        End Get
        Set(ByVal value As Double)
            _labelWidthFactor = value
            TableLayoutPanel1.ColumnStyles(0).Width = Math.Ceiling(LabelWidthFactor * Me.Size.Width) + 18
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean Implements IEnabled.Enabled
        Get
            Return Check1.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Check1.Enabled = Value
        End Set
    End Property

    Public Property NavigatorStream() As Integer
        Get
            Return m_NavigatorStream
        End Get
        Set(ByVal newValue As Integer)
            m_NavigatorStream = newValue
            ' In the designer, fields on a nonzero stream show a blue caption.
            If Me.DesignMode = True And m_NavigatorStream <> 0 Then
                Check1.ForeColor = Color.Blue
            End If
        End Set
    End Property

    Public ReadOnly Property ProcessChildren() As Boolean Implements IXMLReportable.ProcessChildren
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The field is emitted only when currentNavigatorStream matches; otherwise nothing is
    ''' appended. parentNode must not be the XmlDocument itself, because its OwnerDocument is
    ''' Nothing. The value is written as "True"/"False", not the 0/1 that Copy uses.
    ''' </summary>
    Public Function ToXml(ByVal serializer As FormToXml, ByVal parentNode As Xml.XmlNode, ByVal currentNavigatorStream As Integer, ByVal forcePrint As Boolean) As Xml.XmlNode Implements IXMLReportable.ToXml
        Dim fieldNode As Xml.XmlNode
        Dim itemNode As Xml.XmlNode
        Dim valueNode As Xml.XmlNode

        If currentNavigatorStream = NavigatorStream Then
            'Return the super quick null when we're on the wrong navigator stream
            fieldNode = parentNode.OwnerDocument.CreateNode(Xml.XmlNodeType.Element, "checkbox", String.Empty)
            AddTabIndexAttribute(fieldNode)
            AddEnabledAttribute(fieldNode)
            itemNode = parentNode.OwnerDocument.CreateNode(Xml.XmlNodeType.Element, "label", String.Empty)
            valueNode = parentNode.OwnerDocument.CreateNode(Xml.XmlNodeType.Element, "value", String.Empty)
            itemNode.InnerText = Me.Check1.Text
            valueNode.InnerText = Me.Check1.Checked.ToString
            fieldNode.AppendChild(itemNode)
            fieldNode.AppendChild(valueNode)
            parentNode.AppendChild(fieldNode)
            Return fieldNode
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Keeps the absolute label column in step with the new width.
    ''' </summary>
    Private Sub fldCheckboxField_Resize() Handles Me.Resize
        TableLayoutPanel1.ColumnStyles(0).Width = Math.Ceiling(LabelWidthFactor * Me.Size.Width) + 18
    End Sub
End Class
End Namespace
