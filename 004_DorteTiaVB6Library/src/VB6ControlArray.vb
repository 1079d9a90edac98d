Imports Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.CompilerServices

''' <summary>
''' Elements are keyed by their Short index and kept sorted, so enumeration, LBound and UBound
''' follow index order even when the indices have gaps.
''' </summary>
Public Class VB6ControlArray(Of T As IVB6Component)
  Implements IEnumerable(Of T)

  Private Controls As New SortedDictionary(Of Short, T)
  Private DesignTimeControlIndices As New List(Of Short)
  Private FirstElement As T
  Private m_Parent As Object
  Private m_Name As String

  ''' <summary>
  ''' At least one control is required, because FirstElement is read from LBound. A duplicate Index
  ''' makes SortedDictionary.Add throw. Every element passed here counts as loaded at design time,
  ''' so Unload refuses it.
  ''' </summary>
  Public Sub New(ByVal ParamArray controls() As T)
    For Each ctl As T In controls
      Me.Controls.Add(ctl.Index, ctl)
      Me.DesignTimeControlIndices.Add(ctl.Index)
    Next
    ' FirstElement is the lowest-index element. Parent, the container and the properties of every
    ' control created by Load come from it.
    Me.FirstElement = Me.Controls(Me.LBound)
    Me.m_Name = VB6Utils.GetControlName(Me.FirstElement)
  End Sub

  Public ReadOnly Property Parent As Object
    Get
      Return Me.FirstElement.Parent
    End Get
  End Property

  Public Property Name As String
    Get
      Return Me.m_Name
    End Get
    Set(ByVal value As String)
      Me.m_Name = value
    End Set
  End Property

  Public ReadOnly Property Count As Short
    Get
      Return Me.Controls.Count
    End Get
  End Property

  Public Function Item(ByVal index As Short) As T
    Dim value As T = Nothing
    If Me.Controls.TryGetValue(index, value) Then
      Return value
    Else
      ' Error 340 is raised for any index that is not loaded, including gaps between LBound and
      ' UBound.
      Err.Raise(340, , String.Format("Control array element '{0}' doesn't exist", index))
    End If
  End Function

  <EditorBrowsable(EditorBrowsableState.Never)> _
  Default Public ReadOnly Property _Default(ByVal index As Short) As T
    Get
      Return Me.Item(index)
    End Get
  End Property

  Public Function LBound() As Short
    ' The keys are copied already sorted. For example, keys {7, 0, 3} give LBound 0 and UBound 7.
    ' With no elements the array is empty and arr(0) throws.
    Dim arr(0 To Me.Controls.Count - 1) As Short
    Me.Controls.Keys.CopyTo(arr, 0)
    Return arr(0)
  End Function

  Public Function UBound() As Short
    Dim arr(0 To Me.Controls.Count - 1) As Short
    Me.Controls.Keys.CopyTo(arr, 0)
    Return arr(arr.Length - 1)
  End Function

  Public Function GetEnumerator2() As IEnumerator
    Return Me.GetEnumerator
  End Function

  Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
    Return Me.GetEnumerator2
  End Function

  Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
    Return Me.Controls.Values.GetEnumerator
  End Function

  Public Sub Load(ByVal index As Short)
    If Me.Controls.ContainsKey(index) Then
      Err.Raise(360, , "Object already loaded")
    End If

    '
    ' create new instance
    '
    Dim ctlType As Type = GetType(T)
    ' A type with an IContainer constructor is created inside the components container of the
    ' first element's container, so it is disposed together with the other components.
    Dim ctor As ConstructorInfo = ctlType.GetConstructor(New Type() {GetType(IContainer)})
    Dim ctl As T
    If ctor IsNot Nothing Then
      ' component is IVB6ComponentContainer
      Dim parentCont As IVB6ComponentContainer = VB6Utils.GetComponentContainer(Me.FirstElement)
      ctl = CType(Activator.CreateInstance(GetType(T), parentCont.ComponentsNET), T)
    Else
      ctor = GetType(T).GetConstructor(New Type() {})
      If ctor Is Nothing Then
        Throw New Exception("Unable to find the constructor")
      End If
      ctl = CType(Activator.CreateInstance(GetType(T)), T)
    End If
    ' The name is the array name plus a three-digit index. For example, "mnuFile" with index 5
    ' gives "mnuFile_005".
    ctl.Name = String.Format("{0}_{1:000}", Me.Name, index)
    ' The element is registered before its properties are copied. If a later step throws, the
    ' index stays loaded.
    Me.Controls.Add(index, ctl)

    '
    ' copy properties
    '
    If TypeOf ctl Is ISupportInitialize Then
      ' Property copying is wrapped in BeginInit/EndInit so the new instance receives all values
      ' as one batch.
      DirectCast(ctl, ISupportInitialize).BeginInit()
    End If
    If TypeOf Me.FirstElement Is VB6Menu Then
      Dim o As VB6Menu = TryCast(CObj(Me.FirstElement), VB6Menu)
      Dim n As ToolStripMenuItem = TryCast(CObj(ctl), ToolStripMenuItem)
      ' calculate the position in which the new menu should be inserted
      Dim loadedIndex As Integer = -1
      ' A menu may have no owner of its own while its separator does, so the separator's strip is
      ' searched instead.
      Dim ownerStrip As ToolStrip = o.Owner
      If ownerStrip Is Nothing AndAlso o.Separator IsNot Nothing Then
        ownerStrip = o.Separator.Owner
      End If
      ' This finds the last item of this array whose index is lower than the new index. For
      ' example, with items 0, 2 and 5 loaded, loading 3 inserts after 2. Separators carry their
      ' VB6Menu in Tag.
      For i As Integer = 0 To ownerStrip.Items.Count - 1
        Dim curItem As ToolStripItem = ownerStrip.Items(i)
        Dim curMenu As VB6Menu = TryCast(curItem, VB6Menu)
        If TypeOf curItem Is ToolStripSeparator Then
          curMenu = TryCast(curItem.Tag, VB6Menu)
        End If
        If curMenu Is Nothing OrElse Not Functions.EqualStrings(VB6Utils.GetControlName(curMenu), Me.Name) Then
          ' this is not a loaded element from this menu
          If loadedIndex >= 0 Then Exit For Else Continue For
        End If
        ' we have a loaded menu from this control array
        ' loadedIndex is the lastItem with this name.
        If curMenu.Index > index Then Exit For
        loadedIndex = i
      Next
      ' insert the new element at the proper position
      If loadedIndex >= 0 Then
        ownerStrip.Items.Insert(loadedIndex + 1, n)
      Else
        ownerStrip.Items.Add(n)
      End If
      ' copy properties from the first element
      VB6Utils.CopyProperties(Me.FirstElement, ctl, "*nonbrowsable*")
    Else
      Dim copyProp As IVB6CopyProperties = TryCast(ctl, IVB6CopyProperties)
      If copyProp IsNot Nothing Then
        copyProp.CopyFrom(Me.FirstElement)
      Else
        VB6Utils.CopyProperties(Me.FirstElement, ctl, "*nonbrowsable*")
      End If
      If TypeOf ctl Is Control Then
        ' add this control to the same parent container as the first element
        Dim n As Control = TryCast(CObj(ctl), Control)
        Dim o As Control = TryCast(CObj(Me.FirstElement), Control)
        ' The new control joins the first element's parent and starts hidden, as loaded elements
        ' did in VB6.
        o.Parent.Controls.Add(n)
        ' hide this control
        n.Visible = False
      End If
    End If
    If TypeOf ctl Is ISupportInitialize Then
      DirectCast(ctl, ISupportInitialize).EndInit()
    End If

    Dim lightControl As VB6LightweightControl = TryCast(CObj(ctl), VB6LightweightControl)
    If TypeOf ctl Is VB6LightweightControl Then
      Dim contParent As IVB6ComponentContainer = DirectCast(Me.Parent, IVB6ComponentContainer)
      ' Clearing LightweightControls makes the container rebuild its list, so the new element is
      ' painted after Invalidate.
      contParent.LightweightControls = Nothing
      contParent.Invalidate()
    End If
  End Sub

  Public Sub Unload(ByVal index As Short)
    Dim ctl As T = Me.Item(index)
    ' Item runs first, so a missing index raises 340 before the design-time check raises 362.
    If Me.DesignTimeControlIndices.Contains(index) Then
      Err.Raise(362, , "Can't unload controls loaded at design time")
    End If
    ' The element leaves the array before it is detached. If detaching fails, the index is already
    ' free.
    Me.Controls.Remove(index)

    ' remove the control from the parent
    If TypeOf ctl Is Control Then
      Dim n As Control = TryCast(CObj(ctl), Control)
      Dim parentForm As Form = n.FindForm
      n.Parent.Controls.Remove(n)
      ' if the control has children we must repaint the whole form
      If n.HasChildren AndAlso parentForm IsNot Nothing Then
        parentForm.Refresh()
      End If
      n.Dispose()
    ElseIf TypeOf ctl Is VB6Menu Then
      Dim n As VB6Menu = TryCast(CObj(ctl), VB6Menu)
      ' remove the menu from the parent menu itemd
      If n.Separator IsNot Nothing Then
        n.Separator.Owner.Items.Remove(n.Separator)
      Else
        n.Owner.Items.Remove(n)
      End If
    Else
      Dim n As Component = TryCast(CObj(ctl), Component)
      Dim p As IVB6HasParentForm = TryCast(ctl, IVB6HasParentForm)
      ' Failures while removing the component from its container are ignored, so Unload still
      ' completes.
      Try
        If n.Container IsNot Nothing Then
          n.Container.Remove(n)
        End If
      Catch ex As Exception
      End Try
      If TypeOf ctl Is VB6LightweightControl AndAlso p IsNot Nothing AndAlso p.ParentForm IsNot Nothing Then
        p.ParentForm.Invalidate()
      End If
      If p IsNot Nothing Then p.ParentForm = Nothing
    End If

  End Sub

  Public Overloads Shared Widening Operator CType(ByVal var As VB6Variant) As VB6ControlArray(Of T)
    Return VB6Variant.ConvertToType(Of VB6ControlArray(Of T))(var)
  End Operator

  Public Overloads Shared Widening Operator CType(ByVal obj As VB6ControlArray(Of T)) As VB6Variant
    Return VB6Variant.ConvertFromType(Of VB6ControlArray(Of T))(obj)
  End Operator

End Class
