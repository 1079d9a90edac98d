Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports DorteTia.VB6Library.Events

''' <summary>
''' This stands in for Threed.SSCheck. Value is the default member, so a bare reference to the
''' control reads and writes Value.
''' </summary>
<DefaultEvent("Click"), ToolboxItem(False)> _
   <VB6Object("Threed.SSCheck", DefaultPropertyValues:="BackColor=&H8000000F", IgnoreMembers:="MouseIcon|Picture.*|CheckBoxGraphics", DefaultMember:="Value")> _
Public Class VB6SSCheck
   Inherits VB6CheckBox

   Private m_TagVariant As Object

   ''' <summary>
   ''' The getter always returns the default, and the setter accepts only that default through
   ''' CheckSupportedValue. The other properties that use CheckSupportedValue follow the same
   ''' pattern.
   ''' </summary>
   <Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), Browsable(False), VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property ActiveColors() As Boolean
      Get
         Return False
      End Get
      Set(ByVal Value As Boolean)
         VB6Errors.CheckSupportedValue(Me, Value, False, "ActiveColors")
      End Set
   End Property

   <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> Public Overloads Property Alignment() As Threed.Constants_AlignTo
      Get
         ' The cast is numeric, so values pass between the two enums unchanged and no range
         ' check happens here.
         Return CType(MyBase.Alignment, Threed.Constants_AlignTo)
      End Get
      Set(ByVal Value As Threed.Constants_AlignTo)
         MyBase.Alignment = CType(Value, VBRUN.AlignmentConstants)
      End Set
   End Property

   <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty)> Public Shadows Property BackStyle() As Threed.Constants_BackStyle
      Get
         Return Threed.Constants_BackStyle.ssOpaque
      End Get
      Set(ByVal value As Threed.Constants_BackStyle)
         VB6Errors.CheckSupportedValue(Me, value, Threed.Constants_BackStyle.ssOpaque, "BackStyle")
      End Set
   End Property

   <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty)> Public Property CaptionStyle() As Threed.Constants_CaptionStyle
      Get
         Return Threed.Constants_CaptionStyle.ssStandard
      End Get
      Set(ByVal value As Threed.Constants_CaptionStyle)
         VB6Errors.CheckSupportedValue(Me, value, Threed.Constants_CaptionStyle.ssStandard, "CaptionStyle")
      End Set
   End Property

   <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> Public Property CheckBoxGraphics() As Image
      Get
         Return Nothing
      End Get
      Set(ByVal value As Image)
         VB6Errors.CheckSupportedValue(Me, value, Nothing, "CheckBoxGraphics")
      End Set
   End Property

   <Browsable(False), VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> Public Property CheckBoxMaskColor() As Color
      Get
         ' This reads the same MaskColor that PictureMaskColor exposes.
         Return MaskColor
      End Get
      Set(ByVal Value As Color)
         ' Every assignment is passed to UnsupportedMember whatever its value. The
         ' CheckSupportedValue setters, by contrast, accept their default.
         VB6Errors.UnsupportedMember(Me, "MaskColor")
      End Set
   End Property

   <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> Public Property CheckBoxUseMask() As Boolean
      Get
         Return False
      End Get
      Set(ByVal Value As Boolean)
         VB6Errors.CheckSupportedValue(Me, Value, False, "UseMaskColor")
      End Set
   End Property

   <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty)> Public Property DataBindings() As VB6DataBindings
      Get
         Return Nothing
      End Get
      Set(ByVal Value As VB6DataBindings)
         VB6Errors.CheckSupportedValue(Me, Value, Nothing, "DataBindings")
      End Set
   End Property

   <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty)> Public Property Font3D() As Threed.Constants_Font3D
      Get
         Return Threed.Constants_Font3D.ssNoneFont3D
      End Get
      Set(ByVal value As Threed.Constants_Font3D)
         VB6Errors.CheckSupportedValue(Me, value, Threed.Constants_Font3D.ssNoneFont3D, "Font3D")
      End Set
   End Property

   <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> Public Property MarqueeDelay() As Short
      Get
         Return 120
      End Get
      Set(ByVal Value As Short)
         ' Like the other marquee and animation setters that call UnsupportedMember, this one
         ' reports even an assignment equal to the getter's value.
         VB6Errors.UnsupportedMember(Me, "MarqueeDelay")
      End Set
   End Property

   <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> Public Property MarqueeDirection() As Threed.Constants_MarqueeDirection
      Get
         Return Threed.Constants_MarqueeDirection.ssMDRightToLeft
      End Get
      Set(ByVal Value As Threed.Constants_MarqueeDirection)
         VB6Errors.UnsupportedMember(Me, "MarqueeDirection")
      End Set
   End Property

   <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> Public Property MarqueeScrollAmount() As Short
      Get
         Return 1
      End Get
      Set(ByVal Value As Short)
         VB6Errors.UnsupportedMember(Me, "MarqueeScrollAmount")
      End Set
   End Property

   <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> Public Property MarqueeStyle() As Threed.Constants_MarqueeStyle
      Get
         Return Threed.Constants_MarqueeStyle.ssNoneMarquee
      End Get
      Set(ByVal value As Threed.Constants_MarqueeStyle)
         VB6Errors.CheckSupportedValue(Me, value, Threed.Constants_MarqueeStyle.ssNoneMarquee, "MarqueeStyle")
      End Set
   End Property

   <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("The Object property isn't supported. This replacement property returns a reference to the control itself."), VB6Annotation(WarningID:=VB6WarningID.Object)> Public Overloads ReadOnly Property [Object]() As Object
      Get
         ' Code that used the legacy Object property receives the control itself.
         Return Me
      End Get
   End Property

   <VB6BinaryProperty(VB6BinaryFormat.ByteArray1, -1, -1), DefaultValue(GetType(Image), CStr(Nothing)), Category("Appearance"), Localizable(True)> Public Overloads Property Picture() As Image
      Get
         Return MyBase.Picture
      End Get
      Set(ByVal value As Image)
         MyBase.Picture = value
      End Set
   End Property

   Public Property PictureAlignment() As Threed.Constants_PictureAlignment
      Get
         ' Any left or right alignment, whatever its vertical part, maps to left or right of
         ' caption. Every centered alignment reads back as justify.
         Select Case ImageAlign
            Case Drawing.ContentAlignment.BottomLeft, Drawing.ContentAlignment.MiddleLeft, Drawing.ContentAlignment.TopLeft
               Return Threed.Constants_PictureAlignment.ssPALeftOfCaption

            Case Drawing.ContentAlignment.BottomRight, Drawing.ContentAlignment.MiddleRight, Drawing.ContentAlignment.TopRight
               Return Threed.Constants_PictureAlignment.ssPARightOfCaption
         End Select

         Return Threed.Constants_PictureAlignment.ssPAJustify
      End Get
      Set(ByVal value As Threed.Constants_PictureAlignment)
         ' Assigning a value outside these three cases leaves ImageAlign unchanged. Justify is
         ' stored as TopCenter, so it reads back as justify.
         Select Case value
            Case Threed.Constants_PictureAlignment.ssPALeftOfCaption
               ImageAlign = Drawing.ContentAlignment.MiddleLeft

            Case Threed.Constants_PictureAlignment.ssPARightOfCaption
               ImageAlign = Drawing.ContentAlignment.MiddleRight

            Case Threed.Constants_PictureAlignment.ssPAJustify
               ImageAlign = Drawing.ContentAlignment.TopCenter
         End Select
      End Set
   End Property

   <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> Public Property PictureAnimationCount() As Short
      Get
         Return 0
      End Get
      Set(ByVal value As Short)
         VB6Errors.CheckSupportedValue(Me, value, 0, "PictureAnimationCount")
      End Set
   End Property

   <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> Public Property PictureAnimationDelay() As Short
      Get
         Return 60
      End Get
      Set(ByVal Value As Short)
         VB6Errors.UnsupportedMember(Me, "PictureAnimationDelay")
      End Set
   End Property

   <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> Public Property PictureAnimationEnabled() As Boolean
      Get
         Return True
      End Get
      Set(ByVal Value As Boolean)
         VB6Errors.UnsupportedMember(Me, "PictureAnimationEnabled")
      End Set
   End Property

   <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> Public Property PictureFrame() As Short
      Get
         Return 1
      End Get
      Set(ByVal Value As Short)
         VB6Errors.UnsupportedMember(Me, "PictureFrame")
      End Set
   End Property

   <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> Public Property PictureFrames() As Short
      Get
         Return 0
      End Get
      Set(ByVal value As Short)
         VB6Errors.CheckSupportedValue(Me, value, 0, "PictureFrames")
      End Set
   End Property

   <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property PictureMaskColor() As Color
      Get
         Return MaskColor
      End Get
      Set(ByVal value As Color)
         ' PictureMaskColor and PictureMaskColorSource both write MaskColor, so setting either
         ' one changes the value the other returns.
         MaskColor = value
      End Set
   End Property

   <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property PictureMaskColorSource() As Color
      Get
         Return MaskColor
      End Get
      Set(ByVal value As Color)
         MaskColor = value
      End Set
   End Property

   <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property PictureUseMask() As Boolean
      Get
         Return UseMaskColor
      End Get
      Set(ByVal value As Boolean)
         UseMaskColor = value
      End Set
   End Property

   ''' <summary>
   ''' StringConverter lets the designer edit the value as text. At run time any object can be
   ''' stored, and the default is Nothing.
   ''' </summary>
   <TypeConverter(GetType(StringConverter)), DefaultValue(CStr(Nothing)), Category("Misc")> Public Property TagVariant() As Object
      Get
         Return m_TagVariant
      End Get
      Set(ByVal Value As Object)
         m_TagVariant = Value
      End Set
   End Property

   ''' <summary>
   ''' This aliases ThreeState. Turning it off changes how Value reports and accepts the checked
   ''' and grayed states.
   ''' </summary>
   <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property TripleState() As Boolean
      Get
         Return ThreeState
      End Get
      Set(ByVal Value As Boolean)
         ThreeState = Value
      End Set
   End Property

   <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Overloads Property Value() As VBRUN.CheckBoxConstants
      Get
         ' Without ThreeState a checked box reads back as -1, not vbChecked. Code that compares
         ' the result against vbChecked will not match a checked two-state box.
         If ThreeState = False AndAlso MyBase.Value = VBRUN.CheckBoxConstants.vbChecked Then
            Return CType(-1, VBRUN.CheckBoxConstants)
         Else
            Return MyBase.Value
         End If
      End Get
      Set(ByVal Value As VBRUN.CheckBoxConstants)
         ' Only vbUnchecked clears the box, and vbGrayed sets the grayed state only when
         ' ThreeState is on. Every other value counts as checked, including -1 and out-of-range
         ' numbers. For example, with ThreeState off, assigning vbGrayed stores vbChecked and
         ' reads back as -1.
         If Value = VBRUN.CheckBoxConstants.vbUnchecked Then
            MyBase.Value = VBRUN.CheckBoxConstants.vbUnchecked
         ElseIf Value = VBRUN.CheckBoxConstants.vbGrayed AndAlso ThreeState Then
            MyBase.Value = VBRUN.CheckBoxConstants.vbGrayed
         Else
            MyBase.Value = VBRUN.CheckBoxConstants.vbChecked
         End If
      End Set
   End Property

   <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> Public Shadows Property Windowless() As Boolean
      Get
         Return False
      End Get
      Set(ByVal Value As Boolean)
         VB6Errors.CheckSupportedValue(Me, Value, False, "Windowless")
      End Set
   End Property

   <SuppressMessage("Microsoft.Naming", "CA1726")> _
   Public Sub PlaySoundFile(ByVal soundFile As String)
      ' The file name is handed to the wrapper without any check here.
      APIWrappers.PlayWaveFile(soundFile)
   End Sub

   Public Event Click As VB6ByrefShortEventHandler

   Protected Overrides Sub OnClickEvent()
      ' This reads the overloaded Value above, so a checked two-state box passes -1 to Click
      ' handlers. v is a local copy, and a handler's change to it is never written back to
      ' Value.
      Dim v As Short = CType(Value, Short)

      VB6ByrefShortEventDispatcher.Raise(Me, "Click", v)
   End Sub

   Public Shadows Event MouseDown As VB6MouseEventHandler

   Public Shadows Event MouseMove As VB6MouseEventHandler

   Public Shadows Event MouseUp As VB6MouseEventHandler

   Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
      ' The flag is set before the base call so it is already in place while the base class
      ' raises its own MouseDown. The legacy event is dispatched only after the base call
      ' returns.
      VB6Utils.IgnoreThisEvent = "MouseDown"
      MyBase.OnMouseDown(e)
      DispatchMouseEvent(Me, "MouseDown", False)
   End Sub

   Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
      VB6Utils.IgnoreThisEvent = "MouseMove"
      MyBase.OnMouseMove(e)
      DispatchMouseEvent(Me, "MouseMove", False)
   End Sub

   Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
      VB6Utils.IgnoreThisEvent = "MouseUp"
      MyBase.OnMouseUp(e)
      DispatchMouseEvent(Me, "MouseUp", False)
   End Sub

   Public Shadows Event MouseEnter As VB6ByValMouseEventHandler

   Public Shadows Event MouseExit As VB6ByValMouseEventHandler

   Protected Overrides Sub OnMouseEnter(ByVal eventargs As System.EventArgs)
      MyBase.OnMouseEnter(eventargs)
      ' Enter and exit carry no IgnoreThisEvent flag and use the ByVal delegate, so their
      ' handlers cannot change the mouse values.
      DispatchMouseEvent(Me, "MouseEnter", True)
   End Sub

   Protected Overrides Sub OnMouseLeave(ByVal eventargs As System.EventArgs)
      MyBase.OnMouseLeave(eventargs)
      ' The framework's MouseLeave is raised to legacy handlers under the name MouseExit.
      DispatchMouseEvent(Me, "MouseExit", True)
   End Sub

   ''' <summary>
   ''' This is shared so that other controls can dispatch through it. Button, shift and the
   ''' coordinates are read when the event fires, not taken from the framework's event args.
   ''' </summary>
   Friend Shared Sub DispatchMouseEvent(ByVal ctrl As IVB6Control, ByVal eventName As String, ByVal useByvalDelegate As Boolean)
      Dim button As Short, shift As Short
      Dim x As Single, y As Single
      VB6Utils.GetMouseInfo(ctrl, button, shift, x, y, 1)

      If useByvalDelegate Then
         ' use the byval delegate
         VB6ByValMouseEventDispatcher.Raise(ctrl, eventName, button, shift, x, y)
      Else
         ' use the byref delegate
         VB6MouseEventDispatcher.Raise(ctrl, eventName, button, shift, x, y)
      End If
   End Sub

   ''' <summary>
   ''' Nothing in this class raises the marquee or picture-frame events. They exist so that
   ''' ported handlers still compile.
   ''' </summary>
   <Obsolete("Unsupported event. This event will be never raised."), VB6Annotation(WarningID:=VB6WarningID.UnsupportedEvent)> Public Shadows Event MarqueeCycleBegin As VB6EventHandler

   <Obsolete("Unsupported event. This event will be never raised."), VB6Annotation(WarningID:=VB6WarningID.UnsupportedEvent)> Public Shadows Event MarqueeCycleEnd As VB6EventHandler

   <Obsolete("Unsupported event. This event will be never raised."), VB6Annotation(WarningID:=VB6WarningID.UnsupportedEvent)> Public Event PictureFrameChanged As VB6EventHandler

   ''' <summary>
   ''' Conversion to and from VB6Variant goes through the VB6Variant helpers in both directions.
   ''' </summary>
   Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6SSCheck
      Return VB6Variant.ConvertToType(Of VB6SSCheck)(var)
   End Operator

   Public Shared Widening Operator CType(ByVal obj As VB6SSCheck) As VB6Variant
      Return VB6Variant.ConvertFromType(obj)
   End Operator
End Class

Public Class VB6ByValMouseEventDispatcher
   Inherits VB6EventDispatcherBase

   Public Delegate Sub ArrayEventHandler(ByRef index As Short, ByVal Button As Short, ByVal Shift As Short, ByVal X As Single, ByVal Y As Single)

   ''' <summary>
   ''' args must hold button, shift, x and y in that order, the same order that EventHandler and
   ''' Raise pack them. A negative index selects the single-control handler. Any other index
   ''' selects the array handler, which takes the index first.
   ''' </summary>
   Public Overrides Sub Dispatch(ByVal handler As [Delegate], ByVal index As Short, ByVal ParamArray args() As Object)
      Dim button As Short = CType(args(0), Short), shift As Short = CType(args(1), Short), x As Single = CType(args(2), Single), y As Single = CType(args(3), Single)

      If index < 0 Then
         CType(handler, VB6ByValMouseEventHandler).Invoke(button, shift, x, y)
      Else
         ' The array handler takes index ByRef, but this index arrived ByVal, so a handler's
         ' change to it goes no further than this call.
         CType(handler, ArrayEventHandler).Invoke(index, button, shift, x, y)
      End If
   End Sub

   Public Sub EventHandler(ByVal Button As Short, ByVal Shift As Short, ByVal X As Single, ByVal Y As Single)
      ' This packs the arguments in the order that Dispatch unpacks them.
      Dim parms() As Object = New Object() {Button, Shift, X, Y}

      Interceptor.DispatchEvent(parms)
   End Sub

   Public Overloads Shared Sub Raise(ByVal sender As IVB6Component, ByVal eventName As String, ByVal button As Short, ByVal shift As Short, ByVal x As Single, ByVal y As Single)

      Dim parms() As Object = New Object() {button, shift, x, y}
      VB6Utils.DispatchEvent(sender, eventName, parms)
   End Sub

End Class
