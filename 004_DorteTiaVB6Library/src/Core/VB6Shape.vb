Imports System.ComponentModel

''' <summary>
''' Replaces the VB6 Shape control (a rectangle), painted by its container as VB6Line is.
''' </summary>
<ToolboxItem(True), VB6Object("VB.Shape", DefaultMember:="Visible")>
Public Class VB6Shape
    Inherits VB6LightweightControl

    ''' <summary>
    ''' Position and size are kept in the container's scale and are converted to pixels only when
    ''' painting.
    ''' </summary>
    Private m_Left, m_Top, m_Width, m_Height As Single

    <Category("Layout")>
    Public Property Left() As Single
        Get
            Return m_Left
        End Get
        Set(ByVal value As Single)
            m_Left = value
            ' Each layout setter repaints the container at once, even when the value hasn't
            ' changed.
            InvalidateContainer()
        End Set
    End Property

    <Category("Layout")>
    Public Property Top() As Single
        Get
            Return m_Top
        End Get
        Set(ByVal value As Single)
            m_Top = value
            InvalidateContainer()
        End Set
    End Property

    <Category("Layout")>
    Public Property Width() As Single
        Get
            Return m_Width
        End Get
        Set(ByVal value As Single)
            m_Width = value
            InvalidateContainer()
        End Set
    End Property

    <Category("Layout")>
    Public Property Height() As Single
        Get
            Return m_Height
        End Get
        Set(ByVal value As Single)
            m_Height = value
            InvalidateContainer()
        End Set
    End Property

    Protected Friend Overrides Sub Refresh(ByVal gr As Graphics)
        ' A transparent border draws nothing, and the interior is never filled.
        If Not Visible OrElse BorderStyle = VBRUN.BorderStyleConstants.vbTransparent Then Return
        Dim container As IVB6ControlContainer = VB6Utils.GetControlContainer(Me)
        ' Without a drawing container or a parent form that converts coordinates, the shape isn't
        ' drawn.
        If container Is Nothing Then Return
        Using pen As Pen = VB6Utils.CreatePen(BorderColor, BorderWidth, VB6Utils.VB6BorderStyleToNetDrawStyle(BorderStyle), VBRUN.DrawModeConstants.vbCopyPen, Nothing, VBRUN.FillStyleConstants.vbFSTransparent, Drawing2D.LineCap.Flat)
            Dim x As Integer = container.ToPixelsX(m_Left), y As Integer = container.ToPixelsY(m_Top)
            ' The size comes from the converted right and bottom edges, not from converting Width
            ' and Height. At 96 dpi (15 twips a pixel), Left=100 and Width=100 give x=7 and right
            ' edge 13, so a width of 6; converting Width alone would give 7.
            gr.DrawRectangle(pen, x, y, container.ToPixelsX(m_Left + m_Width) - x, container.ToPixelsY(m_Top + m_Height) - y)
        End Using
    End Sub
End Class
