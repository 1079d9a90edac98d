Imports System.Reflection

Friend Class VB6HiddenStartupForm

    Public Shared Instance As VB6HiddenStartupForm
    Private Shared MainMethod As MethodBase
    Private Shared MainArguments As Object()

    ''' <summary>
    ''' Returns False when a startup form already exists, so the entry point is never started twice;
    ''' otherwise blocks in the message loop until this form closes.
    ''' </summary>
    Friend Shared Function Run(ByVal ParamArray arguments As String()) As Boolean
        If Instance IsNot Nothing Then
            Return False
        End If
        MainArguments = arguments
        MainMethod = Assembly.GetEntryAssembly().EntryPoint
        Instance = New VB6HiddenStartupForm()
        Application.Run(Instance)
        Return True
    End Function

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        ' Moves the one-pixel form off screen so it isn't seen before OnActivated hides it.
        Me.Left = -Me.Width
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        MyBase.OnActivated(e)
        Me.Hide()
        ' Main may take no parameters or one string array; the array is wrapped so Invoke passes
        ' it as a single argument.
        If MainMethod.GetParameters().Length = 0 Then
            MainMethod.Invoke(Nothing, Nothing)
        Else
            MainMethod.Invoke(Nothing, New Object() {MainArguments})
        End If
        ' If Main opened no forms, closing this form ends Application.Run.
        If Not VB6Methods.Forms6.HasOpenForms(Nothing) Then
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Called as a form closes; the closing form is passed so HasOpenForms can decide whether the
    ''' startup form should close too.
    ''' </summary>
    Public Shared Sub NotifyFormClosed(ByVal form As Form)
        If Instance IsNot Nothing AndAlso Not VB6Methods.Forms6.HasOpenForms(form) Then
            Instance.Close()
        End If
    End Sub

End Class
