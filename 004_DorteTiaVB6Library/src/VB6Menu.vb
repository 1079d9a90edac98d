Imports System.ComponentModel
Imports DorteTia.VB6Library.Events

<System.ComponentModel.ToolboxItem(False)> _
<VB6Object("VB.Menu", IgnoreMembers:="WindowList", DefaultMember:="Enabled")> _
Public Class VB6Menu
    Inherits ToolStripMenuItem
    Implements IVB6Component

#Region "Private member variables"

    ''' <summary>
    ''' Parent set through SetMenuParent. GetMenuParent consults it only after the owner strip's
    ''' user control and form.
    ''' </summary>
    Private m_MenuParent As Object
    Private m_Visible As Boolean = True
    ''' <summary>
    ''' While Caption is "-", this separator stands in the collection in place of the item, and
    ''' its Tag points back here.
    ''' </summary>
    Friend Separator As ToolStripSeparator

#End Region

#Region "Public properties"

    Public Shadows Property Name() As String Implements IVB6Component.Name
        Get
            Return MyBase.Name
        End Get
        Set(ByVal value As String)
            MyBase.Name = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Index() As Int16 Implements IVB6Component.Index
        Get
            Return VB6Utils.GetControlIndex(Me)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Parent() As Object Implements IVB6Component.Parent
        Get
            ' Shadows the ToolStrip Parent with the owning form or user control, or Nothing.
            Return GetMenuParent(Me)
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property NetObject() As Windows.Forms.ToolStripMenuItem
        Get
            Return Me
        End Get
    End Property

#Region "Public methods"

    Friend Sub SetMenuParent(ByVal parent As Object)
        Me.m_MenuParent = parent
    End Sub

#Region "Private methods"

    ' reference to the parent form or Nothing if it can't be retrieved; this uses the m_MenuParent private variable first
    ' and, when it's not available, tries to retrieve the parent from the enclosing menu/menuitem, this would support
    ' the case with VB/Navigate Utility's menu/menuitems added at run time by a user
    Friend Shared Function GetMenuParent(ByVal item As ToolStripItem) As Object
        ' Search order at each level: the owner's user control, the owner's form,
        ' m_MenuParent, then the drop-down's form. After that the search climbs to OwnerItem,
        ' or to the separator's OwnerItem while the item is swapped out. It stops at any item
        ' that isn't a VB6Menu.
        Dim oldOwnerItem As Object = Nothing
        Do
            ' An item with no Owner falls through to the VB6Menu checks.
            If item.Owner Is Nothing Then
            ElseIf TypeOf item.Owner.Parent Is VB6UserControl Then
                Return item.Owner.Parent
            ElseIf item.Owner.FindForm() IsNot Nothing Then
                Return item.Owner.FindForm()
            End If


            Dim vb6Item As VB6Menu = TryCast(item, VB6Menu)
            If vb6Item Is Nothing Then
                Exit Do
            End If

            If vb6Item.m_MenuParent IsNot Nothing Then
                ' returns the form set via the call to SetMenuParent
                Return vb6Item.m_MenuParent
            ElseIf vb6Item.DropDown IsNot Nothing AndAlso vb6Item.DropDown.FindForm() IsNot Nothing Then
                Return vb6Item.DropDown.FindForm()
            End If
            oldOwnerItem = vb6Item.OwnerItem
            If oldOwnerItem Is Nothing AndAlso vb6Item.Separator IsNot Nothing Then
                oldOwnerItem = vb6Item.Separator.OwnerItem
            End If
            item = TryCast(oldOwnerItem, ToolStripItem)
        Loop While item IsNot Nothing
        Dim MainMenu As VB6MainMenu = TryCast(oldOwnerItem, VB6MainMenu)
        If MainMenu IsNot Nothing Then
            Return MainMenu.FindForm()
        End If
        Return Nothing
    End Function

#End Region

#End Region

    <System.ComponentModel.Category("Appearance"), System.ComponentModel.Localizable(True)> _
    Public Overloads Property Visible() As Boolean
        Get
            ' Reads stay correct while the drop-down is closed, which is when MyBase.Visible
            ' reports False.
            Return m_Visible
        End Get
        Set(ByVal Value As Boolean)
            m_Visible = Value
            ' make sure the item is also shown in the parent's DropDown menu/list
            MyBase.Visible = Value
            If Separator IsNot Nothing Then
                ' make sure the separator is also shown in the parent's DropDown menu/list
                Separator.Visible = Value
            End If

            ' update Menu's visibility
            Dim mnu As VB6MainMenu = TryCast(Me.Owner, VB6MainMenu)
            If mnu IsNot Nothing Then
                mnu.UpdateVisible()
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property Caption() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            Value = VBMigrationPartner_Support.FixNullString0(Value)

            ' In VB6, if a menu item is added and then defined as a separator (Caption = "-"), then
            ' the Caption is preserved for the new separator; the opposite is not true because restoring
            ' the Caption doesn't provide the original object reference. Therefore, don't reset the Caption
            ' if a separator is going back to a normal menuitem (or if another kind of change is requested)
            ProcessSeparatorItems(Value)

            ' Set the text of the new menu item
            MyBase.Text = Value
        End Set
    End Property

    Private Sub ProcessSeparatorItems(ByVal newText As String)
        ' Only an exact "-" on a normal item swaps in a separator. "-" on an item that is
        ' already a separator, or other text on a normal item, leaves the collection
        ' unchanged.
        If newText = "-" AndAlso Me.Separator Is Nothing Then
            Separator = New ToolStripSeparator()
            Separator.Tag = Me
            ReplaceMenuItem(Me.Owner.Items, Me, Separator)
        ElseIf newText <> "-" AndAlso Me.Separator IsNot Nothing Then
            ReplaceMenuItem(Separator.Owner.Items, Separator, Me)
            ' The separator is disposed and the field is cleared, so the next "-" creates a
            ' fresh one.
            Functions.DisposeClear(Of ToolStripSeparator)(Separator)
        End If
    End Sub

    Private Sub ReplaceMenuItem(ByVal collection As ToolStripItemCollection, _
        ByVal findItem As ToolStripItem, _
        ByVal replaceItem As ToolStripItem)
        Dim itemIndex As Int32 = collection.IndexOf(findItem)
        If itemIndex >= 0 Then
            ' Inserting before removing keeps the replacement at the original index. If
            ' findItem isn't in the collection, nothing changes.
            collection.Insert(itemIndex, replaceItem)
            collection.Remove(findItem)
        End If
    End Sub

    <System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
    System.ComponentModel.DefaultValue(0)> _
    Public Shadows Property Shortcut() As System.Windows.Forms.Keys
        Get
            ' Keys.None (0) means no shortcut.
            Return MyBase.ShortcutKeys
        End Get
        Set(ByVal Value As System.Windows.Forms.Keys)
            MyBase.ShortcutKeys = Value
        End Set
    End Property


    Private m_NegotiatePosition As Integer = 0
    <VB6Annotation(WarningID:=VB6WarningID.Menu_NegotiatePosition)> _
    <Obsolete("The NegotiatePosition property isn't supported. Assigning any non-zero value to it throws an exception.")> _
    <System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property NegotiatePosition() As Integer
        Get
            Return m_NegotiatePosition
        End Get
        Set(ByVal value As Integer)
            ' Zero is ignored, so once set to a non-zero value the property never returns to
            ' 0.
            If value <> 0 Then
                m_NegotiatePosition = value
            End If
        End Set
    End Property


#End Region

#Region "Public events"

    ''' <summary>
    ''' Shadows the base Click with a VB6EventHandler. MyBase.OnClick still raises the base
    ''' event.
    ''' </summary>
    Public Shadows Event Click As VB6EventHandler

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        If ignoreClickEvent Then
            ' In VB6 a MenuItem deosn't generate a Click event if the DropDown list is opened by
            ' the user; so we introduce a workaround to avoid this generating unwanted Click events
            ' This variable is set to True when the user opens the DropDonw list and the next Click event
            ' on the item must be discarded.
            ignoreClickEvent = False
            Return
        End If
        MyBase.OnClick(e)
        VB6EventDispatcher.Raise(Me, "Click")
    End Sub

    Friend ignoreClickEvent As Boolean
    Protected Overrides Sub OnDropDownOpened(ByVal e As EventArgs)
        ' Opening a drop-down raises the VB6 Click at once and suppresses the OnClick that
        ' follows, so each opening yields a single Click.
        MyBase.OnDropDownOpened(e)
        VB6EventDispatcher.Raise(Me, "Click")
        ignoreClickEvent = True
    End Sub

#End Region

    ''' <summary>
    ''' Only stored. IsInputKey reads it when F1 is pressed.
    ''' </summary>
    Private m_HelpContextID As Integer

    <System.ComponentModel.Category("Behavior"), System.ComponentModel.Localizable(True), System.ComponentModel.DefaultValue(0)> _
    Public Shadows Property HelpContextID() As Integer
        Get
            Return m_HelpContextID
        End Get
        Set(ByVal Value As Integer)
            m_HelpContextID = Value
        End Set
    End Property

    Protected Overrides Function IsInputKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' F1 shows help for HelpContextID, but only when the resolved parent is a VB6Form. A
        ' menu on a user control shows nothing. F1 is never treated as an input key.
        If keyData = Keys.F1 Then
            Dim frm As VB6Form = TryCast(Me.Parent, VB6Form)
            If frm IsNot Nothing Then
                ' call the underlying HTML help file with the help context ID
                VB6Utils.ShowHelp(frm, VB6Methods.App6.HelpFile, IntPtr.Zero, HelpContextID, 0)
            End If

            Return False
        Else
            Return MyBase.IsInputKey(keyData)
        End If
    End Function

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6Menu
        Return VB6Variant.ConvertToType(Of VB6Menu)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6Menu) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6Menu)(obj)
    End Operator

End Class
