Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports DorteTia.VB6Library.Threed

Imports DorteTia.VB6Library.Events

''' <summary>
''' Specifies a three-dimensional frame.
''' </summary>
<VB6Object("Threed.SSFrame", DefaultPropertyValues := "BackColor=&H8000000F", _
	IgnoreMembers := "MouseIcon|Picture*.", DefaultMember := "Caption")> _
<System.ComponentModel.ToolboxItem(False), System.ComponentModel.DefaultEvent("Click")> _
Public Class VB6SSFrame
	Inherits VB6Frame

	''' <summary>
	''' Backing store for TagVariant. It is Nothing until assigned.
	''' </summary>
	Private m_TagVariant As Object

	Public Sub PlaySoundFile(ByVal soundFile As String)
		' The path is passed on unchanged to APIWrappers.PlayWaveFile.
		APIWrappers.PlayWaveFile(soundFile)
	End Sub

	'-> MouseDown Event
	Public Shadows Event MouseDown As VB6MouseEventHandler

	Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
		' The flag is set before MyBase.OnMouseDown so it is already in place while the base
		' handler runs. Moving it after the base call changes what the base sees. MouseEnter
		' and MouseLeave do not set it.
		VB6Utils.IgnoreThisEvent = "MouseDown"
		MyBase.OnMouseDown(e)

		'Checking whether to raise the event, and let the caller screen 'This' control 
		VB6SSCheck.DispatchMouseEvent(Me, "MouseDown", False)

	End Sub

	'-> MouseMove Event
	Public Shadows Event MouseMove As VB6MouseEventHandler

	''' <summary>
	''' Same order as OnMouseDown: the IgnoreThisEvent flag first, then the base call, then the
	''' dispatch.
	''' </summary>
	Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
		VB6Utils.IgnoreThisEvent = "MouseMove"
		MyBase.OnMouseMove(e)

		'Checking whether to raise the event, and let the caller screen 'This' control 
		VB6SSCheck.DispatchMouseEvent(Me, "MouseMove", False)

	End Sub

	'-> MouseUp Event
	Public Shadows Event MouseUp As VB6MouseEventHandler

	''' <summary>
	''' Same order as OnMouseDown: the IgnoreThisEvent flag first, then the base call, then the
	''' dispatch.
	''' </summary>
	Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
		VB6Utils.IgnoreThisEvent = "MouseUp"
		MyBase.OnMouseUp(e)

		'Checking whether to raise the event, and let the caller screen 'This' control 
		VB6SSCheck.DispatchMouseEvent(Me, "MouseUp", False)

	End Sub

	'-> MouseEnter Event
	Public Shadows Event MouseEnter As VB6ByValMouseEventHandler

	''' <summary>
	''' The last dispatch argument is True only here and in OnMouseLeave. These are the two
	''' events declared with VB6ByValMouseEventHandler; the down, move and up events pass False.
	''' </summary>
	Protected Overrides Sub OnMouseEnter(ByVal eventargs As System.EventArgs)
		MyBase.OnMouseEnter(eventargs)

		'Checking whether to raise the event, and let the caller screen 'This' control 
		VB6SSCheck.DispatchMouseEvent(Me, "MouseEnter", True)

	End Sub

	'-> MouseLeave Event
	Public Shadows Event MouseExit As VB6ByValMouseEventHandler

	''' <summary>
	''' The dispatch uses the legacy name "MouseExit", matching the event declared above, not
	''' the Windows Forms name MouseLeave.
	''' </summary>
	Protected Overrides Sub OnMouseLeave(ByVal eventargs As System.EventArgs)
		MyBase.OnMouseLeave(eventargs)

		'Checking whether to raise the event, and let the caller screen 'This' control 
		VB6SSCheck.DispatchMouseEvent(Me, "MouseExit", True)

	End Sub

	''' <summary>
	''' No code in this class raises these three events.
	''' </summary>
	<VB6Annotation(WarningID := VB6WarningID.UnsupportedEvent), Obsolete("Unsupported event. This event will be never raised.")> _
		Public Shadows Event MarqueeCycleBegin As VB6EventHandler
	<VB6Annotation(WarningID := VB6WarningID.UnsupportedEvent), Obsolete("Unsupported event. This event will be never raised.")> _
		Public Shadows Event MarqueeCycleEnd As VB6EventHandler
	<VB6Annotation(WarningID := VB6WarningID.UnsupportedEvent), Obsolete("Unsupported event. This event will be never raised.")> _
		Public Shadows Event PictureFrameChanged As VB6EventHandler

#Region "Unsupported members"

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property ActiveColors() As Boolean
		Get
			Return False
		End Get
		Set(ByVal Value As Boolean)
			' The getter's fixed value is the one passed as the supported value, so reading
			' and writing back the same value stays consistent.
			VB6Errors.CheckSupportedValue(Me, Value, False, "ActiveColors")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property Alignment() As Constants_AlignFrameText
		Get
			Return Constants_AlignFrameText.ssTopLeft
		End Get
		Set(ByVal Value As Constants_AlignFrameText)
			VB6Errors.CheckSupportedValue(Me, Value, Constants_AlignFrameText.ssTopLeft, "Alignment")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property BackStyle() As Constants_BackStyle
		Get
			Return Constants_BackStyle.ssOpaque
		End Get
		Set(ByVal Value As Constants_BackStyle)
			VB6Errors.CheckSupportedValue(Me, Value, Constants_BackStyle.ssOpaque, "BackStyle")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
	Public Shadows Property CaptionStyle() As Constants_CaptionStyle
		Get
			Return Constants_CaptionStyle.ssStandard
		End Get
		Set(ByVal Value As Constants_CaptionStyle)
			VB6Errors.CheckSupportedValue(Me, Value, Constants_CaptionStyle.ssStandard, "CaptionStyle")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
	Public Shadows Property DataBindings() As VB6DataBindings
		Get
			Return Nothing
		End Get
		Set(ByVal Value As VB6DataBindings)
			' Only Nothing is passed as the supported value here. The getter never returns the
			' base class's data bindings.
			VB6Errors.CheckSupportedValue(Me, Value, Nothing, "DataBindings")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property Font3D() As Constants_Font3D
		Get
			Return Constants_Font3D.ssNoneFont3D
		End Get
		Set(ByVal Value As Constants_Font3D)
			VB6Errors.CheckSupportedValue(Me, Value, Constants_Font3D.ssNoneFont3D, "Font3D")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property MarqueeDelay() As Short
		Get
			Return 120
		End Get
		Set(ByVal Value As Short)
			' Every assignment goes to UnsupportedMember, including the value the getter
			' returns (120). No value passes a check here, unlike the CheckSupportedValue
			' setters.
			VB6Errors.UnsupportedMember(Me, "MarqueeDelay")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property MarqueeDirection() As Constants_MarqueeDirection
		Get
			Return Constants_MarqueeDirection.ssMDRightToLeft
		End Get
		Set(ByVal Value As Constants_MarqueeDirection)
			' Every assignment goes to UnsupportedMember, including ssMDRightToLeft.
			VB6Errors.UnsupportedMember(Me, "MarqueeDirection")
		End Set
	End Property
	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property MarqueeScrollAmount() As Short
		Get
			Return 1
		End Get
		Set(ByVal Value As Short)
			' Every assignment goes to UnsupportedMember, including 1.
			VB6Errors.UnsupportedMember(Me, "MarqueeScrollAmount")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property MarqueeStyle() As Constants_MarqueeStyle
		Get
			Return Constants_MarqueeStyle.ssNoneMarquee
		End Get
		Set(ByVal Value As Constants_MarqueeStyle)
			VB6Errors.CheckSupportedValue(Me, Value, Constants_MarqueeStyle.ssNoneMarquee, "MarqueeStyle")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.Object), Obsolete("The Object property isn't supported. This replacement property returns a reference to the control itself."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows ReadOnly Property [Object]() As Object
		Get
			' Returns this control itself, so Object and the control are the same reference.
			Return Me
		End Get
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property Picture() As Image
		Get
			Return Nothing
		End Get
		Set(ByVal Value As Image)
			' This Picture always reads as Nothing. The background image is set through
			' PictureBackground instead.
			VB6Errors.CheckSupportedValue(Me, Value, Nothing, "Picture")
		End Set
	End Property

	''' <summary>
	''' Unlike its neighbours, this property carries no Obsolete, Browsable or serialization
	''' attributes, so it stays visible and serializable.
	''' </summary>
	Public Shadows Property PictureAlignment() As Constants_PictureAlignment
		Get
			Return Constants_PictureAlignment.ssPALeftOfCaption
		End Get
		Set(ByVal Value As Constants_PictureAlignment)
			VB6Errors.CheckSupportedValue(Me, Value, Constants_PictureAlignment.ssPALeftOfCaption, "PictureAlignment")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
	Public Shadows Property PictureAnimationCount() As Short
		Get
			Return 0
		End Get
		Set(ByVal Value As Short)
			VB6Errors.CheckSupportedValue(Me, Value, 0, "PictureAnimationCount")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property PictureAnimationDelay() As Short
		Get
			Return 60
		End Get
		Set(ByVal Value As Short)
			' Every assignment goes to UnsupportedMember, including 60.
			VB6Errors.UnsupportedMember(Me, "PictureAnimationDelay")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property PictureAnimationEnabled() As Boolean
		Get
			Return True
		End Get
		Set(ByVal Value As Boolean)
			' Every assignment goes to UnsupportedMember, including True.
			VB6Errors.UnsupportedMember(Me, "PictureAnimationEnabled")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property PictureFrame() As Short
		Get
			Return 1
		End Get
		Set(ByVal Value As Short)
			' Every assignment goes to UnsupportedMember, including 1.
			VB6Errors.UnsupportedMember(Me, "PictureFrame")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property PictureFrames() As Short
		Get
			Return 0
		End Get
		Set(ByVal Value As Short)
			VB6Errors.CheckSupportedValue(Me, Value, 0, "PictureFrames")
		End Set
	End Property

	''' <summary>
	''' Forwards to BackgroundImage. The default of Nothing keeps the designer from serializing
	''' an empty picture.
	''' </summary>
	<Category("Appearance"), DefaultValue(GetType(Image), Nothing)> _
		Public Shadows Property PictureBackground() As Image
		Get
			Return MyBase.BackgroundImage
		End Get
		Set(ByVal Value As Image)
			MyBase.BackgroundImage = Value
		End Set
	End Property

	<Category("Appearance"), DefaultValue(GetType(Constants_PictureBackgroundStyle), "0")> _
		Public Shadows Property PictureBackgroundStyle() As Constants_PictureBackgroundStyle
		Get
			' ImageLayout.None, Zoom and any other layout not listed all read back as
			' ssCentered. For example, a layout set to Zoom through BackgroundImageLayout
			' reports ssCentered here.
			Select Case MyBase.BackgroundImageLayout
				Case ImageLayout.Center
					Return Constants_PictureBackgroundStyle.ssCentered
				Case ImageLayout.Stretch
					Return Constants_PictureBackgroundStyle.ssStretched
				Case ImageLayout.Tile
					Return Constants_PictureBackgroundStyle.ssTiled
				Case Else
					Return Constants_PictureBackgroundStyle.ssCentered
			End Select
		End Get
		Set(ByVal Value As Constants_PictureBackgroundStyle)
			' Values outside the listed cases leave the current layout unchanged.
			' ssStretchedHiRes is stored as Stretch, so it reads back as ssStretched.
			Select Case Value
				Case Constants_PictureBackgroundStyle.ssCentered
					MyBase.BackgroundImageLayout = ImageLayout.Center
				Case Constants_PictureBackgroundStyle.ssStretched, Constants_PictureBackgroundStyle.ssStretchedHiRes
					MyBase.BackgroundImageLayout = ImageLayout.Stretch
				Case Constants_PictureBackgroundStyle.ssTiled
					MyBase.BackgroundImageLayout = ImageLayout.Tile
			End Select
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property PictureBackgroundUseMask() As Boolean
		Get
			Return False
		End Get
		Set(ByVal Value As Boolean)
			VB6Errors.CheckSupportedValue(Me, Value, False, "PictureBackgroundUseMask")
		End Set
	End Property

	''' <summary>
	''' This property carries no Obsolete attribute, only the Browsable and serialization ones.
	''' </summary>
	<System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property PictureMaskColor() As Color
		Get
			Return Color.Black
		End Get
		Set(ByVal Value As Color)
			' Every assignment goes to UnsupportedMember, including Color.Black.
			VB6Errors.UnsupportedMember(Me, "PictureMaskColor")
		End Set
	End Property
	<System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property PictureMaskColorSource() As Color
		Get
			Return Color.Black
		End Get
		Set(ByVal Value As Color)
			' Every assignment goes to UnsupportedMember, including Color.Black.
			VB6Errors.UnsupportedMember(Me, "PictureMaskColorSource")
		End Set
	End Property

	<System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
		Public Shadows Property PictureUseMask() As Boolean
		Get
			Return False
		End Get
		Set(ByVal Value As Boolean)
			VB6Errors.CheckSupportedValue(Me, Value, False, "PictureUseMask")
		End Set
	End Property

	<VB6Annotation(WarningID := VB6WarningID.UnsupportedProperty), Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
	Public Shadows Property ShadowStyle() As Constants_ShadowStyle
		Get
			Return Constants_ShadowStyle.ssInsetShadow
		End Get
		Set(ByVal Value As Constants_ShadowStyle)
			VB6Errors.CheckSupportedValue(Me, Value, Constants_ShadowStyle.ssInsetShadow, "ShadowStyle")
		End Set
	End Property

#End Region

#Region "Visual Basic compatibility members"

	''' <summary>
	''' The StringConverter lets the property grid edit the value as text, although any object
	''' can be stored.
	''' </summary>
	<System.ComponentModel.DefaultValue(CType(Nothing, String))> _
	<Category("Misc")> _
	<TypeConverter(GetType(StringConverter))> _
	Public Shadows Property TagVariant() As Object
		Get
			Return Me.m_TagVariant
		End Get
		Set(ByVal Value As Object)
			' The value is stored as given, with no conversion or check; Nothing is accepted.
			Me.m_TagVariant = (Value)
		End Set
	End Property

#End Region


	Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6SSFrame
		' The conversion from VB6Variant is delegated entirely to VB6Variant.ConvertToType.
		Return VB6Variant.ConvertToType(Of VB6SSFrame)(var)
	End Operator

	Public Shared Widening Operator CType(ByVal obj As VB6SSFrame) As VB6Variant
		' The conversion to VB6Variant is delegated entirely to VB6Variant.ConvertFromType.
		Return VB6Variant.ConvertFromType(Of VB6SSFrame)(obj)
	End Operator

End Class
