Imports Transformer
Imports Garteno.XpaPublicInterface
Imports ComVectorLib1
Imports XPAGrid
Imports TerminalSupportSoftwareResources.Properties
Imports Garteno.Utilities
Imports Types
Imports XpaCore

Namespace UI
    Friend Class fldGridField : Inherits fldFleetProBaseField
        Implements Igrid
        Implements IXMLReportable

        Public Shadows Event SelectedRowChanged As EventHandler(Of Garteno.Utilities.EventArgs(Of Integer)) Implements Igrid.SelectedRowChanged
        Public Shadows Event AddRecord As EventHandler(Of System.EventArgs) Implements Igrid.AddRecord
        Public Shadows Event DeleteRecord As EventHandler(Of RecordEventArgs) Implements Igrid.DeleteRecord
        Public Shadows Event InsertRecord As EventHandler(Of RecordEventArgs) Implements Igrid.InsertRecord
        Public Shadows Event RepeatRecord As EventHandler(Of RecordEventArgs) Implements Igrid.RepeatRecord
        Public Shadows Event SetProviderUpdateUIOnFieldChange As EventHandler(Of Garteno.Utilities.EventArgs(Of Boolean)) Implements Igrid.SetProviderUpdateUIOnFieldChange
        Public Shadows Event ValidateForm As EventHandler(Of System.ComponentModel.CancelEventArgs) Implements Igrid.ValidateForm
        Public Shadows Event SortColumnByUIID As EventHandler(Of Garteno.Utilities.EventArgs(Of String)) Implements Igrid.SortColumnByUIID
        Public Shadows Event GetCellEnabledDisabledStates As Igrid.GetCellEnabledDisabledStatesEventHandler Implements Igrid.GetCellEnabledDisabledStates

        Private _rebindOnAdd As Boolean = False
        Private _hasFiredKey As Boolean = False
        Private _wholeGridDisabled As Boolean = False

        ''' <summary>
        ''' This lets paste import and Alt+A work when the Add button is hidden. The designer does
        ''' not save it, so it must be set in code.
        ''' </summary>
        <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), ComponentModel.DefaultValue(False), ComponentModel.Browsable(False)> _
        Public Property AddDeleteViaPageNavigator() As Boolean = False
        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden), ComponentModel.DefaultValue(False)> _
        Public Property RepeatViaPageNavigator() As Boolean = False

        <ComponentModel.DefaultValue(False)> _
        Public Property CanReorderRows() As Boolean
            Get
                Return ReorderingButtonsPanel.Visible
            End Get
            Set(ByVal value As Boolean)
                ReorderingButtonsPanel.Visible = value
            End Set
        End Property

        <ComponentModel.DefaultValue(False)> _
        Public Property ShowFind() As Boolean
            Get
                Return _panelFind.Visible
            End Get
            Set(ByVal value As Boolean)
                _panelFind.Visible = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' 0 means no row operation is in progress. The Insert button shows only in the
            ' designer until ButtonInsert is set.
            lngButtonState = 0
            Me.ButtonInsert = Me.DesignMode

            ' Virtual mode means values are read and written through _tableCache; columns come
            ' from Fields, not from a data source.
            Me.grid.VirtualMode = True
            Me.grid.AutoGenerateColumns = False
            Me._findHelper = New GridFindHelper(Me.grid, AddressOf CellsContainingTextQuery)

        End Sub

#Region " Grid Population and CellValueNeeded Handlers "

        ''' <summary>
        ''' There is one list per row and one flag per column, kept index-aligned with _tableCache
        ''' and the grid rows.
        ''' </summary>
        Private _arrEnabledDisabledState As New List(Of List(Of Boolean))

        ''' <summary>
        ''' These are separate bits so they can be combined with Or and cleared with And Not in
        ''' lngButtonState.
        ''' </summary>
        Const ADD_ROW As Integer = 1
        Const DELETE_ROW As Integer = 2
        Const REPEAT_ROW As Integer = 4
        Const INSERT_ROW As Integer = 8

        Private m_Sortable As Boolean = True
        Private m_Fields As String = String.Empty
        Private m_GridDetails As New Collection
        Private m_FormatEdit As New clsFormatEdit

        Private _tableCache As DataTable
        Private lngButtonState As Integer
        Private mNewRowAddedOK As Boolean
        Private _buttonInsertVisible As Boolean
        Private _buttonAddVisible As Boolean
        Private _buttonRepeatVisible As Boolean
        Private _buttonDeleteVisible As Boolean
        Private m_ReadOnly As Boolean
        Private m_RequiresSortBeforeAdd As Boolean
        Private _ParentGrid As fldGridField
        Private _findHelper As GridFindHelper

        ''' <summary>
        ''' The grid runs in virtual mode, so every displayed value is read from _tableCache here. A
        ''' request beyond the cache is clamped to the last row. For example, with 3 cached rows, a
        ''' request for row 4 shows row 2's values. An empty cache shows empty text.
        ''' </summary>
        Private Sub grid_CellValueNeeded(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles grid.CellValueNeeded

            If _tableCache.Rows.Count = 0 Then
                eventArgs.Value = String.Empty
                Return
            End If

            Dim rowIndex As Integer = eventArgs.RowIndex

            If rowIndex > _tableCache.Rows.Count - 1 Then
                rowIndex = _tableCache.Rows.Count - 1
            End If

            If rowIndex < 0 Then
                rowIndex = 0
            End If

            eventArgs.Value = _tableCache.Rows(rowIndex).Item(eventArgs.ColumnIndex)

        End Sub

        ''' <summary>
        ''' Edited values are written back into the cache by index with no clamping. The row must
        ''' therefore exist in _tableCache.
        ''' </summary>
        Private Sub grid_CellValuePushed(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles grid.CellValuePushed
            If _tableCache.Rows.Count = 0 Then
                Return
            End If

            _tableCache.Rows(eventArgs.RowIndex).Item(eventArgs.ColumnIndex) = eventArgs.Value

        End Sub

        Private Sub grid_NewRowNeeded(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.DataGridViewRowEventArgs) Handles grid.NewRowNeeded
            RaiseEvent AddRecord(Me, EventArgs.Empty)
        End Sub

        Private Sub grid_CancelRowEdit(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.QuestionEventArgs) Handles grid.CancelRowEdit
            ' DON'T decrement lngButtonState here. This event can fire when the user clicks on the datagridview 
            ' too soon after clicking Add.
            eventArgs.Response = False
        End Sub

        ''' <summary>
        ''' The engine uses one-based record numbers and identifies the record set through column
        ''' 0's UIID. The cache row and its enabled states are removed only when the engine accepts
        ''' the delete, which keeps them aligned with the grid rows.
        ''' </summary>
        Private Sub grid_UserDeletingRow(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles grid.UserDeletingRow
            Dim strSpcUiid As String = DirectCast(grid.Columns(0), IXpaDataGridViewColumn).UIID

            eventArgs.Cancel = Not TransformerInterface.DeleteRecordsByUIID(strSpcUiid, Igrid_GetGridID, New Integer() {eventArgs.Row.Index + 1})

            If Not eventArgs.Cancel Then
                _tableCache.Rows.RemoveAt(eventArgs.Row.Index)
                EnabledStates.RemoveAt(eventArgs.Row.Index)
            End If
        End Sub

        ' Fix the "cut" entry on the context menu to reference the dataGridView1's event handlers
        Protected Overrides Function UpdateClipboardMenuItems(ByRef menu As ContextMenu) As ContextMenu

            ' Each menu item is created and given a handler only once. Its enabled state is
            ' updated on every call.
            If Me.FindForm Is frmMain Then
                Dim formMain As frmMain = DirectCast(Me.FindForm, frmMain)

                If Not (formMain Is Nothing) Then
                    If formMain.LoadedUsrControl IsNot Nothing Then
                        With menu
                            If .MenuItems("Cut") Is Nothing Then
                                .MenuItems.Add(Resources.Cut).Name = "Cut"
                                AddHandler .MenuItems("Cut").Click, AddressOf CutHandler
                            End If
                            If .MenuItems("Copy") Is Nothing Then
                                .MenuItems.Add(Resources.Copy).Name = "Copy"
                                AddHandler .MenuItems("Copy").Click, AddressOf CopyHandler
                            End If
                            If .MenuItems("Paste") Is Nothing Then
                                .MenuItems.Add(Resources.Paste).Name = "Paste"
                                AddHandler .MenuItems("Paste").Click, AddressOf PasteHandler
                            End If

                            .MenuItems("Cut").Enabled = Me.AllowCut()
                            .MenuItems("Copy").Enabled = Me.AllowCopy()
                            .MenuItems("Paste").Enabled = Me.AllowPaste()
                        End With
                    End If
                End If
            End If

            Return menu

        End Function

        ''' <summary>
        ''' Cutting is limited to selected text inside one non-combo cell being edited. Whole rows
        ''' cannot be cut.
        ''' </summary>
        Private Function AllowCut() As Boolean
            Dim allowed As Boolean = False
            If grid.SelectedRows.Count = 0 AndAlso grid.SelectedCells.Count = 1 AndAlso _
                    Not IsNothing(grid.CurrentCell) AndAlso grid.CurrentCell.IsInEditMode AndAlso _
                    Not TypeOf (grid.CurrentCell) Is DataGridViewComboBoxCell AndAlso _
                    Not String.IsNullOrEmpty(_selectedText) Then
                allowed = True
            End If
            Return allowed
        End Function

        Private Function AllowCopy() As Boolean
            Dim allowed As Boolean = False
            If grid.SelectedCells.Count > 0 Then
                allowed = True
            End If
            Return allowed
        End Function

        ''' <summary>
        ''' Clipboard text with a newline or a tab is treated as records to import and needs Add,
        ''' either through the button or the page navigator. A cell being edited must first pass
        ''' validation. Other text can only be pasted into the one selected cell while it is in edit mode.
        ''' </summary>
        Private Function AllowPaste() As Boolean
            If _wholeGridDisabled Then
                Return False
            End If

            Dim allowed As Boolean = False

            Dim isGridData As Boolean

            Dim clipboardText As String = Clipboard.GetText
            isGridData = clipboardText.Contains(Environment.NewLine) OrElse clipboardText.Contains(vbTab)

            If grid.SelectedCells.Count = 1 And Not isGridData Then
                ' paste into the specific cell
                allowed = grid.SelectedCells(0).IsInEditMode
            ElseIf (_buttonAddVisible OrElse AddDeleteViaPageNavigator) And isGridData Then
                ' add new records based on the clipboard data
                If (grid.CurrentCell IsNot Nothing) AndAlso grid.CurrentCell.IsInEditMode Then
                    allowed = ValidateFieldChange(grid.CurrentCell.ColumnIndex, grid.CurrentCell.RowIndex)
                Else
                    allowed = True
                End If
            End If

            Return allowed
        End Function

        Private Sub LayoutPanel_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles TableLayoutPanel1.MouseClick
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso Windows.Forms.Control.ModifierKeys = Keys.Control Then
                RaiseDisplayUiidEvent(Me, New Garteno.Utilities.EventArgs(Of String())(New String() {MyBase.Name, ID}))
            End If
        End Sub

        ''' <summary>
        ''' Ctrl+left-click shows the column's UIID. A plain left-click sorts when Sortable is set.
        ''' Nothing happens while the whole grid is disabled.
        ''' </summary>
        Private Sub grid_MouseHeaderClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grid.ColumnHeaderMouseClick
            ' ignore mouse clicks if the entire grid is disabled or link mouse clicks.
            If _wholeGridDisabled Then
                Return
            End If

            If (TypeOf grid.Columns(e.ColumnIndex) Is IXpaDataGridViewColumn) Then

                Dim dataGridViewColumn As IXpaDataGridViewColumn = DirectCast(grid.Columns(e.ColumnIndex), IXpaDataGridViewColumn)

                If e.Button = Windows.Forms.MouseButtons.Left AndAlso Windows.Forms.Control.ModifierKeys = Keys.Control Then
                    RaiseDisplayUiidEvent(Me, New Garteno.Utilities.EventArgs(Of String())(New String() {grid.Columns(e.ColumnIndex).HeaderText, dataGridViewColumn.UIID}))
                ElseIf e.Button = Windows.Forms.MouseButtons.Left AndAlso Sortable Then
                    SortColumn(e.ColumnIndex)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Sorting needs a current cell whose pending edit the engine accepts. Without a current
        ''' cell, nothing is sorted.
        ''' </summary>
        Private Sub SortColumn(ByVal ColIndex As Integer)
            Dim column As IXpaDataGridViewColumn = CType(grid.Columns(ColIndex), IXpaDataGridViewColumn)

            If grid.CurrentCell IsNot Nothing Then
                If ValidateFieldChange(grid.CurrentCell.ColumnIndex, grid.CurrentCell.RowIndex) Then
                    UserLog.LogInfo("Sorting by '{0}'.", grid.Columns(ColIndex).HeaderText)
                    RaiseEvent SortColumnByUIID(Me, New Garteno.Utilities.EventArgs(Of String)(column.UIID))
                End If
            End If

        End Sub

        Public Shadows Event GetLabel As EventHandler(Of GetLabelEventArgs) Implements Igrid.GetLabel
        Public Shadows Event GetValidationString As EventHandler(Of GetStringEventArgs) Implements Igrid.GetValidationString
        Public Shadows Event ImportRecordByPaste As EventHandler(Of ImportRecordsByPasteEventArgs) Implements Igrid.ImportRecordByPaste

#End Region

        Private Property EnabledStates() As List(Of List(Of Boolean))
            Get
                Return _arrEnabledDisabledState
            End Get
            Set(ByVal value As List(Of List(Of Boolean)))
                _arrEnabledDisabledState = value
            End Set
        End Property

        ''' <summary>
        ''' With no current cell, the first column's header is returned.
        ''' </summary>
        Friend Overrides Function Ifield_GetName() As String
            If ((grid.CurrentCell Is Nothing) And (grid.ColumnCount > 0)) Then
                Return grid.Columns(0).HeaderText
            Else
                Return grid.Columns(grid.CurrentCell.ColumnIndex).HeaderText
            End If
        End Function

        ''' <summary>
        ''' An open editor takes precedence over the committed value. Combo editors return the key
        ''' rather than the display text, and other editor types throw.
        ''' </summary>
        Friend Overrides Function Ifield_GetValue() As Object
            Dim cell As DataGridViewCell
            Dim combo As DataGridViewComboBoxEditingControl
            Dim value As Object = Nothing

            cell = grid.CurrentCell

            If (cell IsNot Nothing) Then
                If (grid.EditingControl IsNot Nothing) Then
                    If TypeOf (grid.EditingControl) Is DataGridViewTextBoxEditingControl Then
                        Return grid.EditingControl.Text
                    Else
                        combo = TryCast(grid.EditingControl, DataGridViewComboBoxEditingControl)
                        If (combo IsNot Nothing) Then
                            Return combo.SelectedValue
                        Else
                            Throw New ApplicationException(String.Format("Unhandled grid editing control of type {0}", grid.EditingControl.GetType))
                        End If
                    End If
                Else
                    value = cell.Value
                End If
            End If

            Return value
        End Function

        ''' <summary>
        ''' The value is converted to text and assigned on the UI thread. A current cell must exist.
        ''' </summary>
        Friend Overrides Sub Ifield_SetValue(ByRef Value As Object)
            Dim newValue As String = CStr(Value)
            Me.InvokeIfRequired(New Action(Sub() grid.CurrentCell.Value = newValue))
        End Sub

        Friend Overrides Sub Ifield_SetName(ByRef Name As String)

        End Sub

        Friend Overrides Function Ifield_GetUIID() As String


            If ((grid.CurrentCell Is Nothing) And (grid.ColumnCount > 0)) Then
                Return DirectCast(grid.Columns(0), IXpaDataGridViewColumn).UIID
            Else
                Return DirectCast(grid.Columns(grid.CurrentCell.ColumnIndex), IXpaDataGridViewColumn).UIID
            End If
        End Function

        ''' <summary>
        ''' This is ignored while the whole grid is disabled, so that engine updates cannot
        ''' re-enable cells. Refresh re-runs CellFormatting, which applies the new states.
        ''' </summary>
        Private Sub igrid_SetEnabledDisabledState(ByVal arrEnabledDisabledState As System.Collections.Generic.List(Of System.Collections.Generic.List(Of Boolean))) Implements Igrid.SetEnabledDisabledState
            If _wholeGridDisabled Then
                Return
            End If
            EnabledStates = arrEnabledDisabledState
            grid.Refresh()
        End Sub

        ''' <summary>
        ''' recordNumber is one-based; a value of 0 or less replaces the states without repainting
        ''' any row.
        ''' </summary>
        Private Sub igrid_SetEnabledDisabledState(ByVal arrEnabledDisabledState As System.Collections.Generic.List(Of System.Collections.Generic.List(Of Boolean)), ByVal recordNumber As Integer) Implements Igrid.SetEnabledDisabledState
            If _wholeGridDisabled Then
                Return
            End If
            EnabledStates = arrEnabledDisabledState
            If recordNumber > 0 Then
                grid.InvalidateRow(recordNumber - 1)
            End If
        End Sub

        ''' <summary>
        ''' rowNumber is one-based; 0 or a number beyond the row count is ignored. The current cell
        ''' moves to the first enabled cell in that row. If no cell is enabled, the current cell
        ''' stays where it is and the row is only marked selected.
        ''' </summary>
        Private Sub igrid_SetSelectedRow(ByVal rowNumber As Integer) Implements Igrid.SetSelectedRow
            Dim k As Integer

            ' check if the selected row number is the same as the current row. If so, no action is needed
            If grid.CurrentRow IsNot Nothing AndAlso rowNumber - 1 = grid.CurrentRow.Index Then
                Return
            End If

            If (grid.Rows.Count >= rowNumber) And (rowNumber > 0) Then
                If ((grid.CurrentCell Is Nothing) OrElse (grid.CurrentCell.RowIndex <> rowNumber - 1)) Then
                    For k = 0 To grid.ColumnCount - 1
                        If EnabledStates(rowNumber - 1)(k) Then
                            grid.CurrentCell = grid.Rows(rowNumber - 1).Cells(k)
                            Exit For
                        End If
                    Next k
                End If

                grid.Rows(rowNumber - 1).Selected = True
            End If
        End Sub

        ''' <summary>
        ''' RecordNr is one-based. Only the first column whose UIID matches is updated. ID tracker
        ''' columns also get their cell data source updated before the value is assigned.
        ''' </summary>
        Private Sub igrid_SetValue(ByRef UIID As String, ByRef RecordNr As Integer, ByRef Value As Object) Implements Igrid.SetValue

            Dim Column As IXpaDataGridViewColumn
            Dim DataGridViewIDTrackerColumn As XpaDataGridViewIDTrackerColumn

            If ((RecordNr > 0) AndAlso (RecordNr <= grid.Rows.Count)) Then

                For Each Column In grid.Columns
                    If Column.UIID = UIID Then
                        DataGridViewIDTrackerColumn = TryCast(Column, XpaDataGridViewIDTrackerColumn)
                        If Not DataGridViewIDTrackerColumn Is Nothing Then
                            DataGridViewIDTrackerColumn.PopulateCellDatasource(RecordNr, CStr(Value))
                        End If
                        grid.Rows(RecordNr - 1).Cells(Column.Index).Value = Value
                        If (RecordNr > 0) Then
                            grid.InvalidateRow(RecordNr - 1)
                        End If
                        grid.RefreshEdit()
                        Exit Sub
                    End If
                Next
            End If

        End Sub

        ''' <summary>
        ''' 0 means no current row; otherwise the number is one-based.
        ''' </summary>
        Friend Overrides Function Ifield_GetRecordNr() As Integer
            If grid.Rows.Count = 0 OrElse grid.CurrentRow Is Nothing Then
                Return 0
            Else
                Return grid.CurrentRow.Index + 1
            End If
        End Function

        Friend Overrides Function Ifield_GetVisible() As Boolean
            Return True
        End Function

        Friend Overrides Sub Ifield_SelectAll()

        End Sub

        Friend Overrides Sub Ifield_SetDisabled()
            SetEnabledState(False)
        End Sub

        ''' <summary>
        ''' The states are fetched again first, because SetEnabledState(True) does not restore the
        ''' per-cell flags that disabling cleared.
        ''' </summary>
        Friend Overrides Sub Ifield_SetEnabled()

            Dim getCellEnabledDisabledStatesEventArgs As New GetCellEnabledDisabledEventArgs(Igrid_GetGridID)
            RaiseEvent GetCellEnabledDisabledStates(Me, getCellEnabledDisabledStatesEventArgs)

            EnabledStates = getCellEnabledDisabledStatesEventArgs.EnabledStates

            SetEnabledState(True)
        End Sub

        Private Sub SetEnabledState(ByVal enabled As Boolean)
            Dim i As Integer
            ' have to set the individual column routine here. using a global setting does not enable
            ' or disable the controls in the grid
            For i = 1 To grid.Columns.Count
                SetColumnEnabled(grid.Columns(i - 1), enabled)
            Next i

            _wholeGridDisabled = Not enabled

            cmdAdd.Enabled = enabled
            cmdRepeat.Enabled = enabled
            cmdDelete.Enabled = enabled
            Me.MoveUpButton.Enabled = enabled
            Me.MoveDownButton.Enabled = enabled
        End Sub

        Friend Overrides Function Ifield_GetEnabled() As Boolean
            Return Not _wholeGridDisabled
        End Function

        Friend Overrides Sub Ifield_SetFocus()

        End Sub

        Friend Overrides Sub Ifield_SetHelpID(ByVal HelpID As Integer)

        End Sub

        Friend Overrides Sub Ifield_SetInvisible()

        End Sub

        Friend Overrides Sub Ifield_SetRecordNumber(ByRef lngNewRecordNumber As Integer)

        End Sub

        Friend Overrides Sub Ifield_SetUIWidth(ByRef Width As Integer)

        End Sub

#Region " IGrid functions "

        ''' <summary>
        ''' Only the first list in arrEnabledDisabledState is used, as the states of the new row.
        ''' The states and the cache row must exist before RowCount grows, because the grid then
        ''' asks CellValueNeeded and CellFormatting for that row.
        ''' </summary>
        Private Sub igrid_AppendRow(ByRef newRow As DataRow, ByRef arrEnabledDisabledState As List(Of List(Of Boolean))) Implements Igrid.AppendRow
            Dim l As Integer, m As Integer

            ' get the integer index
            EnabledStates.Add(New List(Of Boolean))
            m = EnabledStates.Count - 1

            For l = 0 To arrEnabledDisabledState(0).Count - 1
                EnabledStates(m).Add(arrEnabledDisabledState(0)(l))
            Next

            _tableCache.Rows.Add(newRow)
            grid.RowCount += 1
            grid.RefreshColumnDataSources()

            ' RowCount is the one-based number of the new last row, so the appended record becomes
            ' selected.
            Igrid_SetSelectedRow(grid.RowCount)
        End Sub

        ''' <summary>
        ''' Field numbers in the grid details are one-based and EnabledStates is zero-based, hence i
        ''' - 1. This assumes that grid column i - 1 holds field i.
        ''' </summary>
        Private Sub igrid_EnableCell(ByVal strUIID As String, ByVal lngRecordNr As Integer, ByVal blnEnabled As Boolean) Implements Igrid.EnableCell
            Dim i As Integer

            If _wholeGridDisabled Then
                Return
            End If

            For i = 1 To grid.Columns.Count

                If GridDetailsValue(eDetails.eUIID, i) = strUIID Then
                    EnabledStates(lngRecordNr - 1)(i - 1) = blnEnabled
                    Exit For
                End If
            Next i

        End Sub

        Private Function igrid_GetGridID() As String Implements Igrid.GetGridID
            Return ID
        End Function

        ''' <summary>
        ''' UIIDs are joined with "|" in field order, for example "A|B|C".
        ''' </summary>
        Private Function igrid_GetUIIDList() As String Implements Igrid.GetUIIDList
            Dim m As Integer
            Dim strList As String

            strList = GridDetailsColumn(eDetails.eUIID)(1)
            For m = 2 To GridDetailsColumn(eDetails.eUIID).Count
                strList = strList & "|" & GridDetailsColumn(eDetails.eUIID)(m)
            Next m

            igrid_GetUIIDList = strList

        End Function

        ''' <summary>
        ''' Each label is padded with spaces to the engine's UI width, and one more space is added.
        ''' For example, "Freq" with width 8 becomes "Freq" plus 5 spaces, 9 characters in all.
        ''' Longer labels are kept whole.
        ''' </summary>
        Private Function igrid_GetHeader() As Collection Implements Igrid.GetHeader
            Dim vntVal As Object
            Dim nColWidth As Integer
            Dim strHeader As String

            Dim colReturnVal As New Collection

            vntVal = Nothing
            strHeader = String.Empty

            For Each vntVal In GridDetailsColumn(eDetails.eUIID)
                nColWidth = TransformerInterface.GetUIWidthByUIID(CStr(vntVal))

                strHeader = TransformerInterface.GetLabelByUIID(CStr(vntVal))

                ' header has to fit the info, not vice versa
                If nColWidth > Len(strHeader) Then
                    strHeader = Left(strHeader & Space(nColWidth), nColWidth)
                End If

                colReturnVal.Add(strHeader & " ")

            Next

            Return colReturnVal

        End Function

        ''' <summary>
        ''' recordNr is a zero-based position for InsertAt and the states list; the row selected
        ''' afterwards is recordNr + 1 in one-based terms. mNewRowAddedOK tells Insert that the
        ''' InsertRecord handling added a row.
        ''' </summary>
        Private Sub igrid_InsertRow(ByRef newRow As DataRow, ByRef arrEnabledDisableState As Object, ByRef recordNr As Integer) Implements Igrid.InsertRow
            Dim l As Integer
            Dim arrLoc As List(Of List(Of Boolean))

            arrLoc = CType(arrEnabledDisableState, List(Of List(Of Boolean)))

            EnabledStates.Insert(recordNr, New List(Of Boolean))
            For l = 0 To arrLoc(0).Count - 1
                EnabledStates(recordNr).Add(arrLoc(0)(l))
            Next

            _tableCache.Rows.InsertAt(newRow, recordNr)
            grid.RowCount += 1
            grid.RefreshColumnDataSources()
            Igrid_SetSelectedRow(recordNr + 1)
            mNewRowAddedOK = True


        End Sub

        Private Sub igrid_SetColumnDisabled(ByRef UIID As String) Implements Igrid.SetColumnDisabled

            If _wholeGridDisabled Then
                Return
            End If

            Dim k As Integer

            For k = 1 To grid.Columns.Count
                If GridDetailsValue(eDetails.eUIID, k) = UIID Then
                    SetColumnEnabled(grid.Columns(k - 1), False)
                    Exit For
                End If
            Next k
        End Sub

        Private Sub igrid_SetColumnEnabled(ByRef UIID As String) Implements Igrid.SetColumnEnabled
            Dim k As Integer

            If _wholeGridDisabled Then
                Return
            End If

            For k = 1 To grid.Columns.Count
                If GridDetailsValue(eDetails.eUIID, k) = UIID Then
                    SetColumnEnabled(grid.Columns(k - 1), True)
                    Exit For
                End If
            Next k
        End Sub

        ''' <summary>
        ''' One column is built per field definition. A field whose label is "Unbadged" is skipped
        ''' unless running from the IDE. The width is stored in twips and converted to pixels.
        ''' </summary>
        Private Sub igrid_SetColumns() Implements Igrid.SetColumns
            Dim strVal As String
            Dim i As Integer
            Dim vntWidth As Object
            Dim strEditMask As String
            Dim strNumberFormat As String
            Dim strCaption As String
            Dim blnReadOnly As Boolean
            Dim blnEnabledByCell As Boolean

            vntWidth = Nothing
            strEditMask = String.Empty
            strNumberFormat = String.Empty

            ' Define grid columns
            For i = 1 To GridDetailsColumn(eDetails.eMask).Count

                strVal = GridDetailsValue(eDetails.eUIID, i)
                Dim glea As New GetLabelEventArgs(strVal)
                RaiseEvent GetLabel(Me, glea)
                strCaption = glea.FieldLabel

                strCaption = If(strCaption <> Nothing, strCaption, "Undefined")

                'Skip undefined fields in fleetpro screens, but not in the unit test screens
                If strCaption = "Unbadged" And Not XpaCore.CommonGlobals.IsExecutingFromIDE() Then
                    Continue For
                End If

                vntWidth = XpaCore.CommonGlobals.ConvertTwipsToPixels(CInt(GridDetailsValue(eDetails.eWidth, i)))
                strEditMask = GridDetailsValue(eDetails.eMask, i)

                ' The mask value may carry a number format after its first space. For example, "X
                ' Y Z" gives mask "X" and number format "Y Z".
                If InStr(1, strEditMask, " ") > 0 Then
                    strNumberFormat = Mid(strEditMask, InStr(1, strEditMask, " ") + 1)
                    strEditMask = Left(strEditMask, InStr(1, strEditMask, " ") - 1)
                Else
                    strNumberFormat = String.Empty
                End If

                strEditMask = XpaCore.CommonGlobals.LocalizeString(strEditMask)

                ' "-1" is the Visual Basic True value, so only that exact text marks a column
                ' read-only or enabled per cell.
                blnReadOnly = ((GridDetailsValue(eDetails.eReadOnly, i)) = "-1")
                blnEnabledByCell = ((GridDetailsValue(eDetails.eEnableByCell, i)) = "-1")
                NewColumn(GridDetailsValue(eDetails.eType, i), strVal, strCaption, CInt(vntWidth), strEditMask, strNumberFormat, blnReadOnly, blnEnabledByCell)
            Next i

        End Sub

        ''' <summary>
        ''' Column types are matched case-insensitively, and an unknown type throws. Text columns
        ''' limit input to the engine's UI width when that width is positive. Combo and ID tracker
        ''' columns load their items per record through GetComboItemsHandler.
        ''' </summary>
        Private Sub NewColumn(ByVal columnType As String, ByVal strUiid As String, ByVal Caption As String, ByVal Width As Integer, ByVal EditMask As String, ByVal NumberFormat As String, ByVal [ReadOnly] As Boolean, ByVal blnEnabledByCell As Boolean)

            Dim intOffset As Integer
            Dim col As DataGridViewColumn

            col = Nothing
            intOffset = 6
            Dim wid As Integer = 0

            Select Case columnType.ToLower()
                Case "text"
                    col = New XpaDataGridViewTextBoxColumn()

                    Dim tbCol As DataGridViewTextBoxColumn = CType(col, DataGridViewTextBoxColumn)
                    wid = TransformerInterface.GetUIWidthByUIID(strUiid)

                    If wid > 0 Then
                        tbCol.MaxInputLength = wid
                    End If


                Case "id tracker"
                    col = New XpaDataGridViewIDTrackerColumn()
                    Dim cbCol As XPADataGridViewComboBoxColumn = CType(col, XPADataGridViewComboBoxColumn)
                    AddHandler cbCol.GetComboItemsEvent, AddressOf GetComboItemsHandler
                Case "combo"
                    col = New XPADataGridViewComboBoxColumn()
                    Dim cbCol As XPADataGridViewComboBoxColumn = CType(col, XPADataGridViewComboBoxColumn)
                    AddHandler cbCol.GetComboItemsEvent, AddressOf GetComboItemsHandler
                Case "checkbox"
                    col = New DataGridViewCheckBoxColumn
                Case Else
                    Throw New ArgumentException(String.Format("Unknown colunm type {0}", columnType))
            End Select

            With col
                With CType(col, IXpaDataGridViewColumn)
                    .UIID = strUiid
                    ' The column is not yet added, so Columns.Count + 1 is the one-based field
                    ' number of this column.
                    .FieldType = GridDetailsValue(eDetails.eType, grid.Columns.Count + 1)
                    .EditMask = EditMask
                End With

                .HeaderText = Caption
                .Visible = True
                .DefaultCellStyle.Font = New Font("Arial", 8)

                .ReadOnly = [ReadOnly]
                .DataPropertyName = strUiid
                .Name = strUiid
                ' The built-in sort is off. Sorting is done by the engine through SortColumnByUIID
                ' when a header is clicked.
                .SortMode = DataGridViewColumnSortMode.NotSortable

                ' A width of 0 makes the column fill the remaining space. Other widths get 6 extra
                ' pixels.
                If Width = 0 Then
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Else
                    .Width = Width + intOffset
                End If
            End With

            grid.Columns.Add(col)

        End Sub

        ''' <summary>
        ''' This reloads every record for the UIID list from the engine into a new table, along with
        ''' the per-cell states. If the engine call fails, the old cache and states stay.
        ''' </summary>
        Private Sub Populate()
            Dim ig As Igrid = Me
            Dim blnResult As Boolean
            Dim arrEnabledDisabledState As New List(Of List(Of Boolean))
            Dim dt As New DataTable

            blnResult = TransformerInterface.GetArrayValues(ig.GetUIIDList, dt, arrEnabledDisabledState, _
                                                   ig.GetEnableByCellCollection, 0)

            If blnResult Then
                Rebind(dt)
                grid.RefreshColumnDataSources()
                ig.SetEnabledDisabledState(arrEnabledDisabledState)
            End If
        End Sub

        ''' <summary>
        ''' Setting RowCount makes the grid request values from the new cache through
        ''' CellValueNeeded.
        ''' </summary>
        Private Sub Rebind(ByVal table As DataTable)
            grid.Name = Me.Name

            Me._tableCache = table

            grid.RowCount = table.Rows.Count

            If grid.RowCount > 0 Then
                grid.UpdateRowHeightInfo(0, True)
            End If

        End Sub

        Private Function igrid_Rebind() As Boolean Implements Igrid.Rebind
            frmMain.TransformerEvents_MouseHourglass()
            Populate()
            frmMain.TransformerEvents_MouseDefault()

            Return True
        End Function

#End Region

#Region " Cut Copy and Paste "

        Private Sub CopyHandler(ByVal sender As Object, ByVal args As EventArgs)
            Me.Ifield_Copy()
        End Sub

        ''' <summary>
        ''' With several selected cells, their rows are marked selected so GetStringFromSelectedRows
        ''' picks them up. An empty result leaves the clipboard unchanged.
        ''' </summary>
        Friend Overrides Sub Ifield_Copy()
            If Me.AllowCopy Then

                Dim text As String = String.Empty

                If grid.SelectedCells.Count > 1 Then
                    For Each cell As DataGridViewCell In grid.SelectedCells
                        cell.OwningRow.Selected = True
                    Next
                End If

                If grid.SelectedRows.Count > 0 Then
                    text = Me.GetStringFromSelectedRows
                ElseIf grid.SelectedCells.Count = 1 Then
                    text = _selectedText
                End If

                If Not String.IsNullOrEmpty(text) Then
                    SmartClipboard.SetText(text)
                End If
            End If
        End Sub

        Private Sub CutHandler(ByVal sender As Object, ByVal args As EventArgs)
            Me.Ifield_Cut()
        End Sub

        ''' <summary>
        ''' AllowCut requires that no rows are selected, so Delete here only removes text in the
        ''' editor.
        ''' </summary>
        Friend Overrides Sub Ifield_Cut()
            If Me.AllowCut Then
                Me.Ifield_Copy()

                ' delete the cells
                Delete(Nothing, False)
            End If
        End Sub
        Private _curEditControl As Control
        ''' <summary>
        ''' The editing control is kept so _selectedText and DeleteSelectedText can reach its
        ''' selection.
        ''' </summary>
        Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grid.EditingControlShowing
            _curEditControl = e.Control()
        End Sub

        Private Sub PasteHandler(ByVal sender As Object, ByVal args As EventArgs)
            Me.Ifield_Paste()
        End Sub

        ''' <summary>
        ''' Text with a newline or a tab is imported as whole records. Otherwise it replaces the
        ''' selection in the cell editor.
        ''' </summary>
        Friend Overrides Sub Ifield_Paste()
            If Me.AllowPaste Then
                Dim text As String = Clipboard.GetText

                If text.Contains(Environment.NewLine) Or text.Contains(vbTab) Then
                    UserLog.LogInfo("Pasting data:{0}{1}", Environment.NewLine, text)
                    ImportRecords()

                ElseIf grid.SelectedCells.Count = 1 Then
                    Dim cell As DataGridViewCell = grid.SelectedCells(0)

                    If cell.IsInEditMode Then
                        _selectedText = text
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' The getter returns the editor's selected text when a text cell is being edited, and the
        ''' whole formatted value otherwise. The setter only works while a text cell is being
        ''' edited, where it replaces the selection.
        ''' </summary>
        Private Property _selectedText() As String
            Get
                If grid.SelectedCells.Count > 0 Then
                    Dim cell As DataGridViewCell = grid.SelectedCells(0)

                    If (cell.IsInEditMode) AndAlso (cell.EditType Is GetType(DataGridViewTextBoxEditingControl)) Then
                        Dim textCtl As TextBox = CType(_curEditControl, DataGridViewTextBoxEditingControl)
                        Return textCtl.SelectedText
                    Else
                        Return cell.FormattedValue.ToString
                    End If
                End If

                Return String.Empty
            End Get
            Set(ByVal value As String)
                If grid.SelectedCells.Count > 0 Then
                    Dim cell As DataGridViewCell = grid.SelectedCells(0)

                    If (cell.IsInEditMode) AndAlso (cell.EditType Is GetType(DataGridViewTextBoxEditingControl)) Then
                        Dim textCtl As TextBox = CType(_curEditControl, DataGridViewTextBoxEditingControl)
                        textCtl.SelectedText = value
                    End If
                End If
            End Set
        End Property

        Friend Overrides Sub Ifield_Delete()
            Me.Delete(Nothing, False)
        End Sub

        ''' <summary>
        ''' The first line holds the tab-separated headers. Each selected row follows, with text
        ''' only for its selected cells. For example, columns A and B with only B = 5 selected give
        ''' "A&lt;tab&gt;B", then "&lt;tab&gt;5".
        ''' </summary>
        Private Function GetStringFromSelectedRows() As String
            Dim builder As New System.Text.StringBuilder()
            Dim firstColumn As Boolean = True
            'add header text
            For Each col As DataGridViewColumn In grid.Columns
                If firstColumn Then
                    firstColumn = False
                Else
                    builder.Append(vbTab)
                End If
                builder.Append(col.HeaderText)
            Next
            builder.Append(Environment.NewLine)

            'Only copy rows that are selected and only cells that are selected
            For Each row As DataGridViewRow In grid.Rows
                If row.Selected Then
                    For i As Integer = 0 To grid.ColumnCount - 1
                        If i > 0 Then
                            builder.Append(vbTab)
                        End If
                        If row.Cells(i).Selected Then
                            builder.Append(row.Cells(i).FormattedValue.ToString())
                        End If
                    Next
                    builder.Append(Environment.NewLine)
                End If
            Next
            Return builder.ToString()
        End Function

        Friend Overrides Function Ifield_GetEditOperations() As eEditFlags
            Dim flags As eEditFlags

            If Me.AllowCut Then
                flags = flags Or eEditFlags.eCUT
            End If

            If Me.AllowCopy Then
                flags = flags Or eEditFlags.eCOPY
            End If

            If Me.AllowPaste Then
                flags = flags Or eEditFlags.ePASTE
            End If

            Return flags
        End Function
#End Region

        Friend Overrides Function Ifield_GetNavigatorStream() As Integer
            'This will always be 0, but nested details controls override this.
            Return 0
        End Function

        Public Function GetEnableByCellCollection() As VString Implements Igrid.GetEnableByCellCollection

            Return GridDetailsColumn(eDetails.eEnableByCell)

        End Function

        ''' <summary>
        ''' This checks that column 0 is non-decreasing as integers; an empty grid counts as sorted.
        ''' For example, 1, 3, 3, 2 is not sorted. Int32.MinValue marks "no previous row", so a real
        ''' MinValue in a row is treated like the first row. Non-numeric values make CInt throw.
        ''' </summary>
        Private Function FirstColumnIsSorted() As Boolean
            'Check if first column is sorted
            Dim prevValue As Integer = Int32.MinValue
            Dim currValue As Integer = 0
            Dim isSorted As Boolean = True

            If grid.Rows.Count < 1 Then
                Return True
            End If

            For Each row As DataGridViewRow In grid.Rows
                currValue = CInt(row.Cells(0).Value)

                If (prevValue <> Int32.MinValue) AndAlso (currValue < prevValue) Then
                    isSorted = False
                    Exit For
                End If

                prevValue = currValue
            Next row

            Return isSorted
        End Function

        ''' <summary>
        ''' Any pending edit must be accepted by the engine before a row operation. No current cell
        ''' counts as valid. On rejection, focus returns to the grid so the user stays on the cell.
        ''' </summary>
        Private Function ValidateCurrentCell() As Boolean
            Dim cell As DataGridViewCell = grid.CurrentCell

            If cell Is Nothing Then
                Return True
            End If

            If Not Me.ValidateFieldChange(cell.ColumnIndex, cell.RowIndex) Then
                grid.Focus()
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' The engine can disable the whole grid. The local controls are then disabled too, and the
        ''' operation stops.
        ''' </summary>
        Private Function CheckGridEnabled() As Boolean
            If Not TransformerInterface.GetEnabledDisabledByGridId(Me.ID) Then
                Me.Ifield_SetDisabled()
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' When ParentGrid is set, the add goes to the parent unless it came from an Alt shortcut
        ''' in this grid or from this grid's own focused button. Add() passes Nothing as sender, so
        ''' calling Add on a child grid delegates to its parent.
        ''' </summary>
        Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
            'Add a blank row to the end of the table
            Dim dt As DataTable

            If Not ValidateCurrentCell() Then
                Exit Sub
            End If

            If Not CheckGridEnabled() Then
                Exit Sub
            End If

            If (ParentGrid IsNot Nothing) AndAlso (Not _hasFiredKey) _
                AndAlso (sender Is Nothing OrElse Not DirectCast(sender, Control).Focused) Then

                ParentGrid.Add()
            Else
                Me.Cursor = Cursors.WaitCursor
                SetButtonEnabledState(False)

                ' When the first column must be sorted and is not, no record is added even if the
                ' user agrees to sort, so Add has to be clicked again.
                If RequiresSortBeforeAdd AndAlso (Not FirstColumnIsSorted()) Then
                    Dim prompt As String = Resources.TheDataMustBeSortedByTheFirstColumnBeforeYouCanAddInsertOrRepeatARecordDoYouWantToSortTheDataNow
                    If MsgBoxEx(prompt, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        SortColumn(0)
                    End If

                    Me.Cursor = Cursors.Default
                    SetButtonEnabledState(True)
                    Return
                End If

                ' lngButtonState is a bit set of operations in progress. A new add, insert, repeat
                ' or delete starts only when it is 0, which blocks re-entry while the event
                ' handlers run.
                If lngButtonState = 0 Then
                    lngButtonState = lngButtonState Or ADD_ROW
                    RaiseEvent AddRecord(Me, EventArgs.Empty)
                    lngButtonState = lngButtonState And Not ADD_ROW
                    SetButtonEnabledState(True)
                    Me.Cursor = Cursors.Default
                End If
            End If
        End Sub

        ''' <summary>
        ''' This repeats the current row through the RepeatRecord event and does nothing when there
        ''' is no current row. The Finally block restores the buttons and cursor on every path,
        ''' including the early return.
        ''' </summary>
        Private Sub cmdRepeat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRepeat.Click
            'Copy the contents of the current row to the end of the gird and add the new row
            Dim oldRowNumbers As List(Of Integer)
            Dim i As Integer
            Dim curRowNumber As Integer

            If Not ValidateCurrentCell() Then
                Exit Sub
            End If

            If Not CheckGridEnabled() Then
                Exit Sub
            End If

            Try
                Me.Cursor = Cursors.WaitCursor

                If (ParentGrid IsNot Nothing) AndAlso (Not _hasFiredKey) _
                    AndAlso (sender Is Nothing OrElse Not DirectCast(sender, Control).Focused) Then
                    ParentGrid.Repeat()
                Else
                    SetButtonEnabledState(False)
                    If RequiresSortBeforeAdd AndAlso Not FirstColumnIsSorted() Then
                        Dim prompt As String = Resources.TheDataMustBeSortedByTheFirstColumnBeforeYouCanAddInsertOrRepeatARecordDoYouWantToSortTheDataNow
                        If MsgBoxEx(prompt, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            SortColumn(0)
                        End If

                        Me.Cursor = Cursors.Default
                        SetButtonEnabledState(True)
                        Return
                    End If

                    If lngButtonState = 0 Then
                        lngButtonState = lngButtonState Or REPEAT_ROW
                        If (grid.CurrentRow IsNot Nothing) Then
                            curRowNumber = grid.CurrentRow.Index + 1
                            mNewRowAddedOK = False
                            RaiseEvent RepeatRecord(Me, New RecordEventArgs(curRowNumber))
                        End If
                        lngButtonState = lngButtonState And Not REPEAT_ROW
                    End If
                End If
            Finally
                SetButtonEnabledState(True)
                Me.Cursor = Cursors.Default
            End Try
        End Sub

        ''' <summary>
        ''' UI updates are turned off in the engine during the import and turned on again
        ''' afterwards. Overwrite targets are the one-based numbers of the selected rows, but only
        ''' if the user answers Yes. Otherwise an empty list is passed.
        ''' </summary>
        Private Sub ImportRecords()
            Dim rowsToOverwrite As New List(Of Integer)

            'Raise the event so that ui has a chance to disable updateUI on change
            RaiseEvent SetProviderUpdateUIOnFieldChange(Me, New Garteno.Utilities.EventArgs(Of Boolean)(False))

            If grid.SelectedRows.Count > 0 Then
                ' ask if the selected records should be overwritten
                Dim prompt As String = Resources.DoYouWantToOverwriteTheSelectedRecords
                If MsgBoxEx(prompt, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    For i As Integer = 1 To grid.Rows.Count
                        If grid.Rows(i - 1).Selected Then
                            rowsToOverwrite.Add(i)
                        End If
                    Next
                End If
            End If

            If rowsToOverwrite.Any() Then
                UserLog.LogInfo("Overwriting records: {0}", String.Join(", ", rowsToOverwrite))
            End If

            ' tab stop logging
            grid.Focus()

            'Raise event to import the records
            RaiseEvent ImportRecordByPaste(Me, New ImportRecordsByPasteEventArgs(Me.Igrid_GetUIIDList.Split("|"c), Me.GetDisabledColumns, rowsToOverwrite))

            'Reset the UpdateUIOnChange property
            RaiseEvent SetProviderUpdateUIOnFieldChange(Me, New Garteno.Utilities.EventArgs(Of Boolean)(True))

        End Sub

#Region " Private Functions "

        ''' <summary>
        ''' The key is the enum's numeric value as text. It must match the keys "0" to "5" created
        ''' in PopulateGridDetailsFromFieldString.
        ''' </summary>
        Private Function GridDetailsColumn(ByRef DetailType As eDetails) As VString
            Return DirectCast(m_GridDetails.Item(CStr(DetailType)), VString)
        End Function

        ''' <summary>
        ''' FieldNr is one-based; numbers beyond the defined fields return Nothing.
        ''' </summary>
        Private Function GridDetailsValue(ByRef DetailType As eDetails, ByRef FieldNr As Integer) As String
            If FieldNr <= GridDetailsColumn(DetailType).Count Then
                Return GridDetailsColumn(DetailType)(FieldNr)
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Disabling a column overwrites that column's per-cell state with False in every row.
        ''' Enabling only changes the header colour and leaves per-cell states as they are. This is
        ''' why Ifield_SetEnabled reloads the states before enabling columns.
        ''' </summary>
        Private Sub SetColumnEnabled(ByVal colCurrentColumn As DataGridViewColumn, ByVal enabled As Boolean)
            If Not enabled Then
                ' set the individual cells as enabled/disabled if the column is being disabled
                With colCurrentColumn
                    Dim i As Integer

                    For i = 0 To EnabledStates.Count - 1
                        EnabledStates(i)(colCurrentColumn.Index) = enabled
                    Next i

                End With
            End If

            'set the style
            colCurrentColumn.HeaderCell.Style.ForeColor = If(enabled, Color.Black, SystemColors.GrayText)
            grid.InvalidateColumn(colCurrentColumn.Index)
        End Sub

        Private Sub GetComboItemsHandler(ByVal sender As Object, ByVal e As GetComboItemsEventArgs)
            Dim comboItems As Types.ComboItems = e.Items
            TransformerInterface.GetComboItemsByUIID(e.UIID, e.RecordNumber, comboItems, e.ComboType)
            e.Items = comboItems
        End Sub

        ''' <summary>
        ''' RefreshEdit drops the editor's text and shows the cell value again.
        ''' </summary>
        Public Sub RevertCurrentCell()
            If (grid.CurrentCell IsNot Nothing) Then
                UserLog.LogRevert(grid.Columns(grid.CurrentCell.ColumnIndex).HeaderText)
            End If
            grid.RefreshEdit()
        End Sub

        Private Sub grid_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid.CellEnter
            ' A validation string of "Undefined" counts as none. A real mask also turns on
            ' upper-case input.
            Dim str As String = Nothing
            Dim args As GetStringEventArgs = New GetStringEventArgs()
            RaiseEvent GetValidationString(Me, args)
            str = args.Value
            If str <> Nothing AndAlso StrComp(str, "Undefined") = 0 Then str = Nothing


            If (str <> Nothing) Then
                m_FormatEdit.FormatMask = str
                m_FormatEdit.UpperCase = True
            Else
                m_FormatEdit.FormatMask = Nothing
            End If

            ' Focus and help are reported only when the grid itself has focus.
            If TransformerInterface IsNot Nothing AndAlso grid.Focused Then
                TransformerInterface.GotFocus(Me.Ifield_GetUIID)
                MyBase.Ifield_SetHelpID(TransformerInterface.GetHelpIdByUIID(DirectCast(grid.Columns(e.ColumnIndex), IXpaDataGridViewColumn).UIID))
            End If


        End Sub

        ''' <summary>
        ''' If the engine rejects the choice, the previous key goes back so the combo returns to its
        ''' old item.
        ''' </summary>
        Private Sub grid_ComboBoxClosed(sender As Object, e As XPAGrid.ComboBoxItemSelectedEventArgs) Handles grid.ComboBoxClosed
            Dim previousKey As Object = Nothing
            e.IsValid = Me.ValidateFieldChange(grid.CurrentCell.ColumnIndex, grid.CurrentCell.RowIndex, previousKey)
            If Not e.IsValid Then
                e.PreviousKey = CStr(previousKey)
            End If
        End Sub

        Private Sub grid_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles grid.CellValidating
            e.Cancel = Not Me.ValidateFieldChange(e.ColumnIndex, e.RowIndex)
        End Sub

        ''' <summary>
        ''' This pushes an edited cell value to the configuration engine. It only acts while the
        ''' cell is in edit mode, and only when the trimmed edited key differs from the committed
        ''' value. It returns False when the engine refuses the value or the cell is disabled.
        ''' valueOnCancel receives the value from before the edit.
        ''' </summary>
        Private Function ValidateFieldChange(ByVal columnIndex As Integer, ByVal rowIndex As Integer, Optional ByRef valueOnCancel As Object = Nothing) As Boolean
            Dim strUiid As String = DirectCast(grid.Columns(columnIndex), IXpaDataGridViewColumn).UIID
            Dim cell As DataGridViewCell = grid.Rows(rowIndex).Cells(columnIndex)
            Dim oldValue As String = CStr(cell.Value)
            Dim newValueKey As String, newValueValue As String
            valueOnCancel = cell.Value


            If cell.IsInEditMode Then
                Dim comboBoxEditVal As DataGridViewComboBoxEditingControl

                comboBoxEditVal = TryCast(grid.EditingControl, DataGridViewComboBoxEditingControl)

                ' For combo cells the engine receives the key (SelectedValue), while the log
                ' records the display text. Other editors use the edited text for both.
                If comboBoxEditVal IsNot Nothing Then
                    newValueKey = CStr(comboBoxEditVal.SelectedValue)
                    newValueValue = DirectCast(comboBoxEditVal.SelectedItem, KeyValuePair(Of String, String)).Value
                Else
                    newValueKey = CStr(cell.GetEditedFormattedValue(rowIndex, 0))
                    newValueValue = newValueKey
                End If

                newValueKey = newValueKey.Trim()

                If oldValue <> newValueKey Then
                    ' The engine can disable the cell or the whole grid after this grid last
                    ' refreshed. In that case the edit is ended and the old value is put back
                    ' before returning False.
                    If (Not TransformerInterface.GetEnabledDisabledByUIID(strUiid, rowIndex + 1)) OrElse _
                        (Not TransformerInterface.GetEnabledDisabledByGridId(ID)) Then

                        ' set the value back to the cache
                        grid.EndEdit()
                        RevertCurrentCell()
                        grid.CurrentCell.Value = oldValue
                        OnChange()
                        Return False
                    End If


                    ' The value is sent only when it differs from the engine's current value. This
                    ' avoids a duplicate log entry and set call when the engine already holds the
                    ' value.
                    If TransformerInterface.GetValueByUIID(strUiid, rowIndex + 1).ToString <> newValueKey Then
                        UserLog.LogSetValue(grid.Columns(columnIndex).HeaderText, rowIndex + 1, newValueValue)
                        If (Not TransformerInterface.SetValueByUIID(strUiid, newValueKey, rowIndex + 1, True, False, True)) Then
                            Return False
                        Else
                            OnChange()
                        End If
                    End If
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' Row changes are not reported while forms are being switched.
        ''' </summary>
        Private Sub RowChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid.RowChanged
            If frmMain.ChangingForms Then Exit Sub

            If (grid.CurrentRow IsNot Nothing) Then
                RaiseEvent SelectedRowChanged(Me, New Garteno.Utilities.EventArgs(Of Integer)(grid.CurrentRow.Index + 1))
            End If
        End Sub

        ''' <summary>
        ''' When the grid loses focus, it is sorted automatically if sorted data is required.
        ''' </summary>
        Private Sub UserControl_ExitFocus() Handles MyBase.LostFocus
            If RequiresSortBeforeAdd AndAlso (Not FirstColumnIsSorted()) AndAlso grid.Visible Then
                SortColumn(0)
            End If
        End Sub

#End Region

        <ComponentModel.DefaultValue(False), ComponentModel.Description("Is the Insert button visible?")> _
        Public Property ButtonInsert() As Boolean
            Get
                Return _buttonInsertVisible
            End Get
            Set(ByVal value As Boolean)
                _buttonInsertVisible = value
                Me.cmdInsert.Visible = value
            End Set
        End Property

        <ComponentModel.Description("Is the Add button visible?")> _
        Public Property ButtonAdd() As Boolean
            Get
                Return _buttonAddVisible
            End Get
            Set(ByVal value As Boolean)
                _buttonAddVisible = value
                Me.cmdAdd.Visible = value
            End Set
        End Property

        <ComponentModel.Description("Is the Repeat button visible?")> _
        Public Property ButtonRepeat() As Boolean
            Get
                Return _buttonRepeatVisible
            End Get
            Set(ByVal value As Boolean)
                _buttonRepeatVisible = value
                Me.cmdRepeat.Visible = value
            End Set
        End Property

        <ComponentModel.Description("Is the Delete button visible?")> _
        Public Property ButtonDelete() As Boolean
            Get
                Return _buttonDeleteVisible
            End Get
            Set(ByVal value As Boolean)
                ' Showing the Delete button also turns on row deletion by keyboard; hiding it does
                ' not turn that off.
                _buttonDeleteVisible = value
                Me.cmdDelete.Visible = value

                ' issue #15. if buttonDelete is visible then we should be able to delete rows.
                If value Then
                    AllowUserToDeleteRows = True
                End If
            End Set
        End Property

        Public Property AllowUserToDeleteRows() As Boolean
            Get
                Return grid.AllowUserToDeleteRows
            End Get
            Set(ByVal value As Boolean)
                grid.AllowUserToDeleteRows = value
            End Set
        End Property

        Private Sub fldGridField_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            cmdAdd.Text = Resources.Navigation_Add
            cmdDelete.Text = Resources.Navigation_Delete
            cmdRepeat.Text = Resources.Navigation_Repeat
            cmdInsert.Text = Resources.Navigation_Insert
            _buttonFind.Text = Resources.Find
            MoveUpButton.Text = Resources.MoveUp
            MoveDownButton.Text = Resources.MoveDown
        End Sub

        ''' <summary>
        ''' The visible buttons are right-aligned to the grid with 10-pixel gaps. For example, with
        ''' grid.Right at 653 and 75-pixel buttons, Repeat starts at 578, Delete at 493 and Add at
        ''' 408. Insert is not moved.
        ''' </summary>
        Private Sub fldGridField_Resize() Handles MyBase.Resize
            ' Change position of buttons so that they're rightAligned to the grid
            ' This is REQUIRED since we're using Layout to set their visibility around the same time.
            Dim lastRight As Integer = grid.Right
            For Each button As Button In New Button() {cmdRepeat, cmdDelete, cmdAdd}
                If button.Visible Then
                    button.Left = lastRight - button.Width
                    lastRight = button.Left - 10
                End If
            Next
        End Sub

        ''' <summary>
        ''' Parse errors are shown to the user rather than thrown, so loading the control continues.
        ''' </summary>
        <Global.System.ComponentModel.EditorAttribute(GetType(Global.System.ComponentModel.Design.MultilineStringEditor), GetType(Global.System.Drawing.Design.UITypeEditor)), Global.System.ComponentModel.Localizable(False)> _
        Public Property Fields() As String
            Get
                Return m_Fields
            End Get
            Set(ByVal Value As String)
                m_Fields = Value
                Try
                    PopulateGridDetailsFromFieldString()
                Catch ex As Exception
                    GartenoMessageBox.ShowError(ex.StackTrace)
                End Try
            End Set
        End Property

        <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public Property [ReadOnly]() As Boolean
            Get
                Return m_ReadOnly
            End Get
            Set(ByVal Value As Boolean)
                m_ReadOnly = Value
            End Set
        End Property

        <ComponentModel.DefaultValue(False)> _
        Public Property RequiresSortBeforeAdd() As Boolean
            Get
                Return m_RequiresSortBeforeAdd
            End Get
            Set(ByVal Value As Boolean)
                m_RequiresSortBeforeAdd = Value
            End Set
        End Property

        <ComponentModel.DefaultValue(True)> _
        Public Property Sortable() As Boolean
            Get
                Return m_Sortable
            End Get
            Set(ByVal Value As Boolean)
                m_Sortable = Value
            End Set
        End Property

        <ComponentModel.Browsable(False), _
            ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Visible), _
            ComponentModel.DefaultValue(CType(Nothing, Object))> _
        Public Property [ParentGrid]() As fldGridField
            Get
                Return _ParentGrid
            End Get
            Set(ByVal Value As fldGridField)
                _ParentGrid = Value
            End Set
        End Property

        ''' <summary>
        ''' Only visible buttons are changed; hidden buttons keep their Enabled state.
        ''' </summary>
        Private Sub SetButtonEnabledState(ByVal blnState As Boolean)
            If cmdAdd.Visible Then
                cmdAdd.Enabled = blnState
            End If
            If cmdInsert.Visible Then
                cmdInsert.Enabled = blnState
            End If
            If cmdRepeat.Visible Then
                cmdRepeat.Enabled = blnState
            End If
            If cmdDelete.Visible Then
                cmdDelete.Enabled = blnState
            End If

        End Sub


        Public Sub Add()
            cmdAdd_Click(Nothing, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Any selected row forces whole-row deletion; otherwise text in the cell editor is
        ''' deleted.
        ''' </summary>
        Public Sub Delete(ByVal sender As Object, Optional ByVal wholeRow As Boolean = True)

            Dim deleteEntireRow As Boolean = wholeRow Or grid.SelectedRows.Count >= 1
            If deleteEntireRow Then
                DeleteSelectedRows(sender)
            ElseIf grid.CurrentCell IsNot Nothing AndAlso grid.CurrentCell.IsInEditMode Then
                DeleteSelectedText()
            End If
        End Sub

        ''' <summary>
        ''' This inserts relative to the current row through the InsertRecord event. Only when a row
        ''' was really added does the grid rebind fully and reselect the same record number.
        ''' </summary>
        Public Sub Insert()

            If Not ValidateCurrentCell() Then
                Exit Sub
            End If

            Try
                Me.Cursor = Cursors.WaitCursor

                SetButtonEnabledState(False)

                If RequiresSortBeforeAdd AndAlso Not FirstColumnIsSorted() Then
                    Dim prompt As String = Resources.TheDataMustBeSortedByTheFirstColumnBeforeYouCanAddInsertOrRepeatARecordDoYouWantToSortTheDataNow
                    If MsgBoxEx(prompt, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        SortColumn(0)
                    End If

                    Me.Cursor = Cursors.Default
                    SetButtonEnabledState(True)
                    Exit Sub
                End If

                If lngButtonState = 0 Then
                    lngButtonState = lngButtonState Or INSERT_ROW
                    If (grid.CurrentRow IsNot Nothing) Then
                        Dim curRowNumber As Integer = grid.CurrentRow.Index + 1
                        mNewRowAddedOK = False
                        RaiseEvent InsertRecord(Me, New RecordEventArgs(curRowNumber))
                        If mNewRowAddedOK Then
                            Me.Igrid_Rebind()
                            Me.Igrid_SetSelectedRow(curRowNumber)
                        End If
                    End If
                    lngButtonState = lngButtonState And Not INSERT_ROW
                End If
            Finally
                SetButtonEnabledState(True)
                Me.Cursor = Cursors.Default
            End Try
        End Sub

        Public Sub Repeat()
            cmdRepeat_Click(Nothing, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' With no selection this removes the one character after the caret, like the Delete key.
        ''' For example, "ABCD" with the caret at 1 becomes "ACD". With the caret at the end,
        ''' nothing changes.
        ''' </summary>
        Private Sub DeleteSelectedText()
            Dim cell As DataGridViewCell = grid.CurrentCell

            If (cell.IsInEditMode) AndAlso (cell.EditType Is GetType(DataGridViewTextBoxEditingControl)) Then
                Dim textCtl As TextBox = DirectCast(_curEditControl, DataGridViewTextBoxEditingControl)
                Dim idx As Integer = textCtl.SelectionStart
                If idx < textCtl.Text.Length Then
                    Dim len As Integer = textCtl.SelectionLength
                    If len = 0 Then len = 1

                    textCtl.Text = textCtl.Text.Substring(0, idx) & textCtl.Text.Substring(idx + len)
                    textCtl.SelectionStart = idx
                    textCtl.SelectionLength = 0
                End If
            End If
        End Sub

        ''' <summary>
        ''' Rows are deleted from the highest index down, so each DeleteRecord uses a record number
        ''' that earlier deletions have not shifted. For example, with rows at indices 1 and 4
        ''' selected, records 5 and then 2 are deleted. Rows come from the selected cells with
        ''' duplicates removed, so one row with three selected cells is deleted once.
        ''' </summary>
        Private Sub DeleteSelectedRows(ByVal sender As Object)

            ' in addition to checking the grid is enabled, we need to check if the row being deleted is enabled or not

            If grid.CurrentRow Is Nothing Then
                Exit Sub
            End If

            If Not ValidateCurrentCell() Then
                Exit Sub
            End If

            If Not CheckGridEnabled() Then
                Exit Sub
            End If

            Try
                TransformerInterface.MouseHourglass()

                ' The parent grid handles the delete unless the call came from an Alt shortcut in
                ' this grid or from this grid's own focused button. The Finally block still runs
                ' after Exit Sub, so the buttons and cursor are restored.
                If (ParentGrid IsNot Nothing) AndAlso (Not _hasFiredKey) _
                    AndAlso (sender Is Nothing OrElse Not DirectCast(sender, Control).Focused) Then
                    ParentGrid.Delete(Nothing)
                    Exit Sub
                End If

                SetButtonEnabledState(False)

                If lngButtonState = 0 Then
                    lngButtonState = lngButtonState Or DELETE_ROW
                    ' get selected rows
                    Dim rowIds As List(Of Integer) = (From cell As DataGridViewCell In grid.SelectedCells Order By cell.RowIndex Descending _
                    Select cell.RowIndex Distinct).ToList

                    If rowIds.Count > 0 Then
                        For Each rowId As Integer In rowIds
                            ' ### CELLS IN THE GRID HAVE NO CONCEPT OF ENABLED/DISABLED. ONLY COLUMNS. ###
                            Dim args As New RecordEventArgs(rowId + 1)
                            RaiseEvent DeleteRecord(Me, args)
                        Next

                        Populate()

                        ' Selection moves to the row that took the place of the first deleted row.
                        ' With 6 rows, deleting index 2 leaves 5 rows and selects record 3.
                        ' Deleting index 5 leaves 5 rows, which equals the count, so record 5 (the
                        ' new last row) is selected.
                        Dim newRowIndex As Integer = rowIds.Min
                        If (newRowIndex >= 1) Then
                            If newRowIndex <> grid.Rows.Count Then
                                newRowIndex += 1
                            End If
                            Me.Igrid_SetSelectedRow(newRowIndex)
                        ElseIf (grid.Rows.Count > 0) And (grid.Columns.Count > 0) Then
                            Me.Igrid_SetSelectedRow(1)
                        End If
                    End If
                End If

            Finally
                lngButtonState = lngButtonState And Not DELETE_ROW
                SetButtonEnabledState(True)
                TransformerInterface.MouseDefault()
            End Try

        End Sub

        ''' <summary>
        ''' This returns the UIIDs of fields flagged read-only. Any non-zero numeric flag counts,
        ''' and non-numeric text makes CBool throw.
        ''' </summary>
        Private Function GetDisabledColumns() As IEnumerable(Of String)
            ' Return a list of the UIID of the disabled grid columns

            Dim colNames As VString = Nothing
            Dim colNums As VString = Nothing
            Dim disabledColumnUIIDs As New List(Of String)
            Dim i As Integer

            colNames = GridDetailsColumn(eDetails.eReadOnly)
            colNums = GridDetailsColumn(eDetails.eUIID)

            For i = 1 To colNames.Count
                If CBool(colNames(i)) Then
                    disabledColumnUIIDs.Add(colNums(i))
                End If
            Next

            Return disabledColumnUIIDs
        End Function

        ''' <summary>
        ''' Fields holds one line per field with up to six "|"-separated values. These are stored
        ''' column-wise, so m_GridDetails key "k" is a one-based VString with the k-th value of
        ''' every field. A line with more than six values fails, because only keys "0" to "5" exist.
        ''' </summary>
        Public Sub PopulateGridDetailsFromFieldString()

            ' dim the new one.
            Dim strAFields As String()
            Dim vntVal As VString = Nothing
            Dim strVal As String = String.Empty
            Dim strCSVFields As String()
            Dim iCol As Integer

            m_GridDetails.Clear()

            strVal = m_Fields


            ' A single-line value is reshaped into lines before the split. The loop needs the
            ' piece count minus one to be a non-zero multiple of 5. For example, with 11 pieces,
            ' "0" and a newline are appended to piece 5, and "0" is appended to piece 10.
            If InStr(1, strVal, Environment.NewLine) = 0 Then
                strCSVFields = SplitString(strVal, "|", , vbBinaryCompare)

                Dim i As Integer = 5
                Do While i <> strCSVFields.Length - 1
                    strCSVFields(i) = String.Concat(strCSVFields(i), "0", Environment.NewLine)
                    i += 5
                Loop
                strCSVFields(i) = String.Concat(strCSVFields(i), "0")
                strVal = Join(strCSVFields, "|")
            End If

            strAFields = SplitString(strVal, Environment.NewLine, , vbBinaryCompare)
            ' create as many rows as needed
            For iCol = 0 To 5
                vntVal = New VString
                vntVal.OptionBase = CVOptBase.optBaseOne

                m_GridDetails.Add(vntVal, CStr(iCol))
            Next iCol

            ' add the fields itno the VStrings for each column
            grid.Columns.Clear()

            For iRow As Integer = 0 To strAFields.Length - 1
                strCSVFields = SplitString(strAFields(iRow), "|", , vbBinaryCompare)
                For iCol = 0 To strCSVFields.Length - 1
                    'obtain the collection VString based on the column
                    vntVal = CType(m_GridDetails.Item(CStr(iCol)), VString)

                    vntVal.Add(strCSVFields(iCol))
                Next
            Next iRow


        End Sub

#Region " Other logic "

        ''' <summary>
        ''' Per-cell enabled states exist only in EnabledStates, so they are applied here on every
        ''' paint by toggling the cell's ReadOnly and back colour. Rows or columns without a state
        ''' entry are left unformatted. Any exception, such as a value that Decimal.Parse rejects
        ''' under a Format, leaves the value shown as it is.
        ''' </summary>
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub grid_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles grid.CellFormatting
            Try
                Dim fmt As String = grid.Columns(e.ColumnIndex).DefaultCellStyle.Format

                If Not String.IsNullOrEmpty(fmt) Then
                    e.Value = Decimal.Parse(CStr(e.Value)).ToString(fmt)
                End If

                If Not grid.Columns(e.ColumnIndex).ReadOnly Then
                    ' disable individual cells
                    If (e.RowIndex >= EnabledStates.Count) OrElse _
                                (e.ColumnIndex >= EnabledStates(e.RowIndex).Count) Then

                        e.FormattingApplied = False
                        Exit Sub
                    End If

                    If EnabledStates(e.RowIndex)(e.ColumnIndex) Then
                        grid.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = False
                        e.CellStyle.BackColor = SystemColors.Window
                    Else
                        grid.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = True
                        e.CellStyle.BackColor = SystemColors.ButtonFace
                    End If
                Else
                    ' not sure if there is a better way to do this, but since for grids that are fully disabled, we cannod
                    ' use enabled/disabled states. this basically makes the comboboxcells disabled.
                    Dim comboBoxCell As DataGridViewComboBoxCell = TryCast(grid.Rows(e.RowIndex).Cells(e.ColumnIndex), DataGridViewComboBoxCell)
                    If comboBoxCell IsNot Nothing Then
                        comboBoxCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                    End If
                End If

                e.FormattingApplied = True

            Catch ex As Exception
                e.FormattingApplied = False
            End Try
        End Sub

        Private Sub grid_CellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grid.CellKeyPress
            If (System.Windows.Forms.Control.ModifierKeys = Keys.Control And e.KeyChar = ChrW(26)) Then
                RevertCurrentCell()
            Else
                m_FormatEdit.NoTextBoxKeypress(e.KeyChar)
            End If
        End Sub

        ''' <summary>
        ''' Ctrl+F focuses the find box, and F3 finds the next match for its text. Alt with a
        ''' button's accelerator letter runs Add, Repeat or Delete. _hasFiredKey makes these run on
        ''' this grid instead of delegating to ParentGrid.
        ''' </summary>
        Private Sub grid_KeyDown(sender As Object, e As KeyEventArgs) Handles grid.KeyDown
            If e.KeyCode = Keys.F And e.Modifiers = Keys.Control Then
                ' ctrl + f
                e.Handled = True
                _textBoxFind.SelectAll()
                _textBoxFind.Focus()
            End If

            If e.KeyCode = Keys.F3 Then
                ' f3
                e.Handled = True
                If _textBoxFind.Text <> String.Empty Then
                    _textBoxFind.SelectAll()
                    Me._findHelper.Find(_textBoxFind.Text)
                End If
                _textBoxFind.Focus()
            End If

            ' we don't want the alt keyup to fire a second time after the key is released when in a grid.
            If e.Modifiers = Keys.Alt AndAlso e.KeyCode <> Keys.Menu Then

                Dim key As Char = ChrW(e.KeyCode)

                e.SuppressKeyPress = True
                _hasFiredKey = True ' set the flag

                If key = Char.ToUpperInvariant(GetAcceleratorKeyFromText(cmdAdd.Text, "a"c)) AndAlso (ButtonAdd OrElse AddDeleteViaPageNavigator) Then
                    Add()
                ElseIf key = Char.ToUpperInvariant(GetAcceleratorKeyFromText(cmdRepeat.Text, "r"c)) AndAlso (ButtonRepeat OrElse RepeatViaPageNavigator) Then
                    Repeat()
                ElseIf key = Char.ToUpperInvariant(GetAcceleratorKeyFromText(cmdDelete.Text, "d"c)) Then
                    If ButtonDelete OrElse AllowUserToDeleteRows Then
                        Delete(Nothing)
                    End If
                End If

                _hasFiredKey = False
            End If
        End Sub

        ''' <summary>
        ''' This returns the character after the first "&amp;". For example, "&amp;Add" gives "A".
        ''' When "&amp;" is missing or is the last character, defaultKey is returned.
        ''' </summary>
        Private Function GetAcceleratorKeyFromText(ByVal text As String, ByVal defaultKey As Char) As Char
            Dim index As Integer = text.IndexOf("&"c)

            If index = -1 OrElse index >= text.Length - 1 Then
                Return defaultKey
            End If

            Return text(index + 1)
        End Function

        ''' <summary>
        ''' Visibility changes raise Layout without Resize, so the buttons are repositioned here
        ''' too.
        ''' </summary>
        Private Sub fldGridField_Layout(sender As Object, e As LayoutEventArgs) Handles MyBase.Layout
            fldGridField_Resize()
        End Sub

        Public Function NewRow() As DataRow
            Return _tableCache.NewRow
        End Function

#End Region

#Region " Itransformer interfaces "

        Public ReadOnly Property ProcessChildren() As Boolean Implements IXMLReportable.ProcessChildren
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' This returns the stream of this grid's navigator when the serializer lists one,
        ''' otherwise the base value 0.
        ''' </summary>
        Friend Overloads Function GetNavigatorStream(ByVal serializer As FormToXml) As Integer

            GetNavigatorStream = Me.Ifield_GetNavigatorStream()

            'iterate over the screen navigatots and if we find it then we need to return its stream
            For Each navItem As fldPageNavigator In serializer.Navigators
                If navItem.GridControl Is Me Then
                    Return navItem.NavigatorStream
                End If
            Next

        End Function

        Friend Function HasNavigator(ByVal serializer As FormToXml) As Boolean
            Return Me.Navigator(serializer) IsNot Nothing
        End Function

        Friend Function Navigator(ByVal serializer As FormToXml) As fldPageNavigator
            'iterate over the screen navigatots and if we find it then we need to return its stream
            For Each navItem As fldPageNavigator In serializer.Navigators
                If navItem.GridControl Is Me Then
                    Return navItem
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' With forcePrint, the grid is always written. A grid without ParentGrid is written only
        ''' on navigator stream 0 and when it has no navigator. A grid with a ParentGrid is written
        ''' only when its parent forces it. The method returns the new grid node, or parentNode
        ''' unchanged when nothing is written.
        ''' </summary>
        Public Function ToXml(ByVal serializer As FormToXml, ByVal parentNode As System.Xml.XmlNode, ByVal currentNavigatorStream As Integer, ByVal forcePrint As Boolean) As System.Xml.XmlNode Implements IXMLReportable.ToXml
            Dim printMe As Boolean = forcePrint

            If Not forcePrint AndAlso Me.ParentGrid Is Nothing Then
                printMe = currentNavigatorStream = 0 And Not serializer.GridHasNavigator(Me)
            End If

            'only serialize if we should
            If printMe Then
                Dim gridNode As System.Xml.XmlNode = parentNode.OwnerDocument.CreateNode(System.Xml.XmlNodeType.Element, "grid", String.Empty)

                AddTabIndexAttribute(gridNode)
                AddEnabledAttribute(gridNode)

                Dim columnsNode As System.Xml.XmlNode = parentNode.OwnerDocument.CreateNode(System.Xml.XmlNodeType.Element, "columns", String.Empty)
                gridNode.AppendChild(columnsNode)

                For Each column As DataGridViewColumn In Me.grid.Columns
                    Dim colNode As System.Xml.XmlNode = parentNode.OwnerDocument.CreateNode(System.Xml.XmlNodeType.Element, "column", String.Empty)
                    colNode.InnerText = column.HeaderText
                    columnsNode.AppendChild(colNode)
                Next

                Dim rowsNode As System.Xml.XmlNode = parentNode.OwnerDocument.CreateNode(System.Xml.XmlNodeType.Element, "rows", String.Empty)
                gridNode.AppendChild(rowsNode)

                'Print the rows
                For iRowNr As Integer = 0 To Me.grid.Rows.Count - 1
                    Dim rowNode As System.Xml.XmlNode = parentNode.OwnerDocument.CreateNode(System.Xml.XmlNodeType.Element, "row", String.Empty)
                    rowsNode.AppendChild(rowNode)

                    Dim row As DataGridViewRow = Me.grid.Rows(iRowNr)
                    For Each cell As DataGridViewCell In row.Cells
                        Dim cellNode As System.Xml.XmlNode = parentNode.OwnerDocument.CreateNode(System.Xml.XmlNodeType.Element, "cell", String.Empty)
                        cellNode.InnerText = CType(cell.FormattedValue, String)
                        rowNode.AppendChild(cellNode)
                    Next

                    'here is where we see if we have any sub grids
                    If serializer.gridChildren(Me).Count > 0 Then
                        'Not all grids have navigators, so check if we have one.
                        If Navigator(serializer) IsNot Nothing Then
                            'Print the child navigators
                            CType(Navigator(serializer), Inavigator).Position = iRowNr + 1
                        End If

                        'Print the child grids
                        For Each childGridField As fldGridField In serializer.gridChildren(Me)
                            childGridField.ToXml(serializer, rowNode, GetNavigatorStream(serializer), True)
                        Next
                    End If
                Next
                parentNode.AppendChild(gridNode)

                Return gridNode
            Else
                Return parentNode
            End If
        End Function

#End Region

        Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
            Me.Delete(sender)
        End Sub

        ''' <summary>
        ''' this indicates that inserts or adds should trigger a rebind of the full array on the controlator. needed for fields like "Active Channel". Otherwise rebinding is avoided.
        ''' </summary>
        ''' <remarks></remarks>
        <ComponentModel.DefaultValue(False), ComponentModel.Description("Rebind the whole grid on add?")> _
        Public Property RebindOnAdd() As Boolean
            Get
                Return _rebindOnAdd
            End Get
            Set(ByVal value As Boolean)
                _rebindOnAdd = value
            End Set
        End Property

        ''' <summary>
        ''' Drawing is suspended while the operation runs and is followed by a single Refresh.
        ''' </summary>
        Public Sub PerformAtomicOperation(operation As Action)

            grid.PerformDraw = False

            operation()

            grid.PerformDraw = True

            grid.Refresh()
        End Sub

        Private Sub cmdInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInsert.Click
            Insert()
        End Sub

        Private _cellClick As Boolean = False
        Private _hitColumn As Integer, _hitRow As Integer
        Private Sub GridMouseDownHandler(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles grid.MouseDown

            Dim info As DataGridView.HitTestInfo = grid.HitTest(eventArgs.X, eventArgs.Y)
            _cellClick = (info.Type = DataGridViewHitTestType.Cell)
            If _cellClick Then
                _hitColumn = info.ColumnIndex
                _hitRow = info.RowIndex
            End If

        End Sub

        ''' <summary>
        ''' Only string data is accepted. For combo columns, the dropped text must equal a display
        ''' value of that record's items, and the matching key is sent to the engine; other text is
        ''' ignored. Text columns send the dropped text as it is.
        ''' </summary>
        Private Sub grid_DragDrop(sender As Object, e As DragEventArgs) Handles grid.DragDrop
            If e.Data.GetDataPresent("System.String") Then
                Dim dropData As String = e.Data.GetData("System.String").ToString()


                Dim dropCell As DataGridViewCell = CType(grid, XPAGrid.DragDropDataGridView).GetCellFromScreenCoords(e.X, e.Y)
                If dropCell IsNot Nothing Then
                    UserLog.LogInfo("Dropped data into cell: {0},{1}", dropCell.ColumnIndex, dropCell.RowIndex)
                    Dim column As IXpaDataGridViewColumn = TryCast(grid.Columns(dropCell.ColumnIndex), IXpaDataGridViewColumn)
                    If column IsNot Nothing Then
                        Dim comboCol As XPADataGridViewComboBoxColumn = TryCast(column, XPADataGridViewComboBoxColumn)
                        If comboCol IsNot Nothing Then
                            Dim comboItems As Types.ComboItems = comboCol.GetComboItems(dropCell.RowIndex + 1)
                            If comboItems.ContainsValue(dropData) Then
                                Dim foundItem As KeyValuePair(Of String, String) = comboItems.Find(Function(ByVal comboItem As KeyValuePair(Of String, String))
                                                                                                       Return comboItem.Value = dropData
                                                                                                   End Function
                                                                                     )
                                UserLog.LogSetValue(grid.Columns(dropCell.ColumnIndex).HeaderText, dropCell.RowIndex + 1, dropData)
                                TransformerInterface.SetValueByUIID(column.UIID, foundItem.Key, dropCell.RowIndex + 1, True, , True)
                                ' I know, this private field is supposed to be internally only, but I'm not commenting on the Cell.Selected field possibly malfunctioning  
                                _grid.ClearSelection()
                                _grid.CurrentCell = dropCell

                            End If

                        ElseIf TypeOf (grid.Columns(dropCell.ColumnIndex)) Is XpaDataGridViewTextBoxColumn Then
                            UserLog.LogSetValue(grid.Columns(dropCell.ColumnIndex).HeaderText, dropCell.RowIndex + 1, dropData)
                            TransformerInterface.SetValueByUIID(column.UIID, dropData, dropCell.RowIndex + 1, True, , True)
                            ' I know, this private field is supposed to be internally only, but I'm not commenting on the Cell.Selected field possibly malfunctioning  
                            _grid.ClearSelection()
                            _grid.CurrentCell = dropCell

                        End If
                    End If
                End If
            End If

        End Sub
        ''' <summary>
        ''' The engine moves the record. Record n becomes n - 1, which equals the old zero-based
        ''' Index, so the selection follows the moved record. A current row is required.
        ''' </summary>
        Private Sub MoveUpButton_Click(sender As Object, e As EventArgs) Handles MoveUpButton.Click
            If grid.CurrentRow Is Nothing Then
                Return
            End If
            UserLog.LogInfo("Moving record {0} up.", grid.CurrentRow.Index + 1)
            TransformerInterface.MoveRecordUpByGridId(Me.ID, grid.CurrentRow.Index + 1)
            If ButtonAdd Then

                Igrid_SetSelectedRow(grid.CurrentRow.Index)
            End If
        End Sub

        ''' <summary>
        ''' Record n becomes n + 1, which is the old Index + 2 in one-based terms.
        ''' </summary>
        Private Sub MoveDownButton_Click(sender As Object, e As EventArgs) Handles MoveDownButton.Click
            If grid.CurrentRow Is Nothing Then
                Return
            End If
            UserLog.LogInfo("Moving record {0} down.", grid.CurrentRow.Index + 1)
            TransformerInterface.MoveRecordDownByGridId(Me.ID, grid.CurrentRow.Index + 1)
            If ButtonAdd Then
                Igrid_SetSelectedRow(grid.CurrentRow.Index + 2)
            End If
        End Sub

#Region "Find"

        Private Sub _buttonFind_Click(sender As System.Object, e As System.EventArgs) Handles _buttonFind.Click
            Me._findHelper.Find(_textBoxFind.Text)
        End Sub

        Private Sub _buttonFind_KeyDown(sender As Object, e As KeyEventArgs) Handles _buttonFind.KeyDown
            If e.KeyCode = Keys.F3 Then
                _textBoxFind.SelectAll()
                Me._findHelper.Find(_textBoxFind.Text)
            End If
        End Sub

        Private Sub _textBoxFind_KeyDown(sender As Object, e As KeyEventArgs) Handles _textBoxFind.KeyDown
            If e.KeyCode = Keys.Enter Then
                Me._findHelper.Find(_textBoxFind.Text)
            End If

            If e.KeyCode = Keys.F3 Then
                _textBoxFind.SelectAll()
                Me._findHelper.Find(_textBoxFind.Text)
            End If
        End Sub

        ''' <summary>
        ''' Returns the cells whose displayed text contains the given text, ignoring case.
        ''' </summary>
        Private Function CellsContainingTextQuery(text As String) As IEnumerable(Of DataGridViewCell)
            ' Cells are returned row by row, left to right. Empty text matches every cell.
            Return From rowIndex As Integer In Enumerable.Range(0, grid.RowCount)
                   From columnIndex As Integer In Enumerable.Range(0, grid.ColumnCount)
                   Select rowIndex, columnIndex, cell = grid.Item(columnIndex, rowIndex)
                   Where cell.FormattedValue.ToString.ToUpper.Contains(text.ToUpper)
                   Select cell
        End Function

#End Region

    End Class
End Namespace
