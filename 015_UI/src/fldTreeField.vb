Imports System.Windows.Forms
Imports System.Xml
Imports XpaCore
Imports Garteno.Utilities

Namespace UI
<System.ComponentModel.ToolboxItem(True)> _
Friend Class fldTreeField
    Inherits fldBaseField
    Implements Itree, IXMLReportable

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private mstrCheckBoxUiid As String = "Undefined"
    Private mstrLabelUiid As String = "Undefined"
    Private mstrParentUiid As String = "Undefined"
    Private mstrChildUiid As String = "Undefined"
    Private mstrNextUiid As String = "Undefined"
    Private mstrPrevUiid As String = "Undefined"
    Private mstrHelpID As String = "Undefined"
    Private mblnSelectAllButton As Boolean = False
    Private mblnDeselectAllButton As Boolean = False
#Region "IField Overrides"
    ''' <summary>
    ''' Validation prompts raised during one user check, kept sorted and without duplicates.
    ''' </summary>
    Private _childValMessages As New SortedSet(Of String)
    Public Property CheckBoxUiid() As String
        Get
            Return mstrCheckBoxUiid
        End Get
        Set(ByVal value As String)
            mstrCheckBoxUiid = value
        End Set
    End Property

    Public Property LabelUiid() As String
        Get
            Return mstrLabelUiid
        End Get
        Set(ByVal value As String)
            mstrLabelUiid = value
        End Set
    End Property
    Public Property ParentUiid() As String
        Get
            Return mstrParentUiid
        End Get
        Set(ByVal value As String)
            mstrParentUiid = value
        End Set
    End Property
    Public Property ChildUiid() As String
        Get
            Return mstrChildUiid
        End Get
        Set(ByVal value As String)
            mstrChildUiid = value
        End Set
    End Property
    Public Property NextUiid() As String
        Get
            Return mstrNextUiid
        End Get
        Set(ByVal value As String)
            mstrNextUiid = value
        End Set
    End Property
    Public Property PreviousUiid() As String
        Get
            Return mstrPrevUiid
        End Get
        Set(ByVal value As String)
            mstrPrevUiid = value
        End Set
    End Property
    Public Property SelectAllButton() As Boolean
        Get
            Return mblnSelectAllButton
        End Get
        Set(ByVal Value As Boolean)
            mblnSelectAllButton = Value
        End Set
    End Property
    Public Property DeselectAllButton() As Boolean
        Get
            Return mblnDeselectAllButton
        End Get
        Set(ByVal Value As Boolean)
            mblnDeselectAllButton = Value
        End Set
    End Property
    Public Property HelpID() As String
        Get
            Return mstrHelpID
        End Get
        Set(ByVal Value As String)
            mstrHelpID = Value
        End Set
    End Property
    Private Sub cmdDeselectAll_Click() Handles cmdDeselectAll.Click
        ' Silent mode covers the whole bulk change and is then set to False, not restored to its
        ' prior value.
        modProjectGlobals.frmMain.SilentMode = True
        SetAllItemsState(False)
        modProjectGlobals.frmMain.SilentMode = False
    End Sub
    Private Sub cmdSelectAll_Click() Handles cmdSelectAll.Click
        modProjectGlobals.frmMain.SilentMode = True
        SetAllItemsState(True)
        modProjectGlobals.frmMain.SilentMode = False
    End Sub
    Public Overrides Function GetEnabled() As Boolean
        Return TreeView1.Enabled
    End Function

    Public Overrides Function GetName() As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' Tag holds the record number. With no selection this returns 1, the record ReadNodes starts
    ''' from by default.
    ''' </summary>
    Public Overrides Function GetRecordNr() As Integer
        If Not TreeView1.SelectedNode Is Nothing Then
            Return TreeView1.SelectedNode.Tag
        End If
        Return 1
    End Function

    Public Overrides Function GetUIID() As String
        Return mstrCheckBoxUiid
    End Function

    Public Overrides Function GetValue() As Object
        Return Convert.ToInt32(GetSelectedNode().Checked)
    End Function
    ''' <summary>
    ''' With no selection this falls back to TopNode, the first visible node.
    ''' </summary>
    Private Function GetSelectedNode() As TreeNode
        If TreeView1.SelectedNode IsNot Nothing Then
            Return TreeView1.SelectedNode
        End If

        Return TreeView1.TopNode
    End Function
    Public Overrides Function GetVisible() As Boolean
        Return TreeView1.Visible
    End Function

    Public Overrides Sub SetDisabled()
        With TreeView1
            .Visible = True
            .Enabled = False
        End With
        TabStop = False
    End Sub

    Public Overrides Sub SetEnabled()
        With TreeView1
            .Visible = True
            .Enabled = True
        End With
        TabStop = True
    End Sub

    Public Overrides Sub SetFocus()
        With TreeView1
            If .Visible And .Enabled Then
                .Focus()
            End If
        End With
    End Sub

    Public Overrides Sub SetInvisible()
        With TreeView1
            .Visible = False
            .Enabled = False
        End With
        TabStop = False
    End Sub

    Public Overrides Sub SetName(ByVal newName As String)
    End Sub

    Public Overrides Sub SetRecordNumber(ByVal newRecordNumber As Integer)
    End Sub

    Public Overrides Sub SetUIID(ByVal uiid As String)

    End Sub

    Public Overrides Sub SetValue(ByVal Value As Object)
        Dim newCheck As Boolean = Convert.ToBoolean(Value)
        Dim tempCheck As Boolean = TreeView1.SelectedNode.Checked
        Me.InvokeIfRequired(Sub() TreeView1.SelectedNode.Checked = newCheck)

        ' tempCheck holds the state before the change so CascadeToggle can tell whether ancestors
        ' need updating. A selected node is required here.
        CascadeToggle(TreeView1.SelectedNode, tempCheck)
    End Sub

    Public Overrides Sub UIIDNotFound()
        MyBase.UIIDNotFound()
    End Sub

#End Region


#Region "Itree Overrides"

    ''' <summary>
    ''' Maps record number to its tree node for lookups by record.
    ''' </summary>
    Private _allNodes As New Dictionary(Of Int32, TreeNode)

    Private Sub LoadTree() Implements Itree.LoadTree
        TreeView1.Nodes.Clear()
        _allNodes.Clear()

        TreeView1.Enabled = False
        ReadNodes()
        TreeView1.Enabled = True
    End Sub

    Private Property UiidProperty(ByVal strUIID As String) As Boolean Implements Itree.UiidProperty
        Get
            ' An unmatched UIID returns False, the Boolean default.
            Select Case strUIID
                Case mstrCheckBoxUiid
                    Return TreeView1.Enabled
                Case mstrLabelUiid
                    Return TreeView1.LabelEdit
            End Select
        End Get
        Set(ByVal blnNewValue As Boolean)
            Select Case strUIID
                Case mstrCheckBoxUiid
                    TreeView1.Enabled = blnNewValue
                Case mstrLabelUiid
                    TreeView1.LabelEdit = blnNewValue
            End Select
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Private ReadOnly Property UiidList() As String Implements Itree.UiidList
        Get
            ' Both UIIDs joined with a pipe character.
            Return mstrCheckBoxUiid & "|" & mstrLabelUiid
        End Get
    End Property

    Private Property UiidValue(ByVal strUIID As String, ByVal lngRec As Integer) As Object Implements Itree.UiidValue
        Get
            Dim node As TreeNode = GetNodeByIndex(lngRec)
            If Not node Is Nothing Then
                Select Case strUIID
                    Case mstrCheckBoxUiid
                        Return Convert.ToInt32(node.Checked)
                    Case mstrLabelUiid
                        Return node.Text
                End Select
            End If

            ' Returned for an unknown record number or a UIID that is neither checkbox nor label.
            Return Nothing
        End Get
        Set(ByVal newVal As Object)
            Dim node As TreeNode = GetNodeByIndex(lngRec)
            If Not node Is Nothing Then
                Select Case strUIID
                    Case mstrCheckBoxUiid
                        TransformerInterface.GetEnabledDisabledByUIID(mstrCheckBoxUiid, lngRec)
                        node.Checked = Convert.ToBoolean(newVal)
                    Case mstrLabelUiid
                        node.Text = newVal
                End Select
            End If
        End Set
    End Property
    Private Sub TreeView1_AfterLabelEdit(ByVal sender As Object, ByVal args As NodeLabelEditEventArgs) Handles TreeView1.AfterLabelEdit
        Dim strOldText As String = String.Empty
        Dim nodTemp As TreeNode = GetSelectedNode()
        Dim lngSelectedRecord As Integer = nodTemp.Tag

        strOldText = TransformerInterface.GetValueByUIID(mstrLabelUiid, lngSelectedRecord)

        ' The record is written only when the text differs. A rejected write cancels the edit so
        ' the label reverts.
        If args.Label IsNot Nothing AndAlso String.Compare(args.Label, strOldText) <> 0 Then
            If Not TransformerInterface.SetValueByUIID(mstrLabelUiid, args.Label, lngSelectedRecord, False, False, True) Then
                args.CancelEdit = True
            End If
        End If
    End Sub
#End Region

#Region "Helper Methods"
    ''' <summary>
    ''' Captions are reassigned from resources on every paint, which overrides the designer text.
    ''' </summary>
    Private Sub UserControl_Paint() Handles MyBase.Paint
        cmdSelectAll.Text = TerminalSupportSoftwareResources.Properties.Resources.SelectAll
        cmdDeselectAll.Text = TerminalSupportSoftwareResources.Properties.Resources.DeSelectAll
        ExpandAllButton.Text = TerminalSupportSoftwareResources.Properties.Resources.ExpandAll
        CollapseAllButton.Text = TerminalSupportSoftwareResources.Properties.Resources.CollapseAll
    End Sub

    Private Function GetNodeByIndex(ByVal lngIndex As Integer) As TreeNode
        If _allNodes.ContainsKey(lngIndex) Then
            Return _allNodes.Item(lngIndex)
        End If
        Return Nothing
    End Function

    Private Sub SetChildItemState(ByVal node As TreeNode, ByVal checked As dsdbm_enable_t)
        Dim oSubNode As TreeNode = Nothing

        For Each oSubNode In node.Nodes
            ' OrElse skips the write when the child already holds the state. The subtree is
            ' followed only if the child holds or accepted the new state, so a rejected child
            ' keeps its own descendants.
            If checked = CInt(TransformerInterface.GetValueByUIID(mstrCheckBoxUiid, CInt(oSubNode.Tag))) OrElse TransformerInterface.SetValueByUIID(mstrCheckBoxUiid, checked, CInt(oSubNode.Tag), False, False, True) Then
                SetChildItemState(oSubNode, checked)
            End If
        Next

        ' After the children are processed, the parent's record is recomputed: DSDBM_DISABLED if every
        ' child is unchecked, otherwise DSDBM_ENABLED.
        If node.Nodes.Count Then
            If AllChildrenAreUnChecked(node) Then
                TransformerInterface.SetValueByUIID(mstrCheckBoxUiid, dsdbm_enable_t.DSDBM_DISABLED, CInt(node.Tag), False, False, True)
            Else
                TransformerInterface.SetValueByUIID(mstrCheckBoxUiid, dsdbm_enable_t.DSDBM_ENABLED, CInt(node.Tag), False, False, True)
            End If
        End If
    End Sub

    Private Sub TreeView1_BeforeCheck(ByVal sender As Object, ByVal args As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView1.BeforeCheck
        Dim blnSilentMode As Boolean
        Dim boolState As Boolean

        If args.Action = TreeViewAction.ByKeyboard Or args.Action = TreeViewAction.ByMouse Then
            blnSilentMode = modProjectGlobals.frmMain.SilentMode
            ' For a node with children, silent mode is set and each validation prompt is collected
            ' by ValidationMessageHandler instead of being shown one by one.
            If args.Node.Nodes.Count Then
                modProjectGlobals.frmMain.SilentMode = True
            End If
            _childValMessages.Clear()
            AddHandler TransformerInterface.MsgBox, AddressOf ValidationMessageHandler

            boolState = args.Node.Checked
            UserLog.LogInfo("Changing menu item '{0}' to '{1}'.", args.Node.Text, If(boolState, "Unchecked", "Checked"))

            ' Convert.ToInt32 gives 1 for True and 0 for False, not -1 as CInt would.
            If TransformerInterface.SetValueByUIID(mstrCheckBoxUiid, Convert.ToInt32(Not args.Node.Checked), CInt(args.Node.Tag), False, False, True) Then
                CascadeToggle(args.Node, boolState) 'recursive process           
            End If

            ' Cancelling always stops the view's own toggle, so the box changes only if the record
            ' update above changed node.Checked. Programmatic sets of Checked arrive with
            ' TreeViewAction.Unknown, skip this handler and do not recurse.
            args.Cancel = True

            ' The handler is removed and SilentMode restored before OnMsgBox below, so the summary
            ' message is shown rather than captured into _childValMessages.
            RemoveHandler TransformerInterface.MsgBox, AddressOf ValidationMessageHandler

            If args.Node.Nodes.Count Then
                modProjectGlobals.frmMain.SilentMode = blnSilentMode
                Dim message = TerminalSupportSoftwareResources.Properties.Resources.CouldNotChangeStateOfThisItemDueToChildrensValidations
                ' The set drops duplicates, so three children failing with the same prompt count
                ' as one message and that prompt is shown verbatim. Two or more distinct prompts
                ' fall back to the generic text.
                If _childValMessages.Count = 1 Then
                    message = _childValMessages(0)
                End If
                ' boolState holds the state before the click, so equality here means the item did
                ' not change.
                If boolState = args.Node.Checked Then 'validation in the children reverted the state
                    TransformerInterface.OnMsgBox(message, MsgBoxStyle.Exclamation, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Children are always pushed to the node's current state. Ancestors are touched only when the
    ''' state really changed from initialState.
    ''' </summary>
    Private Sub CascadeToggle(ByVal node As TreeNode, ByVal initialState As Boolean)
        Dim targetState As dsdbm_enable_t
        targetState = If(node.Checked, dsdbm_enable_t.DSDBM_ENABLED, dsdbm_enable_t.DSDBM_DISABLED)

        SetChildItemState(node, targetState)
        If initialState <> node.Checked Then
            If node.Checked Then
                SetParentItemState(node, dsdbm_enable_t.DSDBM_ENABLED)
            Else
                UncheckUneededAncestors(node)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Climbs only while every child of the ancestor is unchecked. For A &gt; B &gt; C, unchecking
    ''' C clears B when C was B's only checked child, but stops at A if A still has another checked
    ''' child.
    ''' </summary>
    Private Sub UncheckUneededAncestors(ByVal node As TreeNode)
        Dim currentNode As TreeNode
        currentNode = node.Parent
        While Not currentNode Is Nothing
            If AllChildrenAreUnChecked(currentNode) Then
                'uncheck node
                If TransformerInterface.SetValueByUIID(mstrCheckBoxUiid, dsdbm_enable_t.DSDBM_DISABLED, CInt(currentNode.Tag), False, False, True) Then
                    currentNode.Checked = False
                End If
                currentNode = currentNode.Parent
            Else
                currentNode = Nothing
            End If
        End While
    End Sub
    ''' <summary>
    ''' Every ancestor up to the root is written. A rejected write leaves that box as it is, but the
    ''' climb still continues upward.
    ''' </summary>
    Private Sub SetParentItemState(ByVal node As TreeNode, ByVal checked As dsdbm_enable_t)
        Dim oParent As TreeNode = node.Parent
        While Not oParent Is Nothing
            If TransformerInterface.SetValueByUIID(mstrCheckBoxUiid, checked, CInt(oParent.Tag), False, False, True) Then
                oParent.Checked = (checked = dsdbm_enable_t.DSDBM_ENABLED)
            End If
            oParent = oParent.Parent

        End While
    End Sub

    Private Function AllChildrenAreUnChecked(ByVal node As TreeNode) As Boolean
        ' All returns True for an empty collection, so a node without children counts as all
        ' unchecked.
        Return node.Nodes.Cast(Of TreeNode).All(Function(n) Not (n.Checked))
    End Function

    ''' <summary>
    ''' Siblings form a ring through NextUiid. The loop ends when the next link returns to the
    ''' level's first record. With 1 -&gt; 2 -&gt; 3 -&gt; 1, three nodes are read. A child link of
    ''' 0 means no children. If the chain never returns to the start record, the loop does not end.
    ''' </summary>
    Private Sub ReadNodes(Optional ByVal lngCurrent As Integer = 1, Optional ByVal parentNode As TreeNode = Nothing)
        Dim strLabel As String = String.Empty
        Dim lngStartPosition As Integer
        Dim blnEnabled As Boolean
        Dim blnChecked As Boolean
        Dim lngTemp As Integer
        lngStartPosition = lngCurrent
        Dim newNode As TreeNode

        Do
            strLabel = TransformerInterface.GetValueByUIID(mstrLabelUiid, lngCurrent)
            blnEnabled = TransformerInterface.GetEnabledDisabledByUIID(mstrCheckBoxUiid, lngCurrent)
            blnChecked = Convert.ToBoolean(TransformerInterface.GetValueByUIID(mstrCheckBoxUiid, lngCurrent))

            newNode = AddNode(parentNode, lngCurrent, strLabel, blnEnabled, blnChecked)

            lngTemp = TransformerInterface.GetValueByUIID(mstrChildUiid, lngCurrent)
            If lngTemp <> 0 Then ReadNodes(lngTemp, newNode)
            lngCurrent = CInt(TransformerInterface.GetValueByUIID(mstrNextUiid, lngCurrent))
        Loop Until lngCurrent = lngStartPosition

    End Sub
    Private Function AddNode(ByVal parentNode As TreeNode, ByVal lngRec As Integer, ByVal strLabel As String, ByVal blnEnabled As Boolean, ByVal checked As Boolean) As TreeNode
        Dim strNodeKey As String = "record:" & lngRec
        Dim newChild As TreeNode = Nothing
        If Not parentNode Is Nothing Then
            newChild = parentNode.Nodes.Add(strNodeKey, strLabel)
        Else
            newChild = TreeView1.Nodes.Add(strNodeKey, strLabel)
        End If

        ' Each record number may appear once in a tree. Dictionary.Add throws ArgumentException on a repeat.
        _allNodes.Add(lngRec, newChild)
        newChild.Tag = lngRec
        newChild.Checked = checked
        If Not blnEnabled Then
            newChild.ForeColor = Color.Gray
        End If
        Return newChild
    End Function

    ''' <summary>
    ''' Only root nodes are handled here. Their subtrees follow through SetChildItemState.
    ''' </summary>
    Private Sub SetAllItemsState(ByVal enabled As Boolean)
        Dim state As dsdbm_enable_t
        state = If(enabled, dsdbm_enable_t.DSDBM_ENABLED, dsdbm_enable_t.DSDBM_DISABLED)

        Dim oNode As TreeNode
        For Each oNode In TreeView1.Nodes
            If state = CInt(TransformerInterface.GetValueByUIID(mstrCheckBoxUiid, CInt(oNode.Tag))) OrElse TransformerInterface.SetValueByUIID(mstrCheckBoxUiid, state, CInt(oNode.Tag), False, False, True) Then
                SetChildItemState(oNode, state)
            End If
        Next

    End Sub
#End Region

    ReadOnly Property ProcessChildren() As Boolean Implements IXMLReportable.ProcessChildren
        Get
            Return False
        End Get
    End Property

    Public Function ToXml(ByVal serializer As FormToXml, ByVal parentNode As System.Xml.XmlNode, ByVal currentNavigatorStream As Integer, ByVal forcePrint As Boolean) As System.Xml.XmlNode Implements IXMLReportable.ToXml

        ' For another navigator stream nothing is added and the parent is returned unchanged.
        If currentNavigatorStream <> Me.GetNavigatorStream Then
            Return parentNode
        End If

        Dim attr As XmlAttribute
        Dim node As XmlNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "tree", String.Empty)     'create a blank node for the element
        attr = node.OwnerDocument.CreateAttribute("index")                                          'create the index attribute 
        attr.Value = Me.TabIndex.ToString                                                           'set the value of the attribute
        node.Attributes.Append(attr)
        attr = node.OwnerDocument.CreateAttribute("enabled")                                        'create the enabled attribute 
        attr.Value = Me.Enabled.ToString                                                            'set the value of the attribute
        node.Attributes.Append(attr)
        WalkTree(TreeView1.Nodes, node)
        parentNode.AppendChild(node)
        Return node
    End Function
    ''' <summary>
    ''' Mirrors the hierarchy. Each node element carries a selected attribute and a label child,
    ''' with child node elements nested after the label.
    ''' </summary>
    Private Sub WalkTree(ByVal nodes As TreeNodeCollection, ByVal parentNode As XmlNode)
        For Each node As TreeNode In nodes
            Dim newlabel As XmlNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "node", String.Empty)
            Dim ar As XmlAttribute = parentNode.OwnerDocument.CreateAttribute("selected")
            ar.Value = node.Checked.ToString
            newlabel.Attributes.Append(ar)
            Dim lab As XmlNode = parentNode.OwnerDocument.CreateNode(XmlNodeType.Element, "label", String.Empty)
            lab.InnerText = node.Text
            newlabel.AppendChild(lab)
            parentNode.AppendChild(newlabel)
            WalkTree(node.Nodes, newlabel)
        Next
    End Sub

    Private Sub TreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        ' Equality means Control alone. Ctrl+Shift+click does not qualify.
        If e.Button = MouseButtons.Left AndAlso Control.ModifierKeys = Keys.Control Then
            RaiseDisplayUiidEvent(Me, New Garteno.Utilities.EventArgs(Of String())(New String() {e.Node.Text, CheckBoxUiid}))
        End If
    End Sub

    Private Sub ExpandAllButton_Click(sender As System.Object, e As System.EventArgs) Handles ExpandAllButton.Click
        Dim selectedNode As TreeNode = TreeView1.SelectedNode
        TreeView1.ExpandAll()
        If selectedNode IsNot Nothing Then
            selectedNode.EnsureVisible() ' Just in case selectedNode is much further down
            TreeView1.SelectedNode = selectedNode
        Else
            TreeView1.Nodes(0).EnsureVisible()
        End If
        TreeView1.Select()
    End Sub

    Private Sub CollapseAllButton_Click(sender As System.Object, e As System.EventArgs) Handles CollapseAllButton.Click
        Dim selectedNode As TreeNode = TreeView1.SelectedNode
        TreeView1.CollapseAll()
        If selectedNode IsNot Nothing Then
            ' After collapsing, only roots are visible, so the selection moves up to the root of
            ' the previously selected node.
            While selectedNode.Parent IsNot Nothing
                selectedNode = selectedNode.Parent
            End While
            TreeView1.SelectedNode = selectedNode
        End If
        TreeView1.Select()
    End Sub

    Private Sub ValidationMessageHandler(ByVal Prompt As String, ByVal Buttons As MsgBoxStyle, ByRef Answer As MsgBoxResult)
        _childValMessages.Add(Prompt)
    End Sub

End Class
End Namespace
