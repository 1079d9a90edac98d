Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports DorteTia.VB6Library.VBRUN

<ToolboxItem(True)> _
<VB6Object("VB.Line", DefaultMember:="Visible")> _
Public Class VB6Line

    Inherits VB6LightweightControl

    Private m_X1 As Single
    Private m_X2 As Single
    Private m_Y1 As Single
    Private m_Y2 As Single

    <Category("Layout"), Localizable(True)> _
    Shadows Property X1() As Single
        Get
            Return m_X1
        End Get
        Set(ByVal Value As Single)
            If m_X1 <> Value Then
                m_X1 = Value
                ' The line is painted on the container's surface, so the container is repainted.
                ' Setting an equal value skips the repaint.
                Me.InvalidateContainer()
            End If
        End Set
    End Property

    <Category("Layout"), Localizable(True)> _
    Shadows Property X2() As Single
        Get
            Return m_X2
        End Get
        Set(ByVal Value As Single)
            If m_X2 <> Value Then
                m_X2 = Value
                Me.InvalidateContainer()
            End If
        End Set
    End Property

    <Category("Layout"), Localizable(True)> _
    Shadows Property Y1() As Single
        Get
            Return m_Y1
        End Get
        Set(ByVal Value As Single)
            If m_Y1 <> Value Then
                m_Y1 = Value
                Me.InvalidateContainer()
            End If
        End Set
    End Property

    <Category("Layout"), Localizable(True)> _
    Shadows Property Y2() As Single
        Get
            Return m_Y2
        End Get
        Set(ByVal Value As Single)
            If m_Y2 <> Value Then
                m_Y2 = Value
                Me.InvalidateContainer()
            End If
        End Set
    End Property

    Protected Friend Overrides Sub Refresh(ByVal gr As Graphics)

        If VB6Utils.IsDesignMode Then
            Exit Sub
        End If

        If Not MyBase.Visible Then
            Exit Sub
        End If

        ' A transparent border style draws nothing.
        If Me.BorderStyle = BorderStyleConstants.vbTransparent Then
            Exit Sub
        End If

        Dim ctrlContainer As IVB6ControlContainer = VB6Utils.GetControlContainer(Me)

        ' A line placed on a tab page takes its scale from the VB6SSTab that owns the page. With
        ' no such tab there is no scale to convert by, so nothing is drawn.
        If ctrlContainer Is Nothing AndAlso (TypeOf Me.GetNetContainer Is TabPage) Then
            ctrlContainer = TryCast(Me.GetNetContainer.Parent, VB6SSTab)
            If ctrlContainer Is Nothing Then
                Exit Sub
            End If
        End If

        ' X1 to Y2 are kept in the container's scale units and turned into pixels only here, so a
        ' scale change takes effect at the next paint.
        Dim x1, x2, y1, y2 As Integer

        x1 = ctrlContainer.ToPixelsX(Me.X1)
        y1 = ctrlContainer.ToPixelsY(Me.Y1)

        x2 = ctrlContainer.ToPixelsX(Me.X2)
        y2 = ctrlContainer.ToPixelsY(Me.Y2)

        ' The flat cap stops the stroke at the end points; the circles below supply the rounded
        ' ends.
        Using gdiPen As Pen = VB6Utils.CreatePen( _
            Me.BorderColor, Me.BorderWidth, _
            VB6Utils.VB6BorderStyleToNetDrawStyle(Me.BorderStyle), _
            DrawModeConstants.vbBlackness, _
            Nothing, FillStyleConstants.vbFSTransparent, _
            Drawing2D.LineCap.Flat)

            gr.DrawLine(gdiPen, x1, y1, x2, y2)

            ' draw ends for BorderWidth >= 3 
            If (Me.BorderWidth >= 3) Then

                ' "/" is floating-point division, so a width of 5 gives 2.5 and each 5-pixel
                ' circle is centred on its end point.
                Dim width As Single = Me.BorderWidth / 2

                Using endBrush As New SolidBrush(Me.BorderColor)
                    gr.FillEllipse(endBrush, _
                                   x1 - width, y1 - width, _
                                   CInt(Me.BorderWidth), CInt(Me.BorderWidth))

                    gr.FillEllipse(endBrush, _
                                   x2 - width, y2 - width, _
                                   CInt(Me.BorderWidth), CInt(Me.BorderWidth))
                End Using

            End If

        End Using

    End Sub

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6Line
        Return VB6Variant.ConvertToType(Of VB6Line)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6Line) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6Line)(obj)
    End Operator

End Class
