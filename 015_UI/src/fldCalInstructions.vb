Imports System.ComponentModel
Imports TerminalSupportSoftwareResources.Properties

Namespace UI
''' <summary>
''' Shows one instruction at a time with a 1-based number. _position holds the zero-based index.
''' </summary>
Friend Class fldCalInstructions
    Inherits fldBaseField
    Implements ICalInstructions

    ''' <summary>
    ''' The base constructor has already built the context menu by the time this runs.
    ''' </summary>
    Public Sub New()
        ' this call is required by the Windows Form Designer.
        InitializeComponent()
        ' add any initialisation after the initializeComponent() call
        ' using its default value ensure that we don't display the 'Go to step' button if no stepnumber is going to be displayed.
        SetGoToStepEnableState()
    End Sub

    Protected Overrides Sub OnDisplayUiid(ByVal sender As Object, ByVal eventArgs As Garteno.Utilities.EventArgs(Of String()))
        RaiseDisplayUiidEvent(sender, eventArgs)
    End Sub

    Public Overrides Function GetEditOperations() As eEditFlags
        If Me.TextBox1.SelectionLength > 0 Then
            Return eEditFlags.eCOPY
        End If
        Return eEditFlags.eNONE
    End Function

    Public Overrides Sub Copy()
        TextBox1.Copy()
    End Sub

    Public Overrides Sub SelectAll()
        Me.TextBox1.SelectAll()
    End Sub
    
    <Browsable(False)> ReadOnly Property InstructionSetId() As String Implements ICalInstructions.InstructionSetId
        Get
            Return ID
        End Get
    End Property

    Private _position As Integer = 0

    Private Sub SetPosition(ByVal position As Integer)
        ' Out-of-range positions are ignored, which is what stops Next and Previous at the ends.
        ' An empty sequence leaves the text and buttons unchanged. _instructions must be assigned
        ' before any navigation.
        If position >= 0 And position < _instructions.Count Then
            _position = position
            ' Position 2 holding "Zero the meter" shows "3) Zero the meter".
            Me.TextBox1.Text = String.Format("{0}) {1}", _position + 1, _instructions(_position))
            ' Clears the selection, so Copy is unavailable until the user selects text again.
            Me.TextBox1.Select(0, 0)
            Me.btnPrevious.Enabled = _position > 0
            Me.btnNext.Enabled = _position < (_instructions.Count - 1)
            Me.btnRestart.Enabled = _position > 0
            ' GoToStepNumber is 1-based: with a value of 3, the button is disabled at _position 2.
            Me.btnGoToStep.Enabled = Not (_position + 1 = _goToStepNumber)
        End If
    End Sub

    ''' <summary>
    ''' Merged 'Status Message Text' with text containing the current instruction
    ''' </summary>
    Public WriteOnly Property Instructions As IEnumerable(Of String) Implements ICalInstructions.Instructions
        Set(ByVal value As IEnumerable(Of String))
            _instructions = value
            ' Assigning a new sequence always restarts at step 1.
            SetPosition(0)
        End Set
    End Property

    Private _instructions As IEnumerable(Of String)

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        SetPosition(_position + 1)
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        SetPosition(_position - 1)
    End Sub

    Private Sub btnRestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestart.Click
        SetPosition(0)
    End Sub

    Private Sub btnGoToStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoToStep.Click
        ' Converts the 1-based step to an index. A value of 0 or less is ignored, and SetPosition
        ' drops a step past the end.
        If Not _goToStepNumber <= 0 Then SetPosition(_goToStepNumber - 1)
    End Sub

    Private _goToStepNumber As Integer = 0
    ''' <summary>
    ''' Merged SelectedTestId with number identifying operator driven test step
    ''' </summary>
    ''' <value>Current step driven by operator to repeat a test</value>
    ''' <returns>Most recent step number represented in the current instruction text.</returns>
    <DefaultValue(0)> _
    Public Property GoToStepNumber As Integer Implements ICalInstructions.GoToStepNumber
        Get
            Return _goToStepNumber
        End Get
        Set(ByVal value As Integer)
            _goToStepNumber = value
            ' Only visibility and caption change here. Enabled is recalculated on the next
            ' SetPosition.
            SetGoToStepEnableState()
        End Set
    End Property

    ''' <summary>
    ''' sets the caption of the <c>btnGoToStep</c> button to the <c>GoToStepId</c> value
    ''' </summary>
    ''' <remarks>
    ''' If the value of <c>GotoStepId</c> is &lt;1 then the 'Go To Step' button is hidden, 
    ''' otherwise it is shown.
    ''' </remarks>
    Private Sub SetGoToStepEnableState()
        If Me.GoToStepNumber < 1 Then
            Me.btnGoToStep.Visible = False
        Else
            Me.btnGoToStep.Visible = True
            Me.btnGoToStep.Text = String.Format( _
                Resources.GoToStep_Tk0_, Me.GoToStepNumber)
        End If
    End Sub


End Class
End Namespace
