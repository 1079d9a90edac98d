Imports System.Xml
Imports System.ComponentModel
Imports Garteno.Utilities
Imports Transformer
Namespace UI
<ToolboxItem(True)> Friend Partial Class fldPageNavigator
    Inherits fldBaseField
    Implements Inavigator, IXMLReportable

#Region "  Code Added by the Class Wizard  "

#Region "Events"
''' <summary>
''' raised when the add option of the page navigator is selected 
''' </summary>
''' <remarks></remarks>
    Public Event AddRecordNavigator(ByVal sender As Object, ByVal e As NavigatorEventArgs) Implements Inavigator.AddRecordNavigator
    ''' <summary>
    ''' raised when the delete option of the page navigator is selected 
    ''' </summary>
    ''' <remarks></remarks>
    Public Event DeleteRecordNavigator(ByVal sender As Object, ByVal e As NavigatorEventArgs) Implements Inavigator.DeleteRecordNavigator
    ''' <summary>
    ''' raised when the insert option is selected from the right click menu
    ''' </summary>
    ''' <remarks></remarks>
    Public Event InsertRecordNavigator(ByVal sender As Object, ByVal e As NavigatorEventArgs) Implements Inavigator.InsertRecordNavigator
    ''' <summary>
    ''' raised when the repeat option of the page navigator is selected 
    ''' </summary>
    ''' <remarks></remarks>
    Public Event RepeatRecordNavigator(ByVal sender As Object, ByVal e As NavigatorEventArgs) Implements Inavigator.RepeatRecordNavigator
    ''' <summary>
    ''' Raised to notify form that the navigator position has changed
    ''' </summary>
    Public Event PositionChanged(ByVal sender As Object, ByVal e As EventArgs(Of String)) Implements Inavigator.PositionChanged
    ''' <summary>
    ''' Raised to save the off the position when a page is closed.
    ''' </summary>
    Public Event ChangePositionStorage(ByVal sender As Inavigator, ByVal strStorageUIID As String, ByVal PositionStorageLocation As Integer, ByRef blnSucess As Boolean) Implements Inavigator.ChangePositionStorage
    ''' <summary>
    ''' Raised when the form associated with Inavigator is attemption to switch to a new page
    ''' </summary>
    Public Event ValidateForm(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Implements Inavigator.ValidateForm
#End Region

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        blnChangingSelector = False
        Me.blnEnabled = True

    End Sub

    Private Sub Field_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso Control.ModifierKeys = Keys.Control Then
            ' Ctrl plus left click raises the display event with the combo caption and the storage
            ' UIID.
            RaiseDisplayUiidEvent(Me, New EventArgs(Of String())(New String() {Me.lblComboDescription.Text, Me.PositionStorageUIID}))

        End If
    End Sub

#End Region

#Region "Properties"

    Private mstrNavigatorDescription As String = String.Empty
    Private mstrSubNav As String = String.Empty
    Private blnEnabled As Boolean
    Private lngNumberRecords As Integer
    Private lngOldPosition As Integer

    Private blnChangingSelector As Boolean
    Private mobjGrid As fldGridField

#Region "Private Event Handlers"

    ''' <summary>
    ''' The combo is 0-based and Position is 1-based. The check stops a loop, because setting
    ''' Position selects the combo item again and re-raises this event.
    ''' </summary>
    Private Sub cboSelector_Click() Handles cboSelector.SelectedIndexChanged
        'Synchronize to slider, since the combo isnt a trigger for a value re-calculation; 
        'but check it value has already been set to prevent loops
        If Position <> cboSelector.SelectedIndex + 1 Then Position = cboSelector.SelectedIndex + 1
    End Sub

    Private Sub cmdAdd_Click() Handles cmdAdd.Click

        ' Validation runs first, and a cancel aborts the add. Delete has no such check.
        Dim pCancelEventArgs As New CancelEventArgs
        RaiseEvent ValidateForm(Me, pCancelEventArgs)
        If pCancelEventArgs.Cancel Then Exit Sub

        ' Without a linked grid the add is left to event handlers, and only when GridID is set.
        ' Otherwise the click does nothing.
        If GridControl Is Nothing Then
            If Not String.IsNullOrEmpty(Me.GridID) Then RaiseEvent AddRecordNavigator(Me, New NavigatorEventArgs(Me))
        Else
            GridControl.Add()
            GridControl.Focus()
        End If

        SetActionkeysEnabledDisabled()

    End Sub

    Private Sub cmdDelete_Click() Handles cmdDelete.Click
        If GridControl Is Nothing Then
            If Not String.IsNullOrEmpty(Me.GridID) Then RaiseEvent DeleteRecordNavigator(Me, New NavigatorEventArgs(Me))
        Else
            GridControl.Delete(Nothing, True)
        End If
        SetActionkeysEnabledDisabled()
    End Sub

    Private Sub cmdRepeat_Click() Handles cmdRepeat.Click

        Dim pCancelEventArgs As New CancelEventArgs
        RaiseEvent ValidateForm(Me, pCancelEventArgs)
        If pCancelEventArgs.Cancel Then Exit Sub

        If GridControl Is Nothing Then
            If Not String.IsNullOrEmpty(Me.GridID) Then RaiseEvent RepeatRecordNavigator(Me, New NavigatorEventArgs(Me))
        Else
            GridControl.Repeat()
            GridControl.Focus()
        End If
        SetActionkeysEnabledDisabled()
    End Sub

    Private Sub Inavigator_SetPositionAndUpdateDropDown(ByVal lngPosition As Integer) Implements Inavigator.SetPositionAndUpdateDropDown
        Me.Position = lngPosition
        UpdatePosition(True)
    End Sub
#End Region

    ''' <summary>
    ''' Number of records that most be navigated through
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property NumberRecords() As Integer
        Get
            Return lngNumberRecords
        End Get
        Set(ByVal Value As Integer)
            lngNumberRecords = Value
            ' Negative counts are stored as 0, and the slider range becomes 0 to 1.
            If lngNumberRecords < 1 Then
                sldSelector.Minimum = 0
                sldSelector.Maximum = 1
                sldSelector.TickFrequency = 0
                lngNumberRecords = 0
            ElseIf lngNumberRecords = 1 Then
                sldSelector.Maximum = 2
                sldSelector.Minimum = 1
                sldSelector.TickFrequency = 0
            Else
                ' The slider range is 1 to N+1, one above the record count. TickFrequency aims at
                ' about ten ticks, e.g. 25 records give Maximum 26 and a tick every 2.
                sldSelector.Maximum = lngNumberRecords + 1
                sldSelector.Minimum = 1
                If lngNumberRecords > 10 Then
                    sldSelector.TickFrequency = sldSelector.Maximum \ 10
                Else
                    sldSelector.TickFrequency = 1
                End If
            End If
            ' The range is set first, so the TrackBar has already cut Position to the new Maximum.
            ' The value is then capped at the count, e.g. shrinking to 3 records moves position 5
            ' to 4, then to 3.
            Me.Position = CInt(IIf(Me.Position > lngNumberRecords, lngNumberRecords, Me.Position))
            ' After this a rejected storage move returns to record 1, not to the record shown
            ' before. -1 disables the revert.
            If lngNumberRecords > 0 Then
                lngOldPosition = 1
            Else
                lngOldPosition = -1
            End If

            SetActionkeysEnabledDisabled()
        End Set
    End Property

    ''' <summary>
    ''' Current position of Page Navigator
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Position() As Integer
        Get
            Position = sldSelector.Value
        End Get
        Set(ByVal Value As Integer)
            ' Only the upper bound is clamped, and a value below sldSelector.Minimum makes the
            ' TrackBar throw. Maximum is the record count plus one, so N+1 still passes.
            If Value > sldSelector.Maximum Then Value = sldSelector.Maximum

            ' Setting Value raises ValueChanged, which runs sldSelector_Change and UpdatePosition
            ' before the drop-down is synchronised below.
            sldSelector.Value = Value
            If lngNumberRecords >= 1 Then
                UpdateTheLocationTextBox()
            Else
                cboSelector.Items.Clear()
            End If

            ' Besides the ValueChanged path, storage is raised again here whenever the value read
            ' for PositionStorageUIID at record 1 is 0. The handler's result is ignored.
            If Value <> 0 AndAlso
               CInt(TransformerInterface.GetValueByUIID(PositionStorageUIID, 1)) = 0 Then
                Dim blnSuccess As Boolean
                RaiseEvent ChangePositionStorage(Me, PositionStorageUIID, Value, blnSuccess)
            End If
        End Set
    End Property

    Private Sub Inavigator_UpdateDropDownLabel() Implements Inavigator.UpdateDropDownLabel
        If cboSelector.Items.Count >= 1 AndAlso (Position >= 1) AndAlso (cboSelector.Items.Count >= Position) Then
            cboSelector.Items.Item(Position - 1) = MakeDropDownLabel(Position)
        End If
    End Sub

    Private Function MakeDropDownLabel(ByVal index As Integer) As String
        ' The description prefix is left out only when it equals the NULL resource string.
        If Not Equals(mstrNavigatorDescription, TerminalSupportSoftwareResources.Properties.Resources.NULL) Then
            Return mstrNavigatorDescription & ": " & CStr(TransformerInterface.GetValueByUIID(Me.GuideUIID, index))
        Else
            Return TransformerInterface.GetValueByUIID(Me.GuideUIID, index).ToString
        End If
    End Function

    Private Sub ReBuildDropDown()
        'Synchronize to slider, since the combo isnt a trigger for a value re-calculation
        cboSelector.Items.Clear()

        ' The list length comes from the record count of GuideUIID, not from NumberRecords, so the
        ' two can differ.
        For lngLoop As Integer = 1 To TransformerInterface.GetRecordCountByUIID(Me.GuideUIID)
            cboSelector.Items.Add(MakeDropDownLabel(lngLoop))
        Next
    End Sub

    Private Sub UpdateTheLocationTextBox()
        UpdateTheLocationTextBox(False)
    End Sub

    Private Sub UpdateTheLocationTextBox(ByVal refreshTextBox As Boolean)
        If sldSelector.Value > 0 Then
            If Not (TransformerInterface Is Nothing) Then
                ' The list is only rebuilt when asked or when empty. Labels therefore go stale
                ' after record values change until a refresh such as SetPositionAndUpdateDropDown.
                If refreshTextBox OrElse cboSelector.Items.Count = 0 Then ReBuildDropDown()
                If cboSelector.Items.Count >= Position Then Me.cboSelector.SelectedIndex = Position - 1
            End If
        Else
            cboSelector.Items.Clear()
        End If
    End Sub

    Private Sub cmdBack_Click() Handles cmdBack.Click
        If sldSelector.Value > 1 Then
            sldSelector.Value -= 1
        End If
    End Sub
    Private Sub cmdForward_Click() Handles cmdForward.Click
        ' Bounded by the record count, not by Maximum, so the arrows never reach N+1.
        If lngNumberRecords > sldSelector.Value Then
            sldSelector.Value += 1
        End If
    End Sub

    Friend Overrides Function Ifield_GetEnabled() As Boolean
        Return Me.sldSelector.Enabled
    End Function

    Friend Overrides Function Ifield_GetName() As String
        Return mstrNavigatorDescription

    End Function

    Friend Overrides Function Ifield_GetNavigatorStream() As Integer
        Return NavigatorStream

    End Function

    Public Property GridID() As String
        Get
            Return Me._GridID
        End Get
        Set(ByVal Value As String)
            Me._GridID = Value
        End Set
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Private ReadOnly Property Inavigator_GridID() As String Implements Inavigator.GridID
        Get
            Return GridID
        End Get
    End Property

    Private _GridID As String

    Public Property GuideUIID() As String
        Get
            Return Me._GuideUIID
        End Get
        Set(ByVal Value As String)
            Me._GuideUIID = Value
        End Set
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Private ReadOnly Property Inavigator_GuideUIID() As String Implements Inavigator.GuideUIID
        Get
            Return GuideUIID
        End Get
    End Property
    Private _GuideUIID As String

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Private WriteOnly Property Inavigator_GuideValue() As String Implements Inavigator.GuideValue
        Set(ByVal Value As String)
        End Set
    End Property

    Public Property NavigatorStream() As Integer
        Get
            Return Me._NavigatorStream
        End Get
        Set(ByVal Value As Integer)
            Me._NavigatorStream = Value
        End Set
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Private ReadOnly Property Inavigator_NavigatorStream() As Integer Implements Inavigator.NavigatorStream
        Get
            Return NavigatorStream
        End Get
    End Property

    Private _NavigatorStream As Integer
    Private Property Inavigator_Position() As Integer Implements Inavigator.Position
        Get
            Return sldSelector.Value
        End Get
        Set(ByVal Value As Integer)
            ' Setting the slider can cascade back here through events, so nested calls are ignored
            ' until this one finishes.
            If blnChangingSelector Then Exit Property
            blnChangingSelector = True
            ' An unchanged value raises no ValueChanged, so the change handler is run here
            ' directly to still store and announce the position.
            If sldSelector.Value = Value Then
                sldSelector_Change()
            ElseIf (Value < sldSelector.Minimum) Then
                sldSelector.Value = sldSelector.Minimum
            Else
                sldSelector.Value = Value
            End If

            UpdateTheLocationTextBox()

            blnChangingSelector = False
        End Set
    End Property

    Public Property PositionStorageUIID() As String
        Get
            Return Me._PositionStorageUIID
        End Get

        Set(ByVal Value As String)
            Me._PositionStorageUIID = Value
        End Set
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Private ReadOnly Property Inavigator_StoragePositionUIID() As String Implements Inavigator.StoragePositionUIID
        Get
            Return PositionStorageUIID
        End Get
    End Property

    Private _PositionStorageUIID As String

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Private ReadOnly Property Inavigator_SubNavigator() As String Implements Inavigator.SubNavigator
        Get
            Return Me.SubNavigator
        End Get
    End Property

    ''' <summary>
    ''' Runs for every change of the slider value, including changes made in code. A value equal to
    ''' lngOldPosition is skipped, which is what stops the revert in UpdatePosition from raising
    ''' storage a second time.
    ''' </summary>
    Private Sub sldSelector_Change() Handles sldSelector.ValueChanged
        If lngNumberRecords = 0 Then
            ' With no records the slider is pinned to 0. This raises ValueChanged once more, but
            ' that pass sets the same value, so no further event follows.
            sldSelector.Value = 0
        ElseIf sldSelector.Value <> lngOldPosition Then
            ' A rejected move clears blnChangingSelector so the next Inavigator_Position request
            ' is not dropped by its guard. UpdatePosition also returns False whenever
            ' PositionStorageUIID is empty.
            If Not UpdatePosition() Then blnChangingSelector = False
        End If
    End Sub

    Private Sub sldSelector_Scroll() Handles sldSelector.Scroll
        If lngNumberRecords > 1 Then
            UpdateTheLocationTextBox()
        End If
    End Sub

    Private Sub UserControl_Resize() Handles Me.Resize
        ' This also runs on Layout and from each button setter, so these controls are always shown
        ' and the button texts reset from resources.
        lblComboDescription.Visible = True
        cboSelector.Visible = True
        cmdBack.Visible = True
        cmdForward.Visible = True
        cmdAdd.Text = TerminalSupportSoftwareResources.Properties.Resources.Navigation_Add
        cmdRepeat.Text = TerminalSupportSoftwareResources.Properties.Resources.Navigation_Repeat
        cmdDelete.Text = TerminalSupportSoftwareResources.Properties.Resources.Navigation_Delete
        SetActionkeysEnabledDisabled()

        'Find the top right corner of the combobox 
        Dim nextButtonTop As Integer = cboSelector.Right + 10

        ' Visible buttons are placed left to right, 10 pixels apart, starting 10 pixels right of
        ' the combo. Hidden ones take no space, e.g. a combo right edge of 172 puts Back at 182
        ' and Forward at 217.
        For Each onebutton As Button In {cmdBack, cmdForward, cmdAdd, cmdRepeat, cmdDelete}
            If onebutton.Visible Then
                onebutton.Left = nextButtonTop
                nextButtonTop = onebutton.Width + onebutton.Left + 10
            End If
        Next
    End Sub

    Private Sub SetActionkeysEnabledDisabled()
        ' Only the combo and slider follow the record count. The action buttons are unaffected.
        cboSelector.Enabled = lngNumberRecords >= 1
        sldSelector.Enabled = lngNumberRecords >= 1
    End Sub

    Public Property Enabled() As Boolean
        Get
            Return blnEnabled
        End Get

        Set(ByVal value As Boolean)
            ' Only stores the flag. No child control is enabled or disabled by it.
            blnEnabled = value
        End Set
    End Property

    Friend Overrides Function Ifield_GetRecordNr() As Integer
        Return Me.sldSelector.Value
    End Function

    Friend Overrides Function Ifield_GetUIID() As String
        Return Me.GuideUIID
    End Function

    Friend Overrides Sub Ifield_SetEnabled()
        ' When m_SliderStyle is 1, the slider and action buttons stay disabled.
        Me.sldSelector.Enabled = Not (m_SliderStyle = 1)
        Me.cmdAdd.Enabled = Not (m_SliderStyle = 1)
        Me.cmdDelete.Enabled = Not (m_SliderStyle = 1)
        Me.cmdRepeat.Enabled = Not (m_SliderStyle = 1)
        Me.TabStop = True
    End Sub

    Friend Overrides Function Ifield_GetValue() As Object
        Return Me.sldSelector.Value

    End Function

    Friend Overrides Function Ifield_GetVisible() As Boolean
        Return True
    End Function

    Friend Overrides Sub Ifield_SetDisabled()
        Me.sldSelector.Enabled = False
        Me.cmdAdd.Enabled = False
        Me.cmdDelete.Enabled = False
        Me.cmdRepeat.Enabled = False
        Me.TabStop = False
    End Sub

    Friend Overrides Sub Ifield_SetFocus()
        Me.cboSelector.Focus()
    End Sub

    Friend Overrides Sub Ifield_SetRecordNumber(ByRef lngNewRecordNumber As Integer)
        ' Writes the slider directly, so it goes through ValueChanged and storage but skips the
        ' range clamps of Position.
        sldSelector.Value = lngNewRecordNumber
    End Sub

    Friend Overrides Sub Ifield_SetUIID(ByRef UIID As String)
        Me.GuideUIID = UIID
    End Sub

    Friend Overrides Sub Ifield_SetInvisible()
        Me.sldSelector.Visible = False
        Me.TabStop = False
    End Sub

    Friend Overrides Sub Ifield_SetName(ByRef Name As String)
        ' <name(s)>|<combo caption>
        mstrNavigatorDescription = Strings.Left(Name, InStr(Name, "|") - 1)
        lblComboDescription.Text = Mid(Name, InStr(Name, "|") + 1)
    End Sub

    Friend ReadOnly Property ComboLabel() As String
        Get
            Return Me.lblComboDescription.Text
        End Get
    End Property

    ''' <summary>
    ''' The name of this navigators subnavigator if there is one
    ''' </summary>
    Public Property SubNavigator() As String
        Get
            Return mstrSubNav
        End Get
        Set(ByVal Value As String)
            mstrSubNav = Value
        End Set
    End Property

    ''' <summary>
    ''' A link to the grid that containing the buttons to save, change, or delete the row selected by the page navigator.
    ''' </summary>
    Public Property GridControl() As fldGridField
        Get
            Return mobjGrid
        End Get
        Set(ByVal Value As fldGridField)
            ' The grid takes the button flags only at assignment. ButtonAdd, ButtonRepeat and
            ' ButtonDelete must be set before GridControl, or later changes are not passed on.
            mobjGrid = Value
            If Not IsNothing(mobjGrid) Then
                mobjGrid.AllowUserToDeleteRows = Me.ButtonDelete
                mobjGrid.AddDeleteViaPageNavigator = Me.ButtonAdd
                mobjGrid.RepeatViaPageNavigator = Me.ButtonRepeat
            End If
        End Set
    End Property

    Private Function UpdatePosition() As Boolean
        Return UpdatePosition(False)
    End Function

    Private Function UpdatePosition(ByVal refreshTextBox As Boolean) As Boolean
        Dim blnSucess As Boolean = False
        Dim blnOk As Boolean = False

        ' With no storage UIID the move is always kept and False is returned, yet PositionChanged
        ' is still raised below.
        If Not String.IsNullOrEmpty(PositionStorageUIID) Then
            RaiseEvent ChangePositionStorage(Me, Me.PositionStorageUIID, sldSelector.Value, blnSucess)
            ' The handler must set blnSucess to accept the move, otherwise the slider goes back to
            ' the last accepted position. lngOldPosition is -1 only when there are no records, and
            ' then nothing is reverted.
            If Not blnSucess And Not lngOldPosition = -1 Then
                sldSelector.Value = lngOldPosition
                Return False
            End If
            blnOk = True
            lngOldPosition = sldSelector.Value
        End If
        lngOldPosition = sldSelector.Value

        RaiseEvent PositionChanged(Me, New EventArgs(Of String)(PositionStorageUIID))

        UpdateTheLocationTextBox(refreshTextBox)
        Return blnOk
    End Function

    Private _buttonAddVisible As Boolean
    Public Property ButtonAdd() As Boolean
        Get
            Return Me._buttonAddVisible
        End Get
        Set(ByVal value As Boolean)
            Me._buttonAddVisible = value
            cmdAdd.Visible = value
            UserControl_Resize()
        End Set
    End Property

    Private _buttonRepeatVisible As Boolean
    Public Property ButtonRepeat() As Boolean
        Get
            Return Me._buttonRepeatVisible
        End Get
        Set(ByVal value As Boolean)
            Me._buttonRepeatVisible = value
            cmdRepeat.Visible = value
            UserControl_Resize()
        End Set
    End Property

    Private _buttonDeleteVisible As Boolean
    Public Property ButtonDelete() As Boolean
        Get
            Return Me._buttonDeleteVisible
        End Get
        Set(ByVal value As Boolean)
            Me._buttonDeleteVisible = value
            cmdDelete.Visible = value
            UserControl_Resize()
        End Set
    End Property

    Private Sub fldPageNavigator_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        UserControl_Resize()
    End Sub

    Private printInProgress As Boolean
    Public Function ToXml(ByVal serializer As FormToXml, ByVal parentNode As System.Xml.XmlNode, ByVal navigatorStream As Integer, ByVal forcePrint As Boolean) As System.Xml.XmlNode Implements IXMLReportable.ToXml

        ' Guards against nested calls to this navigator's ToXml during one report. The flag is
        ' reset in Finally, including on the early returns.
        If printInProgress Then Return parentNode Else printInProgress = True

        Try
            ' A sub-navigator is written by its parent, which passes forcePrint True, so it is not
            ' written again at top level.
            If serializer.IsSubNavigator(Me) And Not forcePrint Then Return parentNode

            Dim recordsNode As XmlNode = parentNode.OwnerDocument.CreateNode(Xml.XmlNodeType.Element, "records", String.Empty)
            parentNode.AppendChild(recordsNode)

            Dim labelNode As XmlNode = parentNode.OwnerDocument.CreateNode(Xml.XmlNodeType.Element, "label", String.Empty)
            labelNode.InnerText = lblComboDescription.Text
            recordsNode.AppendChild(labelNode)

            ' Steps Position through every record, raising storage and PositionChanged for each,
            ' and leaves the navigator on the last record. With no records the list is empty and
            ' only the label is written.
            For index As Integer = 1 To cboSelector.Items.Count
                Me.Position() = index
                Dim subNav As fldPageNavigator = serializer.GetSubNavigator(Me)
                Dim hasChildrenInCurrentStream = FormToXml.HasChildrenInCurrentStream(Me.ParentForm, Me)
                If hasChildrenInCurrentStream Or Not subNav Is Nothing Then
                    Dim recordNode As XmlNode = parentNode.OwnerDocument.CreateNode(Xml.XmlNodeType.Element, "record", String.Empty)

                    'only record a parent type node if needed
                    If subNav IsNot Nothing Then
                        Dim attributeType = parentNode.OwnerDocument.CreateAttribute("type")
                        attributeType.InnerText = "parentNavigator"
                        recordNode.Attributes.Append(attributeType)
                    End If
                    recordsNode.AppendChild(recordNode)
                    labelNode = parentNode.OwnerDocument.CreateNode(Xml.XmlNodeType.Element, "label", String.Empty)
                    labelNode.InnerText = cboSelector.Text
                    recordNode.AppendChild(labelNode)
                    If hasChildrenInCurrentStream Then
                        serializer.OutputControls(Me.ParentForm.Controls, recordNode, Me.NavigatorStream)
                    End If

                    If subNav IsNot Nothing Then
                        CType(subNav, IXMLReportable).ToXml(serializer, recordNode, navigatorStream, True)
                    End If
                End If
            Next

            If GridControl IsNot Nothing Then
                GridControl.ToXml(serializer, parentNode, Me.NavigatorStream, True)
            End If
        Finally
            printInProgress = False
        End Try

        Return parentNode

    End Function

    Public ReadOnly Property ProcessChildren As Boolean Implements IXMLReportable.ProcessChildren
        Get
            Return False
        End Get
    End Property

#End Region


End Class

End Namespace
