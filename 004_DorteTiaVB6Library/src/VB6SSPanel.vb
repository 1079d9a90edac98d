Imports System.ComponentModel
Imports DorteTia.VB6Library.Events

Imports DorteTia.VB6Library.Threed

''' <summary>
''' Legacy settings for the panel: BackColor defaults to &amp;H8000000F, Caption is the default
''' member, legacy AutoSize maps to AutoSize6, and the listed AutoSize, MouseIcon and Picture*
''' members are ignored.
''' </summary>
<System.ComponentModel.DefaultEvent("Click"), VB6Object("Threed.SSPanel", DefaultPropertyValues:="BackColor=&H8000000F", IgnoreMembers:="AutoSize|MouseIcon|Picture*.", TranslateMembers:="AutoSize=AutoSize6", DefaultMember:="Caption"), ToolboxItem(False)> _
Public Class VB6SSPanel : Inherits VB6Label

    ' private variables for the flood properties
    Dim m_FloodColor As Color = Color.Blue
    ''' <summary>
    ''' With no flood type, 0 percent and no percentage text, a new panel paints exactly like the
    ''' base label.
    ''' </summary>
    Dim m_FloodPercent As Short = 0
    Dim m_FloodShowPct As Boolean = False
    Dim m_FloodType As Threed.Constants_FloodType = Threed.Constants_FloodType.ssNoneFlood
    ' the Tag variant
    Dim m_TagVariant As Object

    ''' <summary>
    ''' FixedSingle makes BevelOuter read back as ssInsetBevel. MiddleCenter matches Alignment =
    ''' ssCenterMiddle.
    ''' </summary>
    Sub New()
        Me.BorderStyle = VB6BorderStyleConstants.FixedSingle
        MyBase.TextAlign = ContentAlignment.MiddleCenter
    End Sub

    ''' <summary>
    ''' Unsupported legacy properties share one pattern. The getter returns the only value kept, and
    ''' the setter passes that same value to CheckSupportedValue, so assigning anything else throws.
    ''' </summary>
    <System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False), VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty)> _
    Public Property ActiveColors() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            VB6Errors.CheckSupportedValue(Me, Value, False, "ActiveColors")
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Shadows Property Align() As VBRUN.AlignConstants
        Get
            ' DockStyle.Fill has no legacy equivalent and reads as vbAlignNone. Writing that back
            ' sets DockStyle.None, so Fill does not survive a read and write.
            Select Case MyBase.Dock
                Case DockStyle.Top
                    Return VBRUN.AlignConstants.vbAlignTop
                Case DockStyle.Bottom
                    Return VBRUN.AlignConstants.vbAlignBottom
                Case DockStyle.Left
                    Return VBRUN.AlignConstants.vbAlignLeft
                Case DockStyle.Right
                    Return VBRUN.AlignConstants.vbAlignRight
                Case Else
                    Return VBRUN.AlignConstants.vbAlignNone
            End Select
        End Get
        Set(ByVal Value As VBRUN.AlignConstants)
            Select Case Value
                Case VBRUN.AlignConstants.vbAlignNone
                    MyBase.Dock = DockStyle.None
                Case VBRUN.AlignConstants.vbAlignTop
                    MyBase.Dock = DockStyle.Top
                Case VBRUN.AlignConstants.vbAlignBottom
                    MyBase.Dock = DockStyle.Bottom
                Case VBRUN.AlignConstants.vbAlignLeft
                    MyBase.Dock = DockStyle.Left
                Case VBRUN.AlignConstants.vbAlignRight
                    MyBase.Dock = DockStyle.Right
                Case Else
                    ' Values outside the five AlignConstants raise an invalid property value
                    ' error, and Dock is left unchanged.
                    VB6Errors.InvalidPropertyValue(Nothing)
            End Select
        End Set
    End Property

    Public Shadows Property Alignment() As Threed.Constants_Alignment
        Get
            Dim az As Threed.Constants_Alignment
            Select Case MyBase.TextAlign
                Case ContentAlignment.TopLeft
                    Return Threed.Constants_Alignment.ssLeftTop
                Case ContentAlignment.MiddleLeft
                    Return Threed.Constants_Alignment.ssLeftMiddle
                Case ContentAlignment.BottomLeft
                    Return Threed.Constants_Alignment.ssLeftBottom
                Case ContentAlignment.TopRight
                    Return Threed.Constants_Alignment.ssRightTop
                Case ContentAlignment.MiddleRight
                    Return Threed.Constants_Alignment.ssRightMiddle
                Case ContentAlignment.BottomRight
                    Return Threed.Constants_Alignment.ssRightBottom
                Case ContentAlignment.TopCenter
                    Return Threed.Constants_Alignment.ssCenterTop
                Case ContentAlignment.MiddleCenter
                    Return Threed.Constants_Alignment.ssCenterMiddle
                Case ContentAlignment.BottomCenter
                    Return Threed.Constants_Alignment.ssCenterBottom
            End Select
            Return az
        End Get
        Set(ByVal Value As Threed.Constants_Alignment)
            ' A value not listed here leaves TextAlign as it was, with no error.
            Select Case Value
                Case Threed.Constants_Alignment.ssLeftTop
                    MyBase.TextAlign = ContentAlignment.TopLeft
                Case Threed.Constants_Alignment.ssLeftMiddle
                    MyBase.TextAlign = ContentAlignment.MiddleLeft
                Case Threed.Constants_Alignment.ssLeftBottom
                    MyBase.TextAlign = ContentAlignment.BottomLeft

                Case Threed.Constants_Alignment.ssRightTop
                    MyBase.TextAlign = ContentAlignment.TopRight
                Case Threed.Constants_Alignment.ssRightMiddle
                    MyBase.TextAlign = ContentAlignment.MiddleRight
                Case Threed.Constants_Alignment.ssRightBottom
                    MyBase.TextAlign = ContentAlignment.BottomRight

                Case Threed.Constants_Alignment.ssCenterTop
                    MyBase.TextAlign = ContentAlignment.TopCenter
                Case Threed.Constants_Alignment.ssCenterMiddle
                    MyBase.TextAlign = ContentAlignment.MiddleCenter
                Case Threed.Constants_Alignment.ssCenterBottom
                    MyBase.TextAlign = ContentAlignment.BottomCenter
            End Select
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Shadows Property AutoSize6() As Threed.Constants_AutoSizeButton
        Get
            Return Threed.Constants_AutoSizeButton.ssNoneAutoSizeButton
        End Get
        Set(ByVal Value As Threed.Constants_AutoSizeButton)
            VB6Errors.CheckSupportedValue(Me, Value, Threed.Constants_AutoSizeButton.ssNoneAutoSizeButton, "AutoSize")
        End Set
    End Property

    <DefaultValue(GetType(Threed.Constants_BackStyle), "0"), Category("Appearance")> _
    Public Shadows Property BackStyle() As Threed.Constants_BackStyle
        Get
            ' Both casts convert by the underlying number, so Constants_BackStyle and
            ' VB6BackStyleConstants must keep the same numbering.
            Return CType(MyBase.BackStyle, Threed.Constants_BackStyle)
        End Get
        Set(ByVal Value As Threed.Constants_BackStyle)
            MyBase.BackStyle = CType(Value, VB6BackStyleConstants)
        End Set
    End Property

    <System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False), VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty)> _
    Public Property BevelInner() As Threed.Constants_Bevel
        Get
            Return Threed.Constants_Bevel.ssNoneBevel
        End Get
        Set(ByVal Value As Threed.Constants_Bevel)
            VB6Errors.CheckSupportedValue(Me, Value, Threed.Constants_Bevel.ssNoneBevel, "BevelInner")
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property BevelOuter() As Threed.Constants_Bevel
        Get
            ' Only two states exist. Any bevel other than ssNoneBevel becomes a FixedSingle
            ' border, so setting a raised bevel reads back as ssInsetBevel.
            If BorderStyle = VB6BorderStyleConstants.FixedSingle Then
                Return Threed.Constants_Bevel.ssInsetBevel
            Else
                Return Threed.Constants_Bevel.ssNoneBevel
            End If
        End Get
        Set(ByVal Value As Threed.Constants_Bevel)
            If Value = Threed.Constants_Bevel.ssNoneBevel Then BorderStyle = VB6BorderStyleConstants.None _
            Else BorderStyle = VB6BorderStyleConstants.FixedSingle
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property BevelWidth() As Short
        Get
            Return 2
        End Get
        Set(ByVal Value As Short)
            VB6Errors.CheckSupportedValue(Me, Value, 2, "BevelWidth")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property BorderWidth() As Short
        Get
            Return 3
        End Get
        Set(ByVal Value As Short)
            VB6Errors.CheckSupportedValue(Me, Value, 3, "BorderWidth")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property CaptionStyle() As Threed.Constants_CaptionStyle
        Get
            Return Threed.Constants_CaptionStyle.ssWrapped
        End Get
        Set(ByVal Value As Threed.Constants_CaptionStyle)
            VB6Errors.CheckSupportedValue(Me, Value, Threed.Constants_CaptionStyle.ssWrapped, "CaptionStyle")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Shadows Property DataBindings() As VB6DataBindings
        Get
            Return Nothing
        End Get
        Set(ByVal Value As VB6DataBindings)
            VB6Errors.CheckSupportedValue(Me, Value, Nothing, "DataBindings")
        End Set
    End Property

    <Category("Appearance")> _
    Public Property FloodColor() As Color
        Get
            Return m_FloodColor
        End Get
        Set(ByVal Value As Color)
            ' Redraw only on a real change. Every redraw creates a Graphics object and paints
            ' immediately.
            If Not m_FloodColor.Equals(Value) Then
                m_FloodColor = Value
                UpdatePercentage()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The designer uses ShouldSerialize and Reset as a pair. Color.Blue here must match the field
    ''' initializer, or the default will be written out or lost.
    ''' </summary>
    Public Function ShouldSerializeFloodColor() As Boolean
        Return Not m_FloodColor.Equals(Color.Blue)
    End Function

    Public Sub ResetFloodColor()
        m_FloodColor = Color.Blue
    End Sub

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property FloodFillStyle() As Threed.Constants_FloodFillStyle
        Get
            Return Threed.Constants_FloodFillStyle.ssSolid
        End Get
        Set(ByVal Value As Threed.Constants_FloodFillStyle)
            VB6Errors.CheckSupportedValue(Me, Value, Threed.Constants_FloodFillStyle.ssSolid, "FloodFillStyle")
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property FloodPercent() As Short
        Get
            Return m_FloodPercent
        End Get
        Set(ByVal Value As Short)
            ' Out-of-range values raise error 30006 and keep the previous percentage. Setting the
            ' current value again skips the redraw.
            If Value < 0 OrElse Value > 100 Then
                Err.Raise(30006, , "Flood percent must be from 0 to 100")
            ElseIf m_FloodPercent <> Value Then
                m_FloodPercent = Value
                UpdatePercentage()
            End If
        End Set
    End Property

    <DefaultValue(False), Category("Appearance")> _
    Public Property FloodShowPct() As Boolean
        Get
            Return m_FloodShowPct
        End Get
        Set(ByVal Value As Boolean)
            If m_FloodShowPct <> Value Then
                m_FloodShowPct = Value
                UpdatePercentage()
            End If
        End Set
    End Property

    Public Property FloodType() As Threed.Constants_FloodType
        Get
            Return m_FloodType
        End Get
        Set(ByVal Value As Threed.Constants_FloodType)
            If m_FloodType <> Value Then
                m_FloodType = Value
                UpdatePercentage()
                If Value = Threed.Constants_FloodType.ssNoneFlood Then
                    ' UpdatePercentage draws nothing for ssNoneFlood, so a full repaint is needed
                    ' to clear the old flood and bring back the base drawing.
                    Me.Refresh()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Paints straight onto the control so that flood changes show without waiting for a paint
    ''' message. OnPaint draws the same thing again on the next repaint.
    ''' </summary>
    Private Sub UpdatePercentage()
        Using gr As Graphics = Me.CreateGraphics()
            UpdatePercentage(gr)
        End Using
    End Sub

    Private Sub UpdatePercentage(ByVal gr As Graphics)
        ' With no flood type nothing is drawn, not even the percentage text, even when
        ' FloodShowPct is True.
        If FloodType = Threed.Constants_FloodType.ssNoneFlood Then Exit Sub
        ' calculate the client rectangle minus 3 pixels on each side
        Dim r As Rectangle = Me.ClientRectangle
        ' Insets the drawing area by 3 pixels per side. For example, a 100x40 client area gives a
        ' 94x34 rectangle at (3,3).
        r = New Rectangle(3, 3, r.Width - 6, r.Height - 6)
        ' fill the control with background color
        Using b As SolidBrush = New SolidBrush(Me.BackColor)
            ' Clears the inset area first so that a lower percentage does not leave the wider
            ' earlier fill behind. In OnPaint this also covers whatever the base class drew inside
            ' the inset, including the caption.
            gr.FillRectangle(b, r)
        End Using
        ' fill the client rectangle
        If FloodType <> Threed.Constants_FloodType.ssNoneFlood AndAlso FloodPercent > 0 Then
            Using b As SolidBrush = New SolidBrush(Me.FloodColor)

                Select Case FloodType
                    Case Threed.Constants_FloodType.ssLeftToRight
                        ' Multiplying before the integer division keeps small percentages from
                        ' rounding to zero. For example, width 94 at 37% gives 3478 \ 100 = 34
                        ' pixels.
                        Dim wid As Integer = (r.Width * FloodPercent) \ 100
                        gr.FillRectangle(b, r.Left, r.Top, wid, r.Height)

                    Case Threed.Constants_FloodType.ssRightToLeft
                        Dim wid As Integer = (r.Width * FloodPercent) \ 100
                        ' Anchored at the right edge, so the bar grows leftward as the percentage
                        ' rises.
                        gr.FillRectangle(b, r.Right - wid, r.Top, wid, r.Height)

                    Case Threed.Constants_FloodType.ssTopToBottom
                        Dim wid As Integer = (r.Height * FloodPercent) \ 100
                        gr.FillRectangle(b, r.Left, r.Top, r.Width, wid)

                    Case Threed.Constants_FloodType.ssBottomToTop
                        Dim wid As Integer = (r.Height * FloodPercent) \ 100
                        ' Anchored at the bottom edge, so the bar grows upward.
                        gr.FillRectangle(b, r.Left, r.Bottom - wid, r.Width, wid)

                    Case Threed.Constants_FloodType.ssWideningCircle
                        ' The circle is centred on the inset rectangle, not on the full client
                        ' area.
                        Dim pt As Point = New Point(r.Left + r.Width \ 2, r.Top + r.Height \ 2)
                        ' This is a radius, hence the division by 200: half of the given
                        ' percentage of the shorter side. For example, a 94x34 area at 50% gives
                        ' 34 * 50 \ 200 = 8, so the diameter is 16. At 100% the diameter equals
                        ' the shorter side, 34.
                        Dim wid As Integer = (Math.Min(r.Height, r.Width) * FloodPercent) \ 200
                        gr.FillEllipse(b, pt.X - wid, pt.Y - wid, wid * 2, wid * 2)

                End Select
            End Using
        End If
        ' display the percentage if requested
        If FloodShowPct Then
            ' get the percentage string (e.g. "20%")
            Dim s As String = FloodPercent.ToString() & "%"
            ' Text is measured with the same Graphics object and font that draw it, so the
            ' centring matches what is rendered.
            Dim wid As Integer = VB6Utils.TextWidth(s, gr, Me.Font)
            Dim hei As Integer = VB6Utils.TextHeight(s, gr, Me.Font)
            ' calculate the point of its center
            Dim pt As Point = New Point(r.Left + r.Width \ 2, r.Top + r.Height \ 2)
            ' draw the string centered on that point
            Using br As SolidBrush = New SolidBrush(Me.ForeColor)
                ' Subtracting half the measured size puts the text's centre on the rectangle's
                ' centre. For example, text 30x12 with the centre at (50,20) is drawn at (35,14).
                gr.DrawString(s, Me.Font, br, pt.X - wid \ 2, pt.Y - hei \ 2)
            End Using
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The base paints first and the flood is drawn over it. Reversing the order would hide the
        ' flood behind the label drawing.
        MyBase.OnPaint(e)
        UpdatePercentage(e.Graphics)
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False), VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> _
    Public Property Font3D() As Threed.Constants_Font3D
        Get
            Return Threed.Constants_Font3D.ssNoneFont3D
        End Get
        Set(ByVal Value As Threed.Constants_Font3D)
            VB6Errors.CheckSupportedValue(Me, Value, Threed.Constants_Font3D.ssNoneFont3D, "Font3D")
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False), VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> _
    Public Property MarqueeDelay() As Short
        Get
            Return 120
        End Get
        Set(ByVal Value As Short)
            ' The Marquee*, PictureAnimation*, PictureFrame and PictureMaskColor* setters call
            ' UnsupportedMember for every assignment. Unlike the CheckSupportedValue setters, they
            ' do not compare the value first.
            VB6Errors.UnsupportedMember(Me, "MarqueeDelay")
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False), VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> _
    Public Property MarqueeDirection() As Threed.Constants_MarqueeDirection
        Get
            Return Threed.Constants_MarqueeDirection.ssMDRightToLeft
        End Get
        Set(ByVal Value As Threed.Constants_MarqueeDirection)
            VB6Errors.UnsupportedMember(Me, "MarqueeDirection")
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False), VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception.")> _
    Public Property MarqueeScrollAmount() As Short
        Get
            Return 1
        End Get
        Set(ByVal Value As Short)
            VB6Errors.UnsupportedMember(Me, "MarqueeScrollAmount")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property MarqueeStyle() As Threed.Constants_MarqueeStyle
        Get
            Return Threed.Constants_MarqueeStyle.ssNoneMarquee
        End Get
        Set(ByVal Value As Threed.Constants_MarqueeStyle)
            VB6Errors.CheckSupportedValue(Me, Value, Threed.Constants_MarqueeStyle.ssNoneMarquee, "MarqueeStyle")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.Object), System.Obsolete("The Object property isn't supported. This replacement property returns a reference to the control itself."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Overloads ReadOnly Property [Object]() As Object
        Get
            ' Code that reached the underlying object through Object gets the control itself.
            Return Me
        End Get
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(True)> _
    Public Property Outline() As Boolean
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
            VB6Errors.CheckSupportedValue(Me, Value, True, "Outline")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property Picture() As Image
        Get
            Return Nothing
        End Get
        Set(ByVal Value As Image)
            VB6Errors.CheckSupportedValue(Me, Value, Nothing, "Picture")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property PictureAlignment() As Threed.Constants_Alignment
        Get
            Return Threed.Constants_Alignment.ssLeftTop
        End Get
        Set(ByVal Value As Threed.Constants_Alignment)
            VB6Errors.CheckSupportedValue(Me, Value, Threed.Constants_Alignment.ssLeftTop, "PictureAlignment")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property PictureAnimationCount() As Short
        Get
            Return 0
        End Get
        Set(ByVal Value As Short)
            VB6Errors.CheckSupportedValue(Me, Value, 0, "PictureAnimationCount")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property PictureAnimationDelay() As Short
        Get
            Return 60
        End Get
        Set(ByVal Value As Short)
            VB6Errors.UnsupportedMember(Me, "PictureAnimationDelay")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property PictureAnimationEnabled() As Boolean
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
            VB6Errors.UnsupportedMember(Me, "PictureAnimationEnabled")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property PictureFrame() As Short
        Get
            Return 1
        End Get
        Set(ByVal Value As Short)
            VB6Errors.UnsupportedMember(Me, "PictureFrame")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property PictureFrames() As Short
        Get
            Return 0
        End Get
        Set(ByVal Value As Short)
            VB6Errors.CheckSupportedValue(Me, Value, 0, "PictureFrames")
        End Set
    End Property

    <Category("Appearance"), DefaultValue(GetType(Image), Nothing)> _
    Public Shadows Property PictureBackground() As Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal Value As Image)
            MyBase.BackgroundImage = Value
        End Set
    End Property

    <Category("Appearance"), DefaultValue(GetType(Threed.Constants_PictureBackgroundStyle), "0")> _
    Public Shadows Property PictureBackgroundStyle() As Threed.Constants_PictureBackgroundStyle
        Get
            ' Layouts other than Stretch and Tile, such as None, Center and Zoom, all read as
            ' ssCentered.
            Select Case MyBase.BackgroundImageLayout
                Case ImageLayout.Stretch
                    Return Threed.Constants_PictureBackgroundStyle.ssStretched
                Case ImageLayout.Tile
                    Return Threed.Constants_PictureBackgroundStyle.ssTiled
                Case Else
                    Return Threed.Constants_PictureBackgroundStyle.ssCentered
            End Select
        End Get
        Set(ByVal Value As Threed.Constants_PictureBackgroundStyle)
            Select Case Value
                Case Threed.Constants_PictureBackgroundStyle.ssCentered
                    MyBase.BackgroundImageLayout = ImageLayout.Center
                ' ssStretchedHiRes is treated as ssStretched and reads back as ssStretched.
                Case Threed.Constants_PictureBackgroundStyle.ssStretched, Threed.Constants_PictureBackgroundStyle.ssStretchedHiRes
                    MyBase.BackgroundImageLayout = ImageLayout.Stretch
                Case Threed.Constants_PictureBackgroundStyle.ssTiled
                    MyBase.BackgroundImageLayout = ImageLayout.Tile
            End Select
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property PictureBackgroundUseMask() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            VB6Errors.CheckSupportedValue(Me, Value, False, "PictureBackgroundUseMask")
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property PictureMaskColor() As Color
        Get
            Return Color.Black
        End Get
        Set(ByVal Value As Color)
            VB6Errors.UnsupportedMember(Me, "PictureMaskColor")
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property PictureMaskColorSource() As Color
        Get
            Return Color.Black
        End Get
        Set(ByVal Value As Color)
            VB6Errors.UnsupportedMember(Me, "PictureMaskColorSource")
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property PictureUseMask() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            VB6Errors.CheckSupportedValue(Me, Value, False, "PictureUseMask")
        End Set
    End Property

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedProperty), System.Obsolete("Unsupported property. Assigning this property a nondefault value throws an exception."), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> _
    Public Property RoundedCorners() As Boolean
        Get
            Return True
        End Get
        Set(ByVal Value As Boolean)
            VB6Errors.CheckSupportedValue(Me, Value, True, "RoundedCorners")
        End Set
    End Property

    ''' <summary>
    ''' StringConverter lets the designer edit the tag as text. Any object can still be assigned
    ''' from code and is kept as given.
    ''' </summary>
    <DefaultValue(CType(Nothing, String)), TypeConverter(GetType(System.ComponentModel.StringConverter)), Category("Misc")> _
    Public Property TagVariant() As Object
        Get
            Return m_TagVariant
        End Get
        Set(ByVal Value As Object)
            m_TagVariant = Value
        End Set
    End Property

    Public Sub PlaySoundFile(ByVal soundFile As String)
        APIWrappers.PlayWaveFile(soundFile)
    End Sub

    '--- events

    Public Shadows Event [Resize] As VB6EventHandler
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        ' The legacy Resize event is raised by name through the dispatcher, after the base resize
        ' handling has run.
        VB6EventDispatcher.Raise(Me, "Resize")
    End Sub

    Public Shadows Event MouseDown As VB6MouseEventHandler
    Public Shadows Event MouseMove As VB6MouseEventHandler
    Public Shadows Event MouseUp As VB6MouseEventHandler

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' IgnoreThisEvent is set before the base call so it is already in place while the base
        ' handler runs. Keep this order. The legacy event is then raised through
        ' DispatchMouseEvent.
        VB6Utils.IgnoreThisEvent = "MouseDown"
        MyBase.OnMouseDown(e)
        VB6SSCheck.DispatchMouseEvent(Me, "MouseDown", False)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        VB6Utils.IgnoreThisEvent = "MouseMove"
        MyBase.OnMouseMove(e)
        VB6SSCheck.DispatchMouseEvent(Me, "MouseMove", False)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        VB6Utils.IgnoreThisEvent = "MouseUp"
        MyBase.OnMouseUp(e)
        VB6SSCheck.DispatchMouseEvent(Me, "MouseUp", False)
    End Sub

    Public Shadows Event MouseEnter As VB6ByValMouseEventHandler
    Public Event MouseExit As VB6ByValMouseEventHandler

    ''' <summary>
    ''' Enter and leave do not set IgnoreThisEvent, and they pass True to DispatchMouseEvent, unlike
    ''' the button and move handlers.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(ByVal eventargs As EventArgs)
        MyBase.OnMouseEnter(eventargs)
        VB6SSCheck.DispatchMouseEvent(Me, "MouseEnter", True)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal eventargs As System.EventArgs)
        MyBase.OnMouseLeave(eventargs)
        ' Leaving the control raises the legacy event under the name MouseExit, not MouseLeave.
        VB6SSCheck.DispatchMouseEvent(Me, "MouseExit", True)
    End Sub

    ''' <summary>
    ''' The three events below are declared so that migrated handlers still compile. Nothing in this
    ''' class raises them.
    ''' </summary>
    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedEvent), Obsolete("Unsupported event. This event will be never raised.")> _
    Public Event MarqueeCycleBegin As VB6EventHandler

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedEvent), Obsolete("Unsupported event. This event will be never raised.")> _
    Public Event MarqueeCycleEnd As VB6EventHandler

    <VB6Annotation(WarningID:=VB6WarningID.UnsupportedEvent), Obsolete("Unsupported event. This event will be never raised.")> _
    Public Event PictureFrameChanged As VB6EventHandler

    '--- type conversion

    Public Overloads Shared Widening Operator CType(ByVal obj As VB6SSPanel) As VB6Variant
        ' Lets the panel be stored in, and read back from, a VB6Variant by implicit conversion.
        Return VB6Variant.ConvertFromType(Of VB6SSPanel)(obj)
    End Operator

    Public Overloads Shared Widening Operator CType(ByVal var As VB6Variant) As VB6SSPanel
        Return VB6Variant.ConvertToType(Of VB6SSPanel)(var)
    End Operator

End Class
