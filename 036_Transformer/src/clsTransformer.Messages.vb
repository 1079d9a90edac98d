Imports System.Text
Imports XpaCore.CommonTier.ImportHelpers
Imports Resources = TerminalSupportSoftwareResources.Properties.Resources

' The engine as the messenger of its tier and its provider (ITransMessage): messages, questions,
' progress and UI refreshes become the engine's events; the radio's test mode, licence reads and
' imports go through the engine's members.
Partial Public Class clsTransformer

#Region "Messages and questions"

    ''' <summary>
    ''' Tells the host (MsgBox, then GeneralDialog unless messages are off) and returns its answer;
    ''' answer is what a host that does not answer gives.
    ''' </summary>
    Private Function RaiseDialog(prompt As String, style As MsgBoxStyle, answer As MsgBoxResult) As MsgBoxResult
        RaiseEvent MsgBox(prompt, style, answer)
        If mblnDisplayMessages Then
            Dim dialog As New UserNotificationEventArgs(prompt, style, answer)
            RaiseEvent GeneralDialog(Me, dialog)
            answer = dialog.Answer
        End If
        Return answer
    End Function

    ''' <summary>
    ''' The answer a dialog of these buttons gives when nobody presses one.
    ''' </summary>
    Private Shared Function DefaultAnswer(style As MsgBoxStyle) As MsgBoxResult
        Select Case style And &H7
            Case MsgBoxStyle.YesNo, MsgBoxStyle.YesNoCancel
                Return MsgBoxResult.Yes
            Case MsgBoxStyle.OkCancel
                Return MsgBoxResult.Ok
            Case MsgBoxStyle.AbortRetryIgnore
                Return MsgBoxResult.Abort
            Case MsgBoxStyle.RetryCancel
                Return MsgBoxResult.Cancel
            Case Else
                Return MsgBoxResult.Ok
        End Select
    End Function

    Private Function ITransMessage_MsgBox(prompt As String, buttons As MsgBoxStyle, ParamArray args As Object()) As MsgBoxResult Implements ITransMessage.MsgBox
        If args IsNot Nothing AndAlso args.Length > 0 Then
            prompt = String.Format(prompt, args)
        End If
        Return RaiseDialog(prompt, buttons, DefaultAnswer(buttons))
    End Function

    Private Property DisplayMessages As Boolean Implements ITransMessage.DisplayMessages
        Get
            Return mblnDisplayMessages
        End Get
        Set(value As Boolean)
            mblnDisplayMessages = value
        End Set
    End Property

    Private Sub OnMsgBox(prompt As String, style As MsgBoxStyle) Implements Itransformer.OnMsgBox
        OnMsgBox(prompt, style, MsgBoxResult.Ok)
    End Sub

    ''' <summary>
    ''' A message the host's own code shows through the engine (NotifyUser).
    ''' </summary>
    Private Sub OnMsgBox(prompt As String, style As MsgBoxStyle, ByRef answer As MsgBoxResult) Implements Itransformer.OnMsgBox
        answer = DefaultAnswer(style)
        RaiseEvent MsgBox(prompt, style, answer)
        Dim notification As New UserNotificationEventArgs(prompt, style, answer)
        RaiseEvent NotifyUser(Me, notification)
        answer = notification.Answer
    End Sub

    Private Function RaiseGeneralDialog(prompt As String, style As MsgBoxStyle, args As String()) As MsgBoxResult Implements Itransformer.RaiseGeneralDialog
        Dim dialog As New UserNotificationEventArgs(String.Format(prompt, If(args, New String() {})), style, DefaultAnswer(style))
        RaiseEvent GeneralDialog(Me, dialog)
        Return dialog.Answer
    End Function

    Private Sub ShowTodoList(prompt As String, items As IEnumerable(Of String)) Implements ITransMessage.ShowTodoList
        RaiseEvent TodoList(Me, New TodoEventArgs(prompt, items.ToList()))
    End Sub

    ''' <summary>
    ''' The validation's messages, to the host's log (ValidationLog) where it keeps one, else as a
    ''' message: errors stop what the user was doing; warnings let him go on.
    ''' </summary>
    Private Sub ShowValidationForm(messages As String, hasErrors As Boolean, hasWarnings As Boolean, ByRef cancel As Boolean) Implements ITransMessage.ShowValidationForm
        If ValidationLogEvent IsNot Nothing Then
            Dim log As New ValidationLogEventArgs(messages, hasErrors, hasWarnings)
            RaiseEvent ValidationLog(Me, log)
            cancel = log.Cancel OrElse hasErrors
            Return
        End If
        If hasErrors Then
            RaiseDialog(messages, MsgBoxStyle.Critical, MsgBoxResult.Ok)
            cancel = True
        ElseIf hasWarnings Then
            cancel = RaiseDialog(messages, MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation, MsgBoxResult.Ok) = MsgBoxResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' Asks whether the changes that follow from an edit may be made.
    ''' </summary>
    Private Function ConfirmDependentChanges(question As String, changes As IEnumerable(Of String)) As Boolean Implements ITransMessage.ConfirmDependentChanges
        Dim text As New StringBuilder(question)
        For Each change In changes
            text.AppendLine().Append(change)
        Next
        Return RaiseDialog(text.ToString(), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, MsgBoxResult.Yes) = MsgBoxResult.Yes
    End Function

    Private Function RaiseConfirmDependentChanges(question As String, changes As IEnumerable(Of String)) As Boolean Implements ITransMessage.RaiseConfirmDependentChanges
        Return ConfirmDependentChanges(question, changes)
    End Function

    ''' <summary>
    ''' The texts are the resources of the culture the program runs in already; args fill them.
    ''' </summary>
    Private Function Translate(text As String, ParamArray args As String()) As String Implements ITransMessage.Translate
        Return If(args Is Nothing OrElse args.Length = 0, text, String.Format(text, args))
    End Function

    Private ReadOnly Property IsAlphaBuild As Boolean Implements ITransMessage.IsAlphaBuild
        Get
            Return Branding.IsAlphaBuild
        End Get
    End Property

    Private ReadOnly Property UIVersion As String Implements ITransMessage.UIVersion
        Get
            Return mstrUIVersion
        End Get
    End Property

#End Region

#Region "UI refreshes"

    Private Sub ITransMessage_UpdateUIField(uiid As String, recordNumber As Integer, value As Object) Implements ITransMessage.UpdateUIField
        RaiseEvent UpdateUIField(Me, New UIFieldEventArgs(uiid, String.Empty, recordNumber, value))
    End Sub

    Private Sub RefreshGridByUIID(uiid As String) Implements ITransMessage.RefreshGridByUIID
        RaiseEvent RefreshGrid(Me, New UIFieldEventArgs(uiid, String.Empty, 0, Nothing))
    End Sub

    Private Sub UpdateNavigatorByGridId(gridId As String) Implements ITransMessage.UpdateNavigatorByGridId
        RaiseEvent UpdateNavigator(Me, New UIFieldEventArgs(String.Empty, gridId, 0, Nothing))
    End Sub

    ''' <summary>
    ''' A tier's own add or delete of a grid's record (a new zone's first channel): made as the
    ''' user's Add and Delete make it, and the grids hear of it.
    ''' </summary>
    Private Sub AddRecord(uiid As String, gridId As String, Optional recordNumber As Integer = 0) Implements ITransMessage.AddRecord
        AddRecordByUIID(uiid, gridId, recordNumber)
    End Sub

    Private Sub DeleteRecord(uiid As String, gridId As String, recordNumber As Integer) Implements ITransMessage.DeleteRecord
        DeleteRecordsByUIID(uiid, gridId, {recordNumber})
    End Sub

    Private Sub DisableUserEvents(disable As Boolean) Implements ITransMessage.DisableUserEvents, ITransMessage.RaiseDisableUserEvents
        RaiseEvent UserEventsDisabled(Me, New EventArgs(Of Boolean)(disable))
    End Sub

    Private Sub RaiseChangeToSpecificationsForm() Implements ITransMessage.RaiseChangeToSpecificationsForm
        RaiseEvent ChangeToSpecificationsForm(Me, EventArgs.Empty)
    End Sub

    Private Sub RaiseFieldHasChanged() Implements Itransformer.RaiseFieldHasChanged
        RaiseEvent FieldHasChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub ShowHourglass() Implements Itransformer.MouseHourglass, Itransformer.RaiseMouseHourglass
        RaiseEvent MouseHourglass(Me, EventArgs.Empty)
    End Sub

    Private Sub ShowDefaultCursor() Implements Itransformer.MouseDefault, Itransformer.RaiseMouseDefault
        RaiseEvent MouseDefault(Me, EventArgs.Empty)
    End Sub

#End Region

#Region "Progress"

    Private mintProcessingPercentage As Integer

    Private Sub RaiseProcessingStart(message As String) Implements ITransMessage.RaiseProcessingStart
        mintProcessingPercentage = 0
        RaiseEvent ProgressBarStart(Me, New ProgressEventArgs(100, message, 0, String.Empty))
    End Sub

    Private Sub RaiseProcessingProgress(message As String, percentage As Integer) Implements ITransMessage.RaiseProcessingProgress
        RaiseEvent ProgressPing(Me, New ProgressEventArgs(0, message, percentage - mintProcessingPercentage, percentage & "%"))
        mintProcessingPercentage = percentage
    End Sub

    Private Sub RaiseProcessingEnd() Implements ITransMessage.RaiseProcessingEnd
        RaiseEvent ProgressBarEnd(Me, New EventArgs(Of Boolean)(True))
    End Sub

    Private Sub RaiseProgressBarStart(max As Integer, progressTitle As String) Implements ITransMessage.RaiseProgressBarStart
        RaiseEvent ProgressBarStart(Me, New ProgressEventArgs(max, progressTitle, 0, String.Empty))
    End Sub

    Private Sub RaiseProgressPing(lngIncrement As Integer, strItemName As String, strItemPercentage As String) Implements ITransMessage.RaiseProgressPing
        RaiseEvent ProgressPing(Me, New ProgressEventArgs(0, strItemName, lngIncrement, strItemPercentage))
    End Sub

    ''' <summary>
    ''' Asks the host which devices of a radio to use: selected comes in with the defaults and
    ''' goes out with the host's choice.
    ''' </summary>
    Private Sub RaiseGetSelectedDevices(multiSelect As Boolean, devices As String(), ByRef selected As Boolean(), ByRef cancelled As Boolean, checkBand As Boolean) Implements ITransMessage.RaiseGetSelectedDevices
        Dim request As New GetSelectedDevicesEventArgs(devices, multiSelect)
        For index = 0 To Math.Min(devices.Length, selected.Length) - 1
            request.CheckboxStates(index) = If(selected(index), selectDeviceCheckboxStates.eEnable, selectDeviceCheckboxStates.eDisable)
        Next
        RaiseEvent GetSelectedDevices(Me, request)
        cancelled = request.Cancelled
        selected = request.CheckboxStates.Select(Function(state) state = selectDeviceCheckboxStates.eEnable).ToArray()
    End Sub

#End Region

#Region "The radio's test mode"

    ''' <summary>
    ''' Sends "command parameters" to the radio in test mode; the reply's values (it gives them
    ''' separated by commas), or Nothing when the command failed (errorMessage shown then).
    ''' </summary>
    Private Function PhoenixCommand(command As Integer, Optional parameters As String = "", Optional errorMessage As String = "") As String() Implements ITransMessage.PhoenixCommand
        Dim text = If(String.IsNullOrEmpty(parameters), command.ToString(), command & " " & parameters)
        Dim reported = 0
        Dim count As Itransformer.MsgBoxEventHandler = Sub(prompt As String, buttons As MsgBoxStyle, ByRef answer As MsgBoxResult) reported += 1
        AddHandler MsgBox, count
        Dim reply As String
        Try
            reply = Interrogation.PhoenixCommand(text, errorMessage)
        Finally
            RemoveHandler MsgBox, count
        End Try
        If reply Is Nothing OrElse (reply.Length = 0 AndAlso reported > 0) Then
            If Not String.IsNullOrEmpty(errorMessage) Then
                ITransMessage_MsgBox(errorMessage, MsgBoxStyle.Exclamation)
            End If
            Return Nothing
        End If
        ' The reply ends with the test mode's prompt, CR then "-": the values stand before it.
        Dim promptAt = reply.LastIndexOf(vbCr & "-", StringComparison.Ordinal)
        If promptAt >= 0 Then
            reply = reply.Substring(0, promptAt)
        End If
        Return If(reply.Length = 0, New String() {}, reply.Split(","c).Select(Function(value) value.Trim()).ToArray())
    End Function

    Private Function MultiplePhoenixCommands(commands As PhoenixCommands) As Boolean Implements ITransMessage.MultiplePhoenixCommands
        Return commands.All(Function(c) PhoenixCommand(c.Command, c.Parameters) IsNot Nothing)
    End Function

    Private Sub PhoenixSliderCommand(uiid As String, command As Integer, parameters As String, Optional errorMessage As String = "") Implements ITransMessage.PhoenixSliderCommand
        Interrogation.SliderCommand(uiid, If(String.IsNullOrEmpty(parameters), command.ToString(), command & " " & parameters))
    End Sub

    Private Sub EndPhoenixSlider(Optional uiid As String = Nothing) Implements ITransMessage.EndPhoenixSlider
        Interrogation.EndSlider(If(uiid, String.Empty))
    End Sub

    Private ReadOnly Property PhoenixRadioState As ePhoenix_Radio_State Implements ITransMessage.PhoenixRadioState
        Get
            Return Interrogation.PhoenixState
        End Get
    End Property

    Private Function ChangePhoenixRadioState(state As ePhoenix_Radio_State, commPort As String, showErrors As Boolean) As Boolean Implements ITransMessage.ChangePhoenixRadioState
        Dim display = mblnDisplayMessages
        mblnDisplayMessages = display AndAlso showErrors
        Try
            Return Interrogation.RequestChangeRadioState(CInt(state), If(String.IsNullOrEmpty(commPort), GetSetting("CommPort"), commPort))
        Finally
            mblnDisplayMessages = display
        End Try
    End Function

    Private Sub ReadItemFromRadio(itemNumber As Integer) Implements ITransMessage.ReadItemFromRadio
        If CurrentProvider IsNot Nothing AndAlso CurrentProvider.Items.Exists(itemNumber) Then
            Interrogation.ReadItem(CurrentProvider, CurrentProvider.Items(itemNumber))
        End If
    End Sub

    Private Function ITransMessage_ReadFLC(featureCodesToRead As String, stayConnected As Boolean, programming As Boolean) As ReadFlcResponse Implements ITransMessage.ReadFLC
        Dim results = String.Empty, serialNumber = String.Empty
        Dim status = Interrogation.ReadFLC(featureCodesToRead, results, stayConnected, programming, CurrentProvider, serialNumber)
        Return New ReadFlcResponse(status, results)
    End Function

    ''' <summary>
    ''' The radio the last interrogation decoded, its tier read as the engine's kind of tier
    ''' (programming or calibration).
    ''' </summary>
    Private Function GetLastDecodedConfigData() As IRadioInfo Implements ITransMessage.GetLastDecodedConfigData
        Dim info = Interrogation.GetLastDecodedConfigData()
        If info IsNot Nothing Then
            info.RectifyConfigData(IsProgTier())
        End If
        Return info
    End Function

    Private Sub ClearLastDecodedConfig() Implements ITransMessage.ClearLastDecodedConfig
        Interrogation.ClearLastDecodedConfig()
    End Sub

#End Region

#Region "Keys that the program does not hold"

    ''' <summary>
    ''' The algorithm and key that answer a protected radio's challenge are not in this program:
    ''' no answer is made, so the radio refuses the session.
    ''' </summary>
    Private Function EncryptAuthorisationChallenge(strPlainTextChallenge As String) As String Implements ITransMessage.EncryptAuthorisationChallenge
        Return String.Empty
    End Function

    ''' <summary>
    ''' TEA (024) with the key given; the built-in key the callers leave empty is not in this
    ''' program, and none is made up: without a key the text stays as it is.
    ''' </summary>
    Private Function TEAEncryptString(text As String, key As String, hex As Boolean) As String Implements ITransMessage.TEAEncryptString
        If String.IsNullOrEmpty(key) OrElse String.IsNullOrEmpty(text) Then
            Return text
        End If
        Dim data = TinyEncryptionAlgorithm.Encrypt(Encoding.UTF8.GetBytes(text), Encoding.UTF8.GetBytes(key))
        Return If(hex, String.Concat(data.Select(Function(b) b.ToString("X2"))), Convert.ToBase64String(data))
    End Function

    Private Function TEADecryptString(text As String, key As String, hex As Boolean) As String Implements ITransMessage.TEADecryptString
        If String.IsNullOrEmpty(key) OrElse String.IsNullOrEmpty(text) Then
            Return text
        End If
        Dim data = If(hex, Enumerable.Range(0, text.Length \ 2).Select(Function(i) Convert.ToByte(text.Substring(2 * i, 2), 16)).ToArray(), Convert.FromBase64String(text))
        Return Encoding.UTF8.GetString(TinyEncryptionAlgorithm.Decrypt(data, Encoding.UTF8.GetBytes(key))).TrimEnd(ChrW(0))
    End Function

#End Region

#Region "Imports"

    Private mblnShowPasteMessages As Boolean = True

    ''' <summary>
    ''' How a column's spreadsheet values are checked: against the items of a combo field (its
    ''' tier's, per record, where it makes them), else taken as they are.
    ''' </summary>
    Private Function BuildComboHelper(provider As Iprovider, uiid As String) As IComboImportHelper Implements ITransMessage.BuildComboHelper
        Dim items As ComboItems = Nothing
        Dim itemsType = ComboItemsType.items
        If Not GetComboItemsByUIID(uiid, 1, items, itemsType) OrElse items.Count = 0 Then
            Return New NonComboHelper()
        End If
        If itemsType = ComboItemsType.Transform Then
            Return New CalculatedComboItemsHelper(Function(record)
                                                      Dim recordItems As ComboItems = Nothing
                                                      GetComboItemsByUIID(uiid, record, recordItems)
                                                      Return recordItems
                                                  End Function)
        End If
        Return New FixedComboItemHelper(items)
    End Function

    ''' <summary>
    ''' Sets the record's fields from one spreadsheet row (dataRowIndex from 0); a value refused
    ''' stops the import, after its message (while the user has not turned them off).
    ''' </summary>
    Private Function PasteDataToRecord(provider As Iprovider, recordNumber As Integer, dataRowIndex As Integer, columns As IEnumerable(Of IColumnImportHelper),
                                       worksheetName As String, showMessages As Boolean) As Boolean Implements ITransMessage.PasteDataToRecord
        For Each column In columns
            Dim value = If(dataRowIndex < column.Values.Length, column.Values(dataRowIndex), String.Empty)
            If String.IsNullOrEmpty(value) AndAlso column.IgnoreBlankValues Then
                Continue For
            End If
            Dim checked = column.ComboHelper.ValidateComboValue(recordNumber, value)
            If Not checked.Successful OrElse Not SetValueByUIID(column.Uiid, checked.Result, recordNumber, showMessages AndAlso mblnShowPasteMessages, True) Then
                If showMessages AndAlso mblnShowPasteMessages AndAlso Not checked.Successful Then
                    If RaiseDialog(String.Format(Resources._IsAnInvalidValueFor_InThe_Worksheet, value, column.Header, worksheetName),
                                   MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation, MsgBoxResult.Ok) = MsgBoxResult.Cancel Then
                        mblnShowPasteMessages = False
                    End If
                End If
                Return False
            End If
        Next
        Return True
    End Function

    Private Function PasteData(provider As Iprovider, columns As IEnumerable(Of IColumnImportHelper), firstRow As Integer, rowCount As Integer, gridId As String,
                               message As String, worksheetName As String) As Boolean Implements ITransMessage.PasteData
        Dim helpers = columns.ToList()
        RaiseProgressBarStart(rowCount, String.Format(message, 0, rowCount))
        Try
            For row = 0 To rowCount - 1
                Dim record As Integer
                If Not AddRecordByUIID(helpers(0).Uiid, gridId, record) OrElse
                   Not PasteDataToRecord(provider, record, firstRow - 1 + row, helpers, worksheetName, True) Then
                    Return False
                End If
                RaiseProgressPing(1, String.Format(message, row + 1, rowCount), String.Empty)
            Next
        Finally
            RaiseProcessingEnd()
        End Try
        Return True
    End Function

    Private Function PasteData(provider As Iprovider, columns As IEnumerable(Of IColumnImportHelper), rowCount As Integer, gridId As String,
                               message As String, worksheetName As String) As Boolean Implements ITransMessage.PasteData
        Return PasteData(provider, columns, 1, rowCount, gridId, message, worksheetName)
    End Function

    Private Sub ResetShowMessagesWhilePasting() Implements ITransMessage.ResetShowMessagesWhilePasting
        mblnShowPasteMessages = True
    End Sub

#End Region

End Class
