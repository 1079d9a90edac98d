Imports Transformer.coreinterfaces
Namespace UI

<System.ComponentModel.ToolboxItem(True)> _
Friend Class fldTrigger
    Inherits fldBaseField

    Private _isVisible As Boolean = True

    Public Event ButtonClick()

    Private Sub Button1_Click() Handles Button1.Click
        ' The specific event fires before the generic clicked notification.
        RaiseEvent ButtonClick()
        RaiseClicked() ' expose a more generic event as well
    End Sub
    ''' <summary>
    ''' Returns the label on the button
    ''' </summary>
    <System.ComponentModel.Localizable(True)> _
    Public Overrides Property Caption() As String
        Get
            Return Button1.Text
        End Get
        Set(ByVal value As String)
            Button1.Text = value
        End Set
    End Property

    Friend Overrides Function Ifield_GetNavigatorStream() As Integer
        Return _navigatorStream
    End Function

    Private _navigatorStream As Integer
    Public Property NavigatorStream As Integer
        Get
            Return _navigatorStream
        End Get
        Set(ByVal value As Integer)
            _navigatorStream = value
            ' Only at design time and only for a nonzero target; setting zero later leaves the
            ' blue.
            If DesignMode And _navigatorStream <> 0 Then
                Button1.ForeColor = Color.Blue
            End If
        End Set
    End Property
    ''' <summary>
    ''' Switches only the inner button, so the field itself keeps its own enabled state.
    ''' </summary>
    Public Property Enabled As Boolean
        Get
            Return Button1.Enabled
        End Get
        Set(ByVal value As Boolean)
            Button1.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the button shown but greyed, and drops the field from the tab order.
    ''' </summary>
    Friend Overrides Sub Ifield_SetDisabled()
        Button1.Visible = True
        Button1.Enabled = False
        Me.TabStop = False
    End Sub

    Friend Overrides Function Ifield_GetEnabled() As Boolean
        Return Button1.Enabled
    End Function

    Friend Overrides Function Ifield_GetVisible() As Boolean
        Return _isVisible
    End Function

End Class
End Namespace
