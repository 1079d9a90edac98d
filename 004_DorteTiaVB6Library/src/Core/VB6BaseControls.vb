Imports System.ComponentModel
Imports DorteTia.VB6Library.Events

''' <summary>
''' Border styles of the VB6 Label control.
''' </summary>
Public Enum VB6BorderStyleConstants
    ''' <summary>
    ''' The numbers matter: VB6Label's DefaultValue attribute gives this enum's default as "0".
    ''' </summary>
    None = 0
    FixedSingle = 1
End Enum

''' <summary>
''' Back styles of the VB6 Label control.
''' </summary>
Public Enum VB6BackStyleConstants
    ''' <summary>
    ''' VB6Label's DefaultValue attribute gives "1", which is Opaque.
    ''' </summary>
    Transparent = 0
    Opaque = 1
End Enum

''' <summary>
''' Base of the components of this library that aren't Windows Forms controls (CommonDialog and
''' the like): they know their form through ParentForm.
''' </summary>
Public Class VB6Component
    Inherits Component
    Implements IVB6Component, IVB6HasParentForm

    Private m_Name As String = ""
    ''' <summary>
    ''' Set only through the ParentForm setter, and Parent and ParentForm both return it. It is
    ''' Nothing until a form is assigned.
    ''' </summary>
    Private m_Parent As IVB6ComponentContainer

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Name() As String Implements IVB6Component.Name
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Index() As Short Implements IVB6Component.Index
        Get
            ' Computed again on each read; no index is stored in the component.
            Return VB6Utils.GetControlIndex(Me)
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parent() As Object Implements IVB6Component.Parent
        Get
            Return m_Parent
        End Get
    End Property

    <Browsable(False)>
    Public Property ParentForm() As IVB6ComponentContainer Implements IVB6HasParentForm.ParentForm
        Get
            Return m_Parent
        End Get
        Set(ByVal value As IVB6ComponentContainer)
            ' What is stored is the value that VB6Utils.SetParentForm returns, not the argument
            ' itself.
            m_Parent = VB6Utils.SetParentForm(Me, value)
        End Set
    End Property
End Class

''' <summary>
''' Replaces the VB6 Form: Load runs once, when the form is first loaded or shown, and Unload6
''' can hide instead of destroying it.
''' </summary>
Public Class VB6Form
    Inherits Form
    Implements IVB6ComponentContainer, IVB6Control, IVB6ControlContainer

    ''' <summary>
    ''' Set while the application shuts down, when forms are no longer unloaded one by one.
    ''' </summary>
    Public Shared ReadOnly Property ApplicationIsExiting() As Boolean
        Get
            ' Reads a shared flag from VB6Methods, so every form sees the same value.
            Return VB6Methods.ApplicationIsExiting
        End Get
    End Property

    ''' <summary>
    ''' The reference is fixed, but callers may add and remove items. LightweightControls is built
    ''' from this list on its first read.
    ''' </summary>
    Private ReadOnly m_Components6 As New List(Of Object)
    Private m_Controls6 As VB6ControlCollection

    ''' <summary>
    ''' True while Unload6 closes the form to hide it; False when the form really closes.
    ''' </summary>
    Friend FormIsHiding As Boolean
    ''' <summary>
    ''' True once the form has gone through its Unload (FormClosed).
    ''' </summary>
    Friend FormIsUnloaded As Boolean
    Private m_IsLoaded As Boolean

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Controls6() As VB6ControlCollection Implements IVB6ComponentContainer.Controls6
        Get
            ' Created lazily on first access, with the form passed as owner.
            If m_Controls6 Is Nothing Then m_Controls6 = New VB6ControlCollection(Me)
            Return m_Controls6
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Components6() As List(Of Object) Implements IVB6ComponentContainer.Components6
        Get
            Return m_Components6
        End Get
    End Property

    Private m_ComponentsNET As IContainer
    Private m_LightweightControls As List(Of VB6LightweightControl)

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property ComponentsNET() As IContainer Implements IVB6ComponentContainer.ComponentsNET
        Get
            If m_ComponentsNET Is Nothing Then m_ComponentsNET = New Container()
            Return m_ComponentsNET
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property LightweightControls() As List(Of VB6LightweightControl) Implements IVB6ComponentContainer.LightweightControls
        Get
            ' This is a snapshot taken on first read. Lightweight controls added to Components6
            ' later are not painted unless the setter replaces the list or sets it to Nothing,
            ' which rebuilds it on the next read.
            If m_LightweightControls Is Nothing Then m_LightweightControls = m_Components6.OfType(Of VB6LightweightControl)().ToList()
            Return m_LightweightControls
        End Get
        Set(ByVal value As List(Of VB6LightweightControl))
            m_LightweightControls = value
        End Set
    End Property

    ''' <summary>
    ''' Exposed through the interface so container users can force a repaint, and OnPaint then
    ''' redraws the lightweight controls as well.
    ''' </summary>
    Private Sub InvalidateContainer() Implements IVB6ComponentContainer.Invalidate
        Invalidate()
    End Sub

    ''' <summary>
    ''' Private explicit implementations forward to the Form's own Name. The same pattern repeats in
    ''' each control below.
    ''' </summary>
    Private Property IVB6Component_Name() As String Implements IVB6Component.Name
        Get
            Return Name
        End Get
        Set(ByVal value As String)
            Name = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Index() As Short Implements IVB6Component.Index
        Get
            ' A form is never part of a control array, so the index is a constant -1 instead of
            ' going through VB6Utils.GetControlIndex.
            Return -1
        End Get
    End Property

    Private ReadOnly Property IVB6Component_Parent() As Object Implements IVB6Component.Parent
        Get
            Return Parent
        End Get
    End Property

    ''' <summary>
    ''' The VB6 value is kept separately, because several VB6 values map to the same Cursor.
    ''' </summary>
    Private m_MousePointer As VBRUN.MousePointerConstants = VBRUN.MousePointerConstants.vbDefault

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property MousePointer() As VBRUN.MousePointerConstants
        Get
            Return m_MousePointer
        End Get
        Set(ByVal value As VBRUN.MousePointerConstants)
            m_MousePointer = value
            ' Only these three values change the cursor. Any other value shows Cursors.Default,
            ' but the getter still returns the value that was assigned.
            Select Case value
                Case VBRUN.MousePointerConstants.vbArrow
                    Cursor = Cursors.Arrow
                Case VBRUN.MousePointerConstants.vbHourglass
                    Cursor = Cursors.WaitCursor
                Case VBRUN.MousePointerConstants.vbArrowHourglass
                    Cursor = Cursors.AppStarting
                Case Else
                    Cursor = Cursors.Default
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Runs the form's Load, as VB6's Load statement does, without showing it.
    ''' </summary>
    Friend Sub PerformLoad()
        ' A repeated Load does nothing. OnFormClosed clears the flag, so a closed form can be
        ' loaded again.
        If m_IsLoaded Then Return
        ' Set before OnLoad, so a Load statement issued from inside a Load handler returns early.
        m_IsLoaded = True
        CreateControl()
        ' Raises Load through the override below, which registers the form with VB6Forms.
        OnLoad(EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' Set here too, because Windows Forms calls OnLoad itself when a form is shown without
        ' PerformLoad. Registration happens before MyBase.OnLoad, so the form is already listed
        ' when user Load handlers run.
        m_IsLoaded = True
        VB6Forms.AddLoadedForm(Me)
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        ' The base runs the FormClosing handlers first, so e.Cancel holds their decision.
        ' FormIsUnloaded becomes True only when nobody cancelled.
        MyBase.OnFormClosing(e)
        FormIsUnloaded = Not e.Cancel
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        MyBase.OnFormClosed(e)
        ' Cleared after the Closed handlers run, so a later PerformLoad runs Load again.
        m_IsLoaded = False
        VB6Forms.RemoveLoadedForm(Me)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The base draws the background and runs Paint handlers first, and the lightweight
        ' controls are then drawn on top.
        MyBase.OnPaint(e)
        VB6LightweightControl.PaintAll(Me, LightweightControls, e.Graphics)
    End Sub

    ''' <summary>
    ''' Releases the device context that VB6's hDC property handed out; no DC is kept here.
    ''' </summary>
    Public Sub ReleaseHdc()
    End Sub
    ''' <summary>
    ''' The conversion is VB6Utils' alone and uses no state of this form, so every container here
    ''' converts the same way.
    ''' </summary>
    Public Function ToPixelsX(ByVal x As Single) As Integer Implements IVB6ControlContainer.ToPixelsX
        Return VB6Utils.TwipsToPixelsX(x)
    End Function

    Public Function ToPixelsY(ByVal y As Single) As Integer Implements IVB6ControlContainer.ToPixelsY
        Return VB6Utils.TwipsToPixelsY(y)
    End Function
End Class

''' <summary>
''' Replaces the VB6 UserControl.
''' </summary>
Public Class VB6UserControl
    Inherits UserControl
    Implements IVB6ComponentContainer, IVB6Control, IVB6ControlContainer

    Private ReadOnly m_Components6 As New List(Of Object)
    Private m_Controls6 As VB6ControlCollection

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Controls6() As VB6ControlCollection Implements IVB6ComponentContainer.Controls6
        Get
            If m_Controls6 Is Nothing Then m_Controls6 = New VB6ControlCollection(Me)
            Return m_Controls6
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Components6() As List(Of Object) Implements IVB6ComponentContainer.Components6
        Get
            Return m_Components6
        End Get
    End Property

    Private m_ComponentsNET As IContainer
    Private m_LightweightControls As List(Of VB6LightweightControl)

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property ComponentsNET() As IContainer Implements IVB6ComponentContainer.ComponentsNET
        Get
            If m_ComponentsNET Is Nothing Then m_ComponentsNET = New Container()
            Return m_ComponentsNET
        End Get
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property LightweightControls() As List(Of VB6LightweightControl) Implements IVB6ComponentContainer.LightweightControls
        Get
            ' Same first-read snapshot as in VB6Form. Replace the list or set it to Nothing after
            ' adding lightweight controls.
            If m_LightweightControls Is Nothing Then m_LightweightControls = m_Components6.OfType(Of VB6LightweightControl)().ToList()
            Return m_LightweightControls
        End Get
        Set(ByVal value As List(Of VB6LightweightControl))
            m_LightweightControls = value
        End Set
    End Property

    Private Sub InvalidateContainer() Implements IVB6ComponentContainer.Invalidate
        Invalidate()
    End Sub

    Private Property IVB6Component_Name() As String Implements IVB6Component.Name
        Get
            Return Name
        End Get
        Set(ByVal value As String)
            Name = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Index() As Short Implements IVB6Component.Index
        Get
            ' Unlike VB6Form, a user control can be a control-array member, so its index comes
            ' from VB6Utils.GetControlIndex.
            Return VB6Utils.GetControlIndex(Me)
        End Get
    End Property

    Private ReadOnly Property IVB6Component_Parent() As Object Implements IVB6Component.Parent
        Get
            Return Parent
        End Get
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' Lightweight controls are painted over the base painting, as on VB6Form.
        VB6LightweightControl.PaintAll(Me, LightweightControls, e.Graphics)
    End Sub

    ''' <summary>
    ''' Releases the device context that VB6's hDC property handed out; no DC is kept here.
    ''' </summary>
    Public Sub ReleaseHdc()
    End Sub
    Public Function ToPixelsX(ByVal x As Single) As Integer Implements IVB6ControlContainer.ToPixelsX
        Return VB6Utils.TwipsToPixelsX(x)
    End Function

    Public Function ToPixelsY(ByVal y As Single) As Integer Implements IVB6ControlContainer.ToPixelsY
        Return VB6Utils.TwipsToPixelsY(y)
    End Function
End Class

''' <summary>
''' Replaces the VB6 PictureBox.
''' </summary>
Public Class VB6PictureBox
    Inherits PictureBox
    Implements IVB6Control, IVB6ControlContainer

    Private Property IVB6Component_Name() As String Implements IVB6Component.Name
        Get
            Return Name
        End Get
        Set(ByVal value As String)
            Name = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Index() As Short Implements IVB6Component.Index
        Get
            ' Looked up on each read, as for the other controls.
            Return VB6Utils.GetControlIndex(Me)
        End Get
    End Property

    Private ReadOnly Property IVB6Component_Parent() As Object Implements IVB6Component.Parent
        Get
            Return Parent
        End Get
    End Property

    ''' <summary>
    ''' Releases the device context that VB6's hDC property handed out; no DC is kept here.
    ''' </summary>
    Public Sub ReleaseHdc()
    End Sub
    ''' <summary>
    ''' Same VB6Utils conversion as the form and user control; the picture box's own scale plays no
    ''' part.
    ''' </summary>
    Public Function ToPixelsX(ByVal x As Single) As Integer Implements IVB6ControlContainer.ToPixelsX
        Return VB6Utils.TwipsToPixelsX(x)
    End Function

    Public Function ToPixelsY(ByVal y As Single) As Integer Implements IVB6ControlContainer.ToPixelsY
        Return VB6Utils.TwipsToPixelsY(y)
    End Function
End Class

''' <summary>
''' Replaces the VB6 Label: BorderStyle and BackStyle take the VB6 values.
''' </summary>
Public Class VB6Label
    Inherits Label
    Implements IVB6Control

    ''' <summary>
    ''' Starts Opaque, matching the DefaultValue "1" above, so the base BackColor is in effect until
    ''' Transparent is chosen.
    ''' </summary>
    Private m_BackStyle As VB6BackStyleConstants = VB6BackStyleConstants.Opaque
    ''' <summary>
    ''' Holds the colour to restore when going back to Opaque. It is Color.Empty until the first
    ''' switch to Transparent.
    ''' </summary>
    Private m_OpaqueBackColor As Color

    <DefaultValue(GetType(VB6BorderStyleConstants), "0"), Category("Appearance")>
    Public Shadows Property BorderStyle() As VB6BorderStyleConstants
        Get
            ' Any base style other than None reads back as FixedSingle, including Fixed3D set
            ' directly on the base.
            Return If(MyBase.BorderStyle = Windows.Forms.BorderStyle.None, VB6BorderStyleConstants.None, VB6BorderStyleConstants.FixedSingle)
        End Get
        Set(ByVal value As VB6BorderStyleConstants)
            ' Every value other than None becomes FixedSingle.
            MyBase.BorderStyle = If(value = VB6BorderStyleConstants.None, Windows.Forms.BorderStyle.None, Windows.Forms.BorderStyle.FixedSingle)
        End Set
    End Property

    ''' <summary>
    ''' Transparent lets the container show through the label's background.
    ''' </summary>
    <DefaultValue(GetType(VB6BackStyleConstants), "1"), Category("Appearance")>
    Public Property BackStyle() As VB6BackStyleConstants
        Get
            Return m_BackStyle
        End Get
        Set(ByVal value As VB6BackStyleConstants)
            ' Without this check, setting Transparent twice would save Color.Transparent over the
            ' real colour.
            If value = m_BackStyle Then Return
            If value = VB6BackStyleConstants.Transparent Then
                ' Example: with BackColor red, setting Transparent saves red and makes the base
                ' transparent; setting Opaque restores red. A BackColor assigned while transparent
                ' is overwritten on that restore.
                m_OpaqueBackColor = MyBase.BackColor
                MyBase.BackColor = Color.Transparent
            Else
                MyBase.BackColor = m_OpaqueBackColor
            End If
            m_BackStyle = value
        End Set
    End Property

    Private Property IVB6Component_Name() As String Implements IVB6Component.Name
        Get
            Return Name
        End Get
        Set(ByVal value As String)
            Name = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Index() As Short Implements IVB6Component.Index
        Get
            Return VB6Utils.GetControlIndex(Me)
        End Get
    End Property

    Private ReadOnly Property IVB6Component_Parent() As Object Implements IVB6Component.Parent
        Get
            Return Parent
        End Get
    End Property
End Class

''' <summary>
''' Replaces the VB6 Frame.
''' </summary>
Public Class VB6Frame
    Inherits GroupBox
    Implements IVB6Control, IVB6ControlContainer

    Private Property IVB6Component_Name() As String Implements IVB6Component.Name
        Get
            Return Name
        End Get
        Set(ByVal value As String)
            Name = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Index() As Short Implements IVB6Component.Index
        Get
            ' Looked up through VB6Utils, like the other controls.
            Return VB6Utils.GetControlIndex(Me)
        End Get
    End Property

    Private ReadOnly Property IVB6Component_Parent() As Object Implements IVB6Component.Parent
        Get
            Return Parent
        End Get
    End Property
    ''' <summary>
    ''' Lets controls inside the frame convert twips with the same VB6Utils conversion the form
    ''' uses.
    ''' </summary>
    Public Function ToPixelsX(ByVal x As Single) As Integer Implements IVB6ControlContainer.ToPixelsX
        Return VB6Utils.TwipsToPixelsX(x)
    End Function

    Public Function ToPixelsY(ByVal y As Single) As Integer Implements IVB6ControlContainer.ToPixelsY
        Return VB6Utils.TwipsToPixelsY(y)
    End Function
End Class

''' <summary>
''' Replaces the VB6 CheckBox: Value takes the VB6 constants, and OnClickEvent runs whenever the
''' value changes, as VB6 raises Click.
''' </summary>
Public Class VB6CheckBox
    Inherits CheckBox
    Implements IVB6Control

    <DefaultValue(GetType(VBRUN.CheckBoxConstants), "0"), Category("Misc")>
    Public Property Value() As VBRUN.CheckBoxConstants
        Get
            ' This is a plain numeric cast. CheckState is 0 unchecked, 1 checked and 2
            ' indeterminate, so each VB6 constant maps to the state with the same number.
            Return CType(CheckState, VBRUN.CheckBoxConstants)
        End Get
        Set(ByVal value As VBRUN.CheckBoxConstants)
            ' A number outside CheckState's range is rejected by the CheckState setter.
            CheckState = CType(value, CheckState)
        End Set
    End Property

    <DefaultValue(GetType(VBRUN.AlignmentConstants), "0"), Category("Appearance")>
    Public Property Alignment() As VBRUN.AlignmentConstants
        Get
            ' Only MiddleRight reads as right-justified; any other CheckAlign, such as TopRight,
            ' reads as left-justified.
            Return If(CheckAlign = ContentAlignment.MiddleRight, VBRUN.AlignmentConstants.vbRightJustify, VBRUN.AlignmentConstants.vbLeftJustify)
        End Get
        Set(ByVal value As VBRUN.AlignmentConstants)
            ' Only the middle-row alignments are ever set from here.
            CheckAlign = If(value = VBRUN.AlignmentConstants.vbRightJustify, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
        End Set
    End Property

    <DefaultValue(GetType(Image), Nothing), Category("Appearance")>
    Public Property Picture() As Image
        Get
            Return Image
        End Get
        Set(ByVal value As Image)
            Image = value
        End Set
    End Property

    <Category("Appearance")>
    Public Property MaskColor() As Color = Color.Silver

    <DefaultValue(False), Category("Appearance")>
    Public Property UseMaskColor() As Boolean

    Protected Overrides Sub OnCheckStateChanged(ByVal e As EventArgs)
        ' The base raises CheckStateChanged first, then Click follows. This happens for changes
        ' made in code through Value too, not only for user clicks.
        MyBase.OnCheckStateChanged(e)
        OnClickEvent()
    End Sub

    ''' <summary>
    ''' Raises the VB6 Click event; derived controls override it to raise their own.
    ''' </summary>
    Protected Overridable Sub OnClickEvent()
        ' The event is raised by its name through VB6EventDispatcher, and an override can replace
        ' it with another event.
        VB6EventDispatcher.Raise(Me, "Click")
    End Sub

    Private Property IVB6Component_Name() As String Implements IVB6Component.Name
        Get
            Return Name
        End Get
        Set(ByVal value As String)
            Name = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Index() As Short Implements IVB6Component.Index
        Get
            ' Looked up on each read through VB6Utils.
            Return VB6Utils.GetControlIndex(Me)
        End Get
    End Property

    Private ReadOnly Property IVB6Component_Parent() As Object Implements IVB6Component.Parent
        Get
            ' The Windows Forms parent control.
            Return Parent
        End Get
    End Property
End Class
