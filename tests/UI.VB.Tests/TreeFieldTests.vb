Imports Castle.DynamicProxy
Imports Transformer
Imports Xunit

''' <summary>
''' fldTreeField over an engine made for the test (Castle DynamicProxy) that holds one menu:
''' Contacts (1) with the children Call (3) and Message (4), then Settings (2). As the engine and
''' the window do, each value it accepts comes back to the tree through Itree.UiidValue.
''' </summary>
Public Class TreeFieldTests

    ''' <summary>
    ''' The engine keys each value by one of these prefixes plus the record number, so the label of
    ''' record 1 is stored under "MENU_STRING1".
    ''' </summary>
    Private Const Enabled = "MENU_ENABLED", Label = "MENU_STRING", Child = "MENU_CHILD", Sibling = "MENU_NEXT"

    ''' <summary>
    ''' A Child value of 0 means no children, and the sibling chains are circular (1 to 2 to 1, 3 to
    ''' 4 to 3), so seeing exactly two nodes at each level shows the tree stops where a chain
    ''' returns to its start.
    ''' </summary>
    Private ReadOnly _values As New Dictionary(Of String, Object) From {
        {Label & 1, "Contacts"}, {Child & 1, 3}, {Sibling & 1, 2},
        {Label & 2, "Settings"}, {Child & 2, 0}, {Sibling & 2, 1},
        {Label & 3, "Call"}, {Child & 3, 0}, {Sibling & 3, 4},
        {Label & 4, "Message"}, {Child & 4, 0}, {Sibling & 4, 3},
        {Enabled & 1, 1}, {Enabled & 2, 1}, {Enabled & 3, 1}, {Enabled & 4, 1}}

    ''' <summary>
    ''' Each test sets this before loading the tree, because Engine.Intercept pushes every accepted
    ''' value back through it and would fail on Nothing.
    ''' </summary>
    Private _tree As Itree

    <Fact>
    Public Sub TreeListsTheMenuAndDeselectAllTurnsEveryItemOffInTheEngine()
        ' Every Itransformer call goes to Engine.Intercept, which throws on any member it does not
        ' name, so the test also fails if the tree uses any other engine call.
        Dim engine = New ProxyGenerator().CreateInterfaceProxyWithoutTarget(Of Itransformer)(New Engine(Me))
        ' Set before the field is created and loaded, since the field reads the engine from this
        ' global.
        SetGlobal("TransformerInterface", engine)
        Using window As New Global.UI.frmMain(), field As New Global.UI.fldTreeField() With {
                .CheckBoxUiid = Enabled, .LabelUiid = Label, .ChildUiid = Child, .NextUiid = Sibling}
            SetGlobal("frmMain", window)
            _tree = field
            _tree.LoadTree()
            ' Loading twice and then expecting only two top-level nodes checks that a reload
            ' replaces the nodes rather than adding to them.
            _tree.LoadTree()    ' a page loads its fields again on Revert

            Dim view = DirectCast(field.Controls.Find("TreeView1", True).Single(), TreeView)
            Assert.Equal({"Contacts", "Settings"}, view.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            Assert.Equal({"Call", "Message"}, view.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))

            ' The expected values show that deselecting writes 0 through SetValueByUIID for all
            ' four records, children included, and not only for the top-level items.
            field.cmdDeselectAll.PerformClick()
            Assert.Equal({0, 0, 0, 0}, {1, 2, 3, 4}.Select(Function(r) CInt(_values(Enabled & r))))
            Assert.False(view.Nodes(0).Checked)
            ' Whatever the field does with the window during the click, the silent flag is
            ' expected to be off once it has finished.
            Assert.False(window.SilentMode)
        End Using
    End Sub

    <Fact>
    Public Sub ALabelEditEndedWithoutAChangeLeavesTheLabel()
        ' Only the engine global is set here, because this test loads the tree without creating a
        ' main window.
        SetGlobal("TransformerInterface", New ProxyGenerator().CreateInterfaceProxyWithoutTarget(Of Itransformer)(New Engine(Me)))
        Using field As New Global.UI.fldTreeField() With {.CheckBoxUiid = Enabled, .LabelUiid = Label, .ChildUiid = Child, .NextUiid = Sibling}
            _tree = field
            _tree.LoadTree()
            Dim view = DirectCast(field.Controls.Find("TreeView1", True).Single(), TreeView)
            ' Settings is record 2, so an edit that wrongly wrote a value would change the
            ' "MENU_STRING2" entry checked below.
            view.SelectedNode = view.Nodes(1)

            ' An edit ended or cancelled with the text untouched comes with no label.
            GetType(TreeView).GetMethod("OnAfterLabelEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(view, {New NodeLabelEditEventArgs(view.Nodes(1))})
            ' The stored label is unchanged, so the edit with no label wrote nothing to the
            ' engine.
            Assert.Equal("Settings", _values(Label & 2))
        End Using
    End Sub

    ''' <summary>The core's globals (modProjectGlobals, a Friend class of UI.Core) that the fields read.</summary>
    Private Shared Sub SetGlobal(name As String, value As Object)
        ' Static with both Public and NonPublic finds the field whatever its access; the
        ' one-argument GetType returns Nothing for an unknown type name, so a wrong name fails
        ' here.
        GetType(Global.UI.frmMain).Assembly.GetType("UI.modProjectGlobals").GetField(name, Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).SetValue(Nothing, value)
    End Sub

    Private Class Engine
        Implements IInterceptor
        Private ReadOnly _test As TreeFieldTests

        Sub New(test As TreeFieldTests)
            _test = test
        End Sub

        ''' <summary>
        ''' The argument order follows the engine's calls: GetValueByUIID(uiid, record) and
        ''' SetValueByUIID(uiid, value, record); SetValueByUIID("MENU_ENABLED", 0, 3), for example,
        ''' stores 0 under "MENU_ENABLED3".
        ''' </summary>
        Public Sub Intercept(invocation As IInvocation) Implements IInterceptor.Intercept
            Dim args = invocation.Arguments
            Select Case invocation.Method.Name
                Case "GetValueByUIID"
                    invocation.ReturnValue = _test._values(CStr(args(0)) & CInt(args(1)))
                Case "GetEnabledDisabledByUIID"
                    ' Every item is reported enabled, so every checkbox can be changed.
                    invocation.ReturnValue = True
                Case "SetValueByUIID"
                    _test._values(CStr(args(0)) & CInt(args(2))) = CInt(args(1))
                    ' The accepted value is echoed back to the tree, as the engine and window do,
                    ' so the tree's nodes follow the engine's table.
                    _test._tree.UiidValue(CStr(args(0)), CInt(args(2))) = CInt(args(1))
                    invocation.ReturnValue = True
                Case Else
                    Throw New NotSupportedException(invocation.Method.Name)
            End Select
        End Sub
    End Class

End Class
