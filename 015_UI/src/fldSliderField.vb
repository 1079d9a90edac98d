Option Strict On
Option Explicit On

Imports System.Xml
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Drawing

Namespace UI
Partial Friend Class fldSliderField
    Inherits UI.fldBaseField
    Implements IXMLReportable

    'This class implements a slider control as a XPA control. 

#Region " Global Variables and Constants"

    Private _navigatorStream As Integer

    Private _isVisible As Boolean
    Private _mouseIsDown As Boolean
    Private _safetyMargin As Double = 0.9
    Private _safetyOverrideEnabled As Boolean
    Private _largeStepOverrideEnabled As Boolean

#End Region

#Region "Private Subs and Functions"
    Private Sub KeyDownKeyUpHandler(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
    cmdUp.KeyDown, Slider1.KeyDown, cmdDown.KeyDown, _
    cmdUp.KeyUp, Slider1.KeyUp, cmdDown.KeyUp

        ' Shift and Ctrl are taken from the last key event on the child controls. Button clicks
        ' use that state too.
        _safetyOverrideEnabled = e.Shift
        _largeStepOverrideEnabled = e.Control
    End Sub

    Private Sub KeyPressHandler(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
    cmdUp.KeyDown, Slider1.KeyDown, cmdDown.KeyDown, Me.KeyDown
        Dim parentControl As Control = DirectCast(sender, Control)

        ' Handled stops the TrackBar from also changing its value on Up and Down.
        If e.KeyCode = Keys.Up Then

            Me.GetNextSlider(parentControl, False).Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Down Then

            Me.GetNextSlider(parentControl, True).Focus()
            e.Handled = True
        End If
    End Sub

    Private Function GetNextSlider(ByVal currentControl As Control, ByVal forward As Boolean) As Control
        Dim currentSlider As Control = Me.GetParentOfType(Of fldSliderField)(currentControl)
        Dim parentFrame As Control = Me.GetParentOfType(Of fldFrame)(currentControl)
        If parentFrame Is Nothing OrElse currentSlider Is Nothing Then
            Return currentControl
        End If

        Dim currChild As Control = parentFrame.GetNextControl(currentControl, forward)
        ' And binds tighter than OrElse. The loop skips non-slider controls and this field itself,
        ' and ends at Nothing.
        While currChild IsNot Nothing AndAlso Not TypeOf currChild Is fldSliderField OrElse currChild Is currentSlider

            currChild = parentFrame.GetNextControl(currChild, forward)
        End While

        ' With no other slider in the frame, focus stays where it was.
        If currChild Is Nothing Then
            Return currentControl
        End If

        Return currChild
    End Function

    ''' <summary>
    ''' Returns the control itself if it matches, else its nearest matching ancestor, else Nothing.
    ''' </summary>
    Private Function GetParentOfType(Of T)(ByVal currentControl As Control) As Control

        If TypeOf currentControl Is T Then
            Return currentControl
        Else
            Dim currParent As Control = currentControl.Parent
            While currParent IsNot Nothing AndAlso Not TypeOf currParent Is T
                currParent = currParent.Parent
            End While

            If currParent Is Nothing Then
                Return Nothing
            End If

            Return currParent
        End If
    End Function

    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click

        ' Buttons move by 1; ValueChanged then applies the margin and large-step rules.
        If Slider1.Value < Slider1.Maximum Then
            Slider1.Value += 1
        End If

        Slider1.Focus()
    End Sub

    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        If Slider1.Value > Slider1.Minimum Then
            Slider1.Value -= 1

        End If

        Slider1.Focus()
    End Sub

    Private Sub Slider1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Slider1.ValueChanged
        ' While dragging, no rules are applied. MouseUp calls this handler once with the final
        ' position.
        If _mouseIsDown Then
            Return
        End If

        ' Text1 still holds the last accepted value here, because it is only rewritten at the end
        ' of this handler. It must hold an integer, or CInt fails on it.
        Dim lastValidValue As Integer = CInt(Me.Text())
        ' Past the margin without Shift, any move that does not lower the value is reverted. The
        ' nested ValueChanged sees the same value and stops.
        If Me.IsPastSafetyMargin() And Not _safetyOverrideEnabled Then
            If CInt(Me.Text()) <= Slider1.Value Then
                Slider1.Value = lastValidValue
                Return
            End If
        End If

        ' Ctrl replaces the raw move with a move of SLIDER_STEP from the last value. With Maximum
        ' 100 and a last value plus SLIDER_STEP of 104, the value becomes 100. The nested call
        ' computes the same target, because Text1 is unchanged.
        If _largeStepOverrideEnabled And Not Me.IsPastSafetyMargin() Then
            ' Large steps are disabled when past safety margin. CF-6200
            If Slider1.Value > lastValidValue Then
                Dim newValue As Integer = lastValidValue + SLIDER_STEP
                Slider1.Value = If(newValue <= Slider1.Maximum, newValue, Slider1.Maximum)
            ElseIf Slider1.Value < lastValidValue Then
                Dim newValue As Integer = lastValidValue - SLIDER_STEP
                Slider1.Value = If(newValue >= Slider1.Minimum, newValue, Slider1.Minimum)
            End If
        End If

        Me.UpdateTextboxVisualState()
        ' OnChange is raised only when the shown value really changes, so reverted moves and
        ' nested calls report nothing.
        If CInt(Me.Text()) <> Slider1.Value Then
            Text = Slider1.Value.ToString()
            Me.ToolTip1.SetToolTip(Me, Me.Text())
            Me.OnChange()
        End If
    End Sub

    Private Sub UpdateTextboxVisualState()
        ' Reset first, so that dropping below the margin restores the default text color.
        Text1.ForeColor = Control.DefaultForeColor

        ' A disabled slider never shows red.
        If Me.IsPastSafetyMargin() And Slider1.Enabled Then
            Text1.ForeColor = Color.White
            Text1.BackColor = Color.Red
        Else
            Text1.BackColor = SystemColors.Control
        End If
    End Sub

    Friend Overrides Sub Ifield_Copy()
        SmartClipboard.SetText(Text1.Text)
    End Sub

    Friend Overrides Sub Ifield_Cut()
        ' The value box is read-only, so Cut only copies.
        Me.Ifield_Copy()
    End Sub

    Friend Overrides Function Ifield_GetEditOperations() As eEditFlags
        Return eEditFlags.eNONE
    End Function

    Friend Overrides Function Ifield_GetEnabled() As Boolean
        Return Slider1.Enabled
    End Function

    Friend Overrides Function Ifield_GetNavigatorStream() As Integer
        Return _navigatorStream
    End Function

    Friend Overrides Function Ifield_GetValue() As Object
        Return Text
    End Function

    Friend Overrides Function Ifield_GetVisible() As Boolean
        Return _isVisible
    End Function

    Friend Overrides Sub Ifield_Paste()
        Text1.Text = Clipboard.GetText()
    End Sub

    Friend Overrides Sub Ifield_SelectAll()
        Text1.SelectAll()
    End Sub

    Friend Overrides Sub Ifield_SetDisabled()
        _isVisible = True
        Text1.Visible = True
        Text1.Enabled = False
        Slider1.Visible = True
        cmdUp.Visible = True
        cmdDown.Visible = True
        Slider1.Enabled = False
        Me.UpdateTextboxVisualState()
        cmdUp.Enabled = False
        cmdDown.Enabled = False
        Me.TabStop = False
    End Sub

    Friend Overrides Sub Ifield_SetFocus()
        If Slider1.Visible Then
            Slider1.Focus()
        End If
    End Sub

    Friend Overrides Sub Ifield_SetInvisible()
        Text1.Visible = False
        Me.TabStop = False
        Slider1.Visible = False
        cmdDown.Visible = False
        cmdUp.Visible = False
        Text1.BackColor = SystemColors.Window
        _isVisible = False
    End Sub

    Friend Overrides Sub Ifield_SetValue(ByRef Value As Object)
        If IsNumeric(Value) Then
            ' Text is set before the slider, so the ValueChanged that follows finds them equal. It
            ' then neither blocks the value nor raises OnChange. Values outside Minimum to Maximum
            ' make the TrackBar throw. Non-numeric values are ignored.
            Text = Value.ToString()
            Slider1.Value = CInt(Value)
            Me.UpdateTextboxVisualState()
        End If
    End Sub

#End Region

#Region "Public Properties"

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> Public Property NavigatorStream() As Integer
        Set(ByVal Value As Integer)
            _navigatorStream = Value
        End Set

        Get
            Return _navigatorStream
        End Get
    End Property

    Public Property Text() As String
        Set(ByVal Value As String)
            Text1.Text = Value
        End Set
        Get
            Return Text1.Text
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> Public WriteOnly Property Min() As Integer
        Set(ByVal Value As Integer)
            Slider1.Minimum = Value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> Public WriteOnly Property Max() As Integer
        Set(ByVal Value As Integer)
            Slider1.Maximum = Value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> Public WriteOnly Property [Step]() As Integer
        Set(ByVal Value As Integer)
            ' Only 1 is accepted, since the buttons always move by 1.
            If Value <> 1 Then
                Throw New NotSupportedException("The step property is not supported on sliders.")
            End If
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)> Public Property SafetyMargin() As Double
        Get
            Return _safetyMargin
        End Get

        Set(ByVal value As Double)
            ' Clamped to 0 through 1, so 1.5 becomes 1.0 and -0.2 becomes 0.0.
            _safetyMargin = value
            If (_safetyMargin > 1.0) Then
                _safetyMargin = 1.0
            ElseIf (_safetyMargin < 0.0) Then
                _safetyMargin = 0.0
            End If

            Me.UpdateTextboxVisualState()
        End Set
    End Property

    Public Property SafetyMarginParameter() As String
        Get
            Return _SafetyMarginParameter
        End Get
        Set(value As String)
            _SafetyMarginParameter = value
        End Set
    End Property
    Dim _SafetyMarginParameter As String

    Private Function IsPastSafetyMargin() As Boolean
        ' The ratio uses Maximum only, not Minimum. For example, Value 91 and Maximum 100 give
        ' 0.91, which is past the default margin of 0.9.
        Return ((CDbl(Slider1.Value) / Slider1.Maximum) > Me.SafetyMargin)
    End Function

    Public ReadOnly Property ProcessChildren() As Boolean Implements IXMLReportable.ProcessChildren
        Get
            Return False
        End Get
    End Property

    Public Function ToXml(ByVal serializer As FormToXml, ByVal parentNode As System.Xml.XmlNode, ByVal navigatorStream As Integer, ByVal forcePrint As Boolean) As System.Xml.XmlNode Implements IXMLReportable.ToXml
        Return parentNode
    End Function

    Private Sub Slider1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Slider1.MouseDown
        _mouseIsDown = True
    End Sub

    Private Sub Slider1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Slider1.MouseUp
        _mouseIsDown = False
        Slider1_ValueChanged(sender, e)
    End Sub

#End Region

End Class
End Namespace
