Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' InheritedMembers names the user-control members that this document type does not expose.
''' DefaultEvent makes Click the designer's default event.
''' </summary>
<VB6Object("VB.UserDocument", InheritedMembers:="(?!AccessKeys|Ambient|BackStyle|BorderStyle|ClipBehavior|ContainerControls|ContainerHWnd|DataMembers|Enabled|EventsFrozen|Extender|HitBehavior|MaskColor|MaskPicture|ParentControls|PropertyPages|CanPropertyChange|DataMemberChanged|Size|AccessKeyPress|AmbientChanged|GetDataMember|HitTest).+"), DefaultEvent("Click")> _
Public Class VB6UserDocument : Inherits VB6UserControl

    '
    ' member variables
    '
    Dim m_ContinuousScroll As Boolean = True
    ''' <summary>
    ''' These scroll settings keep their defaults until assigned. Nothing here reads them, so
    ''' they never affect scrolling.
    ''' </summary>
    Dim m_HScrollSmallChange As Single = 225
    Dim m_ScrollBars As VBRUN.ScrollBarConstants = VBRUN.ScrollBarConstants.vbBoth
    Dim m_VScrollSmallChange As Single = 225
    Dim m_MinWidth As Single = 1000
    ReadOnly m_ViewportWidth As Single

    '
    ' properties
    '
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Obsolete("The ContinuousScroll, HScrollSmallChange, ScrollBars, VScrollSmallChange, and MinWidth properties aren't supported. These replacement properties retain the value assigned to them but have no effect."), VB6Annotation(WarningID:=VB6WarningID.UserDocument_ObsoleteProperties)> _
    Public Property ContinuousScroll() As Boolean
        Get
            Return m_ContinuousScroll
        End Get
        Set(ByVal value As Boolean)
            m_ContinuousScroll = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Obsolete("The ContinuousScroll, HScrollSmallChange, ScrollBars, VScrollSmallChange, and MinWidth properties aren't supported. These replacement properties retain the value assigned to them but have no effect."), VB6Annotation(WarningID:=VB6WarningID.UserDocument_ObsoleteProperties)> _
    Public Property HScrollSmallChange() As Single
        Get
            Return m_HScrollSmallChange
        End Get
        Set(ByVal value As Single)
            m_HScrollSmallChange = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Obsolete("The ContinuousScroll, HScrollSmallChange, ScrollBars, VScrollSmallChange, and MinWidth properties aren't supported. These replacement properties retain the value assigned to them but have no effect."), VB6Annotation(WarningID:=VB6WarningID.UserDocument_ObsoleteProperties)> _
    Public Property ScrollBars() As VBRUN.ScrollBarConstants
        Get
            Return m_ScrollBars
        End Get
        Set(ByVal value As VBRUN.ScrollBarConstants)
            m_ScrollBars = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Obsolete("The ContinuousScroll, HScrollSmallChange, ScrollBars, VScrollSmallChange, and MinWidth properties aren't supported. These replacement properties retain the value assigned to them but have no effect."), VB6Annotation(WarningID:=VB6WarningID.UserDocument_ObsoleteProperties)> _
    Public Property VScrollSmallChange() As Single
        Get
            Return m_VScrollSmallChange
        End Get
        Set(ByVal value As Single)
            m_VScrollSmallChange = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Obsolete("The ContinuousScroll, HScrollSmallChange, ScrollBars, VScrollSmallChange, and MinWidth properties aren't supported. These replacement properties retain the value assigned to them but have no effect."), VB6Annotation(WarningID:=VB6WarningID.UserDocument_ObsoleteProperties)> _
    Public Property MinWidth() As Single
        Get
            Return m_MinWidth
        End Get
        Set(ByVal value As Single)
            m_MinWidth = value
        End Set
    End Property

    ''' <summary>
    ''' The viewport is treated as fixed at the origin, the size of the control. Scrolled
    ''' offsets are never reported.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    <Obsolete("The ViewportHeight, ViewportLeft, ViewportTop, and ViewportWidth properties aren't supported. These replacement properties return the value of the Height, Left, Top, and Width properties, respectively."), VB6Annotation(WarningID:=VB6WarningID.UserDocument_ViewportProperties)> _
    Public ReadOnly Property ViewportHeight() As Single
        Get
            ' Returns the control's Height.
            Return Height
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    <Obsolete("The ViewportHeight, ViewportLeft, ViewportTop, and ViewportWidth properties aren't supported. These replacement properties return the value of the Height, Left, Top, and Width properties, respectively."), VB6Annotation(WarningID:=VB6WarningID.UserDocument_ViewportProperties)> _
    Public ReadOnly Property ViewportLeft() As Single
        Get
            ' Always 0, whatever the control's position.
            Return 0
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    <Obsolete("The ViewportHeight, ViewportLeft, ViewportTop, and ViewportWidth properties aren't supported. These replacement properties return the value of the Height, Left, Top, and Width properties, respectively."), VB6Annotation(WarningID:=VB6WarningID.UserDocument_ViewportProperties)> _
    Public ReadOnly Property ViewportTop() As Single
        Get
            ' Always 0, whatever the control's position.
            Return 0
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    <Obsolete("The ViewportHeight, ViewportLeft, ViewportTop, and ViewportWidth properties aren't supported. These replacement properties return the value of the Height, Left, Top, and Width properties, respectively."), VB6Annotation(WarningID:=VB6WarningID.UserDocument_ViewportProperties)> _
    Public ReadOnly Property ViewportWidth() As Single
        Get
            ' Returns the control's Width.
            Return Width
        End Get
    End Property

    '
    ' methods
    '
    Public Sub PrintForm()
        ' The image is copied from screen pixels, so the control must be visible. Anything
        ' overlapping it on screen is printed as well.
        Using gr As Graphics = CreateGraphics()
            Dim rect As Rectangle = ClientRectangle

            ' A zero-width or zero-height client area makes the Bitmap constructor throw
            ' ArgumentException. The bitmap takes its resolution from gr.
            Dim bmp As Bitmap = New Bitmap(rect.Width, rect.Height, gr)
            Using gr2 As Graphics = Graphics.FromImage(bmp)
                ' The client area's top-left corner is mapped to screen coordinates, and the
                ' copy starts there.
                gr2.CopyFromScreen(PointToScreen(New Point(rect.Left, rect.Top)), New Point(0, 0), New Size(rect.Width, rect.Height))
            End Using

            ' The image is placed at the page origin at its pixel size. EndDoc immediately
            ' sends it, so each call produces its own print job.
            Printer6.PaintPicture(bmp, 0, 0, bmp.Width, bmp.Height)
            Printer6.EndDoc()
            bmp.Dispose()
        End Using
    End Sub

    '
    ' not supported methods / events
    '
    <Obsolete("The SetViewport method isn't supported. This replacement method does nothing."), VB6Annotation(WarningID:=VB6WarningID.UserDocument_SetViewport)> _
    Public Sub SetViewport(ByVal left As Single, ByVal top As Single)
    End Sub

    ''' <summary>
    ''' Shadows hides the inherited Scroll event. Nothing here raises it, so handlers never run.
    ''' </summary>
    <Obsolete("The Scroll event isn't supported"), VB6Annotation(WarningID:=VB6WarningID.UserDocument_Scroll)> _
    Public Shadows Event Scroll As Events.VB6EventHandler

    '
    ' conversions
    '
    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6UserDocument
        ' Both conversions delegate to VB6Variant, so a variant holding a document converts
        ' both ways.
        Return VB6Variant.ConvertToType(Of VB6UserDocument)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6UserDocument) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6UserDocument)(obj)
    End Operator

End Class
