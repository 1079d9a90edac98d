''' <summary>
''' A message for the user: its text and buttons; a handler sets Answer.
''' </summary>
<Serializable()>
Public Class UserNotificationEventArgs
    Inherits EventArgs

    Public Sub New(prompt As String, style As MsgBoxStyle, answer As MsgBoxResult)
        Me.Prompt = prompt
        Me.Style = style
        Me.Answer = answer
    End Sub

    Public ReadOnly Property Prompt As String
    Public ReadOnly Property Style As MsgBoxStyle
    Public Property Answer As MsgBoxResult
End Class

''' <summary>
''' A progress bar's start (Maximum, Message) or a step of it (Increment, Message, ExtraInformation).
''' </summary>
Public Class ProgressEventArgs
    Inherits EventArgs

    Public Sub New(maximum As Integer, message As String, increment As Integer, extraInformation As String)
        Me.Maximum = maximum
        Me.Message = message
        Me.Increment = increment
        Me.ExtraInformation = extraInformation
    End Sub

    Public ReadOnly Property Maximum As Integer
    Public ReadOnly Property Message As String
    Public ReadOnly Property Increment As Integer
    Public ReadOnly Property ExtraInformation As String
End Class

''' <summary>
''' A list of what the user still has to do, under a message.
''' </summary>
Public Class TodoEventArgs
    Inherits EventArgs

    Public Sub New(message As String, todoList As IEnumerable(Of String))
        Me.Message = message
        Me.TodoList = todoList
    End Sub

    Public ReadOnly Property Message As String
    Public ReadOnly Property TodoList As IEnumerable(Of String)
End Class

''' <summary>
''' Asks whether the engine may change to TierName; a handler sets Result.
''' </summary>
Public Class ChangeTierEventArgs
    Inherits EventArgs

    Public Sub New(tierName As String)
        Me.TierName = tierName
    End Sub

    Public ReadOnly Property TierName As String
    Public Property Result As Boolean
End Class

''' <summary>
''' Asks which devices of a radio to take: a handler fills CheckboxStates (one a label, already
''' sized) or clears Cancelled.
''' </summary>
Public Class GetSelectedDevicesEventArgs
    Inherits EventArgs

    Public Sub New(labels As String(), multiSelect As Boolean)
        Me.Labels = labels
        Me.MultiSelect = multiSelect
        CheckboxStates = Enumerable.Repeat(selectDeviceCheckboxStates.eDisable, labels.Length).ToArray()
        Cancelled = True
    End Sub

    Public ReadOnly Property Labels As String()
    Public ReadOnly Property MultiSelect As Boolean
    Public Property CheckboxStates As selectDeviceCheckboxStates()
    Public Property Cancelled As Boolean
End Class

''' <summary>
''' The bounds, step and units of a number field.
''' </summary>
Public Class FieldDetailsEventArgs
    Inherits EventArgs

    Public Sub New(min As Double, max As Double, [step] As Double, units As String, hideBounds As Boolean)
        Me.Min = min
        Me.Max = max
        Me.Step = [step]
        Me.Units = units
        Me.HideBounds = hideBounds
    End Sub

    Public ReadOnly Property Min As Double
    Public ReadOnly Property Max As Double
    Public ReadOnly Property [Step] As Double
    Public ReadOnly Property Units As String
    Public ReadOnly Property HideBounds As Boolean
End Class
