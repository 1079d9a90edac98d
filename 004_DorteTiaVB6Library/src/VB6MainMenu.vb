Imports System.ComponentModel

<System.ComponentModel.DefaultEvent("Click")> _
<VB6Object("VB.MainMenu", IgnoreMembers:="WindowList|NegotiatePosition", DefaultMember:="Enabled")> _
Public Class VB6MainMenu
    Inherits System.Windows.Forms.MenuStrip

    ''' <summary>
    ''' Returns the strip itself, giving access to MenuStrip members that the shadowed VB6
    ''' members hide.
    ''' </summary>
    <System.ComponentModel.Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property NetObject() As MenuStrip
        Get
            Return Me
        End Get
    End Property

#Region "Public properites"

    ''' <summary>
    ''' The requested visibility is kept apart from MyBase.Visible, because the base property
    ''' reads False while the form isn't shown.
    ''' </summary>
    Private m_Visible As Boolean = True

    ''' <summary>
    ''' Returns or sets a value indicating whether the main form menubar is shown.
    ''' </summary>
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.DefaultValue(True)> _
    Public Shadows Property Visible() As Boolean
        Get
            Return m_Visible
        End Get
        Set(ByVal Value As Boolean)
            ' Controls move only on a real change. Setting the same value twice would
            ' otherwise shift them twice.
            If m_Visible <> Value Then
                m_Visible = Value
                MyBase.Visible = Value

                ' if the MainMenu is assigned to a VB6Form, move all the controls in the form
                ' directly without showing the menubar, because a non-zero value is assigned to the
                ' MainMenu's height when the MenuItem objects are added; this happens on all the menu
                ' layout computation
                Dim frm As VB6Form = TryCast(Me.FindForm(), VB6Form)
                If frm IsNot Nothing AndAlso Not VB6Utils.IsDesignMode Then
                    ' if the MainMenu is invisible, move all the controls upwards; when it's set to visible
                    ' again, move all the controls down.
                    Dim deltaY As Int32 = Functions.IIF(Of Int32)(Value, Me.Height, -Me.Height)
                    MoveControls(frm, deltaY)

                    ' make sure to refresh the entire form. This fixes an issue with menus with
                    ' OwnerDraw = True; if we don't refresh the menu strip those menu items are drawn
                    ' under the toolbars because owner draw items are drawn the very first time
                    frm.Invalidate()
                End If
            End If
        End Set
    End Property

#End Region

    Private Sub MoveControls(ByVal frm As VB6Form, ByVal deltaY As Int32)
        ' Only direct children are moved. Controls inside containers move with their
        ' container.
        For Each c As Control In frm.Controls
            c.Top += deltaY
        Next
        ' Any lightweight control that isn't a VB6Shape is cast to VB6Line, so a different
        ' type throws here. A line has two endpoints, and both are shifted.
        For Each shape As VB6LightweightControl In frm.LightweightControls
            Dim vb6Shape As VB6Shape = TryCast(shape, VB6Shape)
            If vb6Shape IsNot Nothing Then
                vb6Shape.Top += deltaY
            Else
                Dim vb6Line As VB6Line = DirectCast(shape, VB6Line)
                vb6Line.Y1 += deltaY
                vb6Line.Y2 += deltaY
            End If

        Next
    End Sub

    Friend Sub UpdateVisible()
        ' Skipped in design mode and until the strip sits on a form.
        If VB6Utils.IsDesignMode = False AndAlso Me.FindForm() IsNot Nothing Then
            Visible = IsMenuBarVisible()
        End If
    End Sub

    ''' <summary>
    ''' The bar counts as visible if any top-level item is visible, and an empty bar gives
    ''' False. For VB6Menu items their own flag is read, because the base Visible reads False
    ''' while the strip isn't displayed.
    ''' </summary>
    Friend Function IsMenuBarVisible() As Boolean
        For Each item As ToolStripItem In Me.Items
            If TypeOf item Is VB6Menu Then
                If DirectCast(item, VB6Menu).Visible Then
                    Return True
                End If
            ElseIf item.Visible Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Shared Widening Operator CType(ByVal var As VB6Variant) As VB6MainMenu
        Return VB6Variant.ConvertToType(Of VB6MainMenu)(var)
    End Operator

    Public Shared Widening Operator CType(ByVal obj As VB6MainMenu) As VB6Variant
        Return VB6Variant.ConvertFromType(Of VB6MainMenu)(obj)
    End Operator

End Class
