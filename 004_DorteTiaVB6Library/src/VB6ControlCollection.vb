Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Windows.Forms


''' <summary>
''' Implements the Controls collection of a container
''' </summary>
Public Class VB6ControlCollection
    Implements IEnumerable(Of Object)

    ''' <summary>
    ''' The control whose tree every call walks. Nothing is cached, so the results always reflect
    ''' the controls as they are at call time.
    ''' </summary>
    Friend ReadOnly Parent As Control

    Friend Sub New(parentControl As Control)
        Me.Parent = parentControl
    End Sub

    ' return the list of controls
    Private Function GetControls() As List(Of Object)
        ' Each call rebuilds the whole list. Item(i) inside a loop therefore re-walks the tree on
        ' every access.
        Return GetControls(Parent)
    End Function

    ''' <summary>
    ''' Output order is each control followed by its descendants, then the form's Components6, then
    ''' the menu items. Indexes passed to Item and Remove refer to this order.
    ''' </summary>
    Private Function GetControls(parentControl As Control) As List(Of Object)
        Dim resultList As New List(Of Object)

        ' first iterate over the controls collection
        For Each ctrl As Control In parentControl.Controls

            ' skip the .NET ToolStrip, StatusStrip and ListView control hosted in cosClientArea
            If TypeOf ctrl Is StatusStrip OrElse TypeOf ctrl Is ListView OrElse TypeOf ctrl Is ToolStrip Then
                ' "_Control" is 8 characters, so Length > 8 leaves a non-empty base name, e.g.
                ' "Toolbar1_Control" becomes "Toolbar1". The control is skipped only when a
                ' sibling with that base name exists in the same parent.
                If ctrl.Name.Length > 8 AndAlso ctrl.Name.EndsWith("_Control") Then
                    Dim name As String = ctrl.Name.Remove(ctrl.Name.Length - 8)
                    If parentControl.Controls(name) IsNot Nothing Then
                        ' skip this control
                        Continue For
                    End If
                End If
            End If

            ' ignore the automatic MdiClient and the automatic TabPage
            If TypeOf ctrl IsNot MdiClient AndAlso TypeOf ctrl IsNot TabPage Then
                ' add the result item
                resultList.Add(ctrl)
            End If

            ' The IVB6HasChildControls check wins over the container check. Its children are added
            ' as returned and are not walked further.
            If TypeOf ctrl Is IVB6HasChildControls Then
                ' if the control has a child control, then add them, too
                Dim children As IEnumerable(Of Object) = DirectCast(ctrl, IVB6HasChildControls).GetContainedControls()
                If children IsNot Nothing Then
                    resultList.AddRange(children)
                End If
            ElseIf TypeOf ctrl Is IVB6ControlContainer AndAlso TypeOf ctrl IsNot VB6UserControl Then
                ' ignore VB6UserControls
                ' if the control is a container, then enumerate its child controls
                resultList.AddRange(GetControls(ctrl))
            ElseIf TypeOf ctrl Is TabPage Then
                ' iterate over tabpage controls
                resultList.AddRange(GetControls(ctrl))
            End If
        Next

        ' Components and menus are only added when enumerating a form. A nested container's list
        ' holds controls only.
        Dim parentForm As VB6Form = TryCast(parentControl, VB6Form)
        If parentForm IsNot Nothing Then
            ' now enumerate the components6 collection
            For Each comp As Object In parentForm.Components6
                resultList.Add(comp)
            Next

            ' finally, enumerate menus
            Dim mainmenu As VB6MainMenu = TryCast(parentForm.MainMenuStrip, VB6MainMenu)
            If mainmenu IsNot Nothing Then
                ' The menu strip may already be in the list as a control. It is replaced by its
                ' flattened items, and Remove does nothing if it is absent.
                resultList.Remove(mainmenu)
                resultList.AddRange(GetMenuItems(mainmenu))
            End If

        End If

        Return resultList
    End Function

    ''' <summary>
    ''' Depth-first pre-order, where each item precedes its sub-items. Every item is listed, but
    ''' only VB6Menu items are descended into.
    ''' </summary>
    Private Function GetMenuItems(mainMenu As VB6MainMenu) As List(Of Object)
        Dim menus As New List(Of Object)
        For Each comp As Object In mainMenu.Items
            menus.Add(comp)
            If TypeOf comp Is VB6Menu Then
                menus.AddRange(GetMenuItems(DirectCast(comp, VB6Menu)))
            End If
        Next
        Return menus
    End Function

    Private Function GetMenuItems(subMenu As VB6Menu) As List(Of Object)
        Dim menus As New List(Of Object)
        For Each comp As Object In subMenu.DropDownItems
            menus.Add(comp)
            If TypeOf comp Is VB6Menu Then
                menus.AddRange(GetMenuItems(DirectCast(comp, VB6Menu)))
            End If
        Next
        Return menus
    End Function

    ''' <summary>
    ''' Linear scan in collection order, and the first match wins. Objects that are neither Control
    ''' nor IVB6Component can never be found by name.
    ''' </summary>
    Private Function GetControlByName(name As String) As Object
        For Each c As Object In GetControls()
            If TypeOf c Is Control Then
                If DirectCast(c, Control).Name = name Then Return c
            ElseIf TypeOf c Is IVB6Component Then
                If DirectCast(c, IVB6Component).Name = name Then Return c
            End If
        Next
        Return Nothing
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator 'Return enumerator for class
        Return GetEnumerator1()
    End Function

    ''' <summary>
    ''' Enumerates a fresh list, so adding or removing controls inside a For Each does not
    ''' invalidate the enumerator.
    ''' </summary>
    Private Function GetEnumerator1() As IEnumerator(Of Object) Implements IEnumerable(Of Object).GetEnumerator 'Return enumerator for class
        Return GetControls().GetEnumerator
    End Function

    ''' <summary>
    ''' Returns the number of controls in the collection
    ''' </summary>
    ''' <remarks>
    ''' This function counts the form's menus and other
    ''' visible and non-visible components hosted in the form,
    ''' like a VB6Timer or ole container
    ''' </remarks>
    Public ReadOnly Property Count() As Integer
        Get
            Return GetControls.Count
        End Get
    End Property

    ''' <summary>
    ''' Creates a .NET control and adds it to the collection
    ''' </summary>
    ''' <param name="ctrl">The control to add</param>
    ''' <remarks>
    ''' This code is called when the user leaves the control or facade and
    ''' when the Controls.Add method is called from code.
    ''' </remarks>
    Public Sub Add(ctrl As Control)
        ' No duplicate-name check here, unlike the string overload.
        Parent.Controls.Add(ctrl)
    End Sub

    ''' <summary>
    ''' Creates a lightweight control or a component and adds it to the parent form
    ''' </summary>
    ''' <param name="typeName">The name of the control type to add (e.g. VB.PictureBox)</param>
    ''' <param name="name">The name to assign to the control</param>
    ''' <param name="container">Can be used to specify a control container to add</param>
    Public Function Add(typeName As String, name As String, Optional container As Control = Nothing) As Component
        ' get the type of the control to add
        Dim ctrlType As Type = Functions.ConvertTypeNameToNetType(typeName, Nothing, False)
        ' raise an error if the type can't be resolved
        If ctrlType Is Nothing Then
            Err.Raise(711, , String.Format("Invalid class string.{0}Looking for object with ProgID:{1}", vbCrLf, typeName))
        ElseIf GetControlByName(name) IsNot Nothing Then
            ' Uniqueness is checked against the whole flattened list, including nested controls,
            ' components and menus.
            Err.Raise(727, , String.Format("There is already a control with the name '{0}'", name))
        End If

        ' create the new instance
        Dim ctrl As IVB6Component = TryCast(Activator.CreateInstance(ctrlType, False), IVB6Component)
        ' The resolved type needs a public parameterless constructor, because nonPublic is False.
        ' It must also implement IVB6Component, otherwise ctrl is Nothing.
        Dim winCtrl As Control = TryCast(ctrl, Control)

        ' start initialization
        If TypeOf ctrl Is ISupportInitialize Then DirectCast(ctrl, ISupportInitialize).BeginInit()
        ' set the name property
        ctrl.Name = name
        If winCtrl Is Nothing Then
            ' this could be a menu or a control, set the parent property
            If TypeOf ctrl Is IVB6HasParentForm Then DirectCast(ctrl, IVB6HasParentForm).ParentForm = TryCast(Parent, IVB6ComponentContainer)
        Else
            ' hide by default
            winCtrl.Visible = False
            ' this is a control
            If container Is Nothing Then
                Parent.Controls.Add(winCtrl)
            Else
                container.Controls.Add(winCtrl)
            End If
        End If
        ' complete initialization
        If TypeOf ctrl Is ISupportInitialize Then DirectCast(ctrl, ISupportInitialize).EndInit()
        ' if the control inherits from VB6LightweightControl, explicitly invalidate the parent form
        If TypeOf ctrl Is VB6LightweightControl Then DirectCast(ctrl, IVB6HasParentForm).ParentForm.Invalidate()

        Return ctrl
    End Function

    ''' <summary>
    ''' Remove the specified object from the collection
    ''' </summary>
    ''' <param name="index">The 0-based index of the control to remove</param>
    Public Sub Remove(index As Integer)
        ' The index is 0-based over the flattened list, so it may remove a nested control or a
        ' menu.
        RemoveComponent(DirectCast(Me(index), Component))
    End Sub

    ''' <summary>
    ''' Remove the specified object from the collection
    ''' </summary>
    ''' <param name="name">The name of the control to remove</param>
    Public Sub Remove(name As String)
        RemoveComponent(DirectCast(Me(name), Component))
    End Sub

    ' remove a component
    Private Sub RemoveComponent(comp As Component)
        ' A control is removed from its own parent, which may be a nested container rather than
        ' Parent.
        Dim ctrl = TryCast(comp, Control)
        If ctrl IsNot Nothing Then
            Dim ownerForm As Form = ctrl.FindForm()
            ' remove the control from the collection
            ctrl.Parent.Controls.Remove(ctrl)
            ' refresh the form, if necessary
            If ctrl.HasChildren Then
                ' refresh the form's work area
                ownerForm.Refresh()
            End If
        ElseIf TypeOf comp Is IVB6HasParentForm Then
            ' this should be a menu
            Dim parentForm As IVB6ComponentContainer = DirectCast(comp, IVB6HasParentForm).ParentForm
            ' Non-control components leave the form's Components6. Objects that are neither
            ' controls nor IVB6HasParentForm are left untouched.
            parentForm.Components6.Remove(comp)

            If TypeOf comp Is VB6LightweightControl Then
                ' explicitly invalidate the parent form
                parentForm.Invalidate()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the control with the specified index
    ''' </summary>
    ''' <param name="index">The 0-based index of the control</param>
    <DispId(0)> Default Public ReadOnly Property Item(index As Integer) As Object
        Get
            ' An out-of-range index throws from List(Of Object), not through Err.Raise.
            Return GetControls()(index)
        End Get
    End Property

    ''' <summary>
    ''' Returns the control with the specified name
    ''' </summary>
    ''' <param name="name">The name of the control</param>
    <DispId(0)> Default Public ReadOnly Property Item(name As String) As Object
        Get
            Dim o As Object = GetControlByName(name)
            If o Is Nothing Then
                ' Err.Raise throws, so the Return below is reached only when a match exists.
                Err.Raise(730, , String.Format("Control '{0}' not found", name))
            End If
            Return o
        End Get
    End Property

    Public Shared Widening Operator CType(var As VB6Variant) As VB6ControlCollection
        Return VB6Variant.ConvertToType(Of VB6ControlCollection)(var)
    End Operator

    Public Shared Widening Operator CType(obj As VB6ControlCollection) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6ControlCollection)(obj)
    End Operator

End Class
