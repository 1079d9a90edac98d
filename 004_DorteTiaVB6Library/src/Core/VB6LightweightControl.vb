Imports System.ComponentModel

''' <summary>
''' Base of the windowless VB6 controls (Line, Shape): a component that its form or user
''' control paints on its own surface, in the container's scale.
''' </summary>
Public MustInherit Class VB6LightweightControl
    Inherits Component
    Implements IVB6Component, IVB6HasParentForm

    Private m_Name As String = ""
    Private m_Parent As IVB6ComponentContainer
    Private m_Visible As Boolean = True
    Private m_BorderStyle As VBRUN.BorderStyleConstants = VBRUN.BorderStyleConstants.vbBSSolid
    Private m_BorderColor As Color = Color.Black
    Private m_BorderWidth As Short = 1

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
            m_Parent = VB6Utils.SetParentForm(Me, value)
            InvalidateContainer()
        End Set
    End Property

    ''' <summary>
    ''' The control that the line is drawn on, when it isn't the form itself (a frame, a picture
    ''' box, a tab page).
    ''' </summary>
    <Browsable(False)>
    Public Property DrawingContainer() As Control

    <DefaultValue(True), Category("Behavior")>
    Public Property Visible() As Boolean
        Get
            Return m_Visible
        End Get
        Set(ByVal value As Boolean)
            If m_Visible = value Then Return
            m_Visible = value
            InvalidateContainer()
        End Set
    End Property

    <DefaultValue(GetType(VBRUN.BorderStyleConstants), "1"), Category("Appearance")>
    Public Property BorderStyle() As VBRUN.BorderStyleConstants
        Get
            Return m_BorderStyle
        End Get
        Set(ByVal value As VBRUN.BorderStyleConstants)
            m_BorderStyle = value
            InvalidateContainer()
        End Set
    End Property

    <Category("Appearance")>
    Public Property BorderColor() As Color
        Get
            Return m_BorderColor
        End Get
        Set(ByVal value As Color)
            m_BorderColor = value
            InvalidateContainer()
        End Set
    End Property

    <DefaultValue(1S), Category("Appearance")>
    Public Property BorderWidth() As Short
        Get
            Return m_BorderWidth
        End Get
        Set(ByVal value As Short)
            m_BorderWidth = value
            InvalidateContainer()
        End Set
    End Property

    ''' <summary>
    ''' The Windows Forms control whose surface the control is painted on.
    ''' </summary>
    Public Function GetNetContainer() As Control
        If DrawingContainer IsNot Nothing Then Return DrawingContainer
        Return TryCast(m_Parent, Control)
    End Function

    ''' <summary>
    ''' Repaints the surface the control is drawn on.
    ''' </summary>
    Protected Sub InvalidateContainer()
        Dim c As Control = GetNetContainer()
        If c IsNot Nothing Then c.Invalidate()
    End Sub

    ''' <summary>
    ''' Paints the control on gr, the surface of its container.
    ''' </summary>
    Protected Friend MustOverride Sub Refresh(ByVal gr As Graphics)

    ''' <summary>
    ''' Paints the visible lightweight controls drawn on surface.
    ''' </summary>
    Friend Shared Sub PaintAll(ByVal surface As Control, ByVal controls As List(Of VB6LightweightControl), ByVal gr As Graphics)
        For Each ctrl As VB6LightweightControl In controls
            If ctrl.GetNetContainer() Is surface Then ctrl.Refresh(gr)
        Next
    End Sub
End Class

''' <summary>
''' Replaces the Tabbed Dialog control (TabDlg.SSTab): a tab control whose pages hold the
''' controls in twips.
''' </summary>
<VB6Object("TabDlg.SSTab")>
Public Class VB6SSTab
    Inherits TabControl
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
            Return VB6Utils.GetControlIndex(Me)
        End Get
    End Property

    Private ReadOnly Property IVB6Component_Parent() As Object Implements IVB6Component.Parent
        Get
            Return Parent
        End Get
    End Property

    Public Function ToPixelsX(ByVal x As Single) As Integer Implements IVB6ControlContainer.ToPixelsX
        Return VB6Utils.TwipsToPixelsX(x)
    End Function

    Public Function ToPixelsY(ByVal y As Single) As Integer Implements IVB6ControlContainer.ToPixelsY
        Return VB6Utils.TwipsToPixelsY(y)
    End Function
End Class
