Imports Garteno.XpaPublicInterface
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Text
Imports XpaCore

Namespace UI
    ''' <summary>
    ''' Grid layout: column 0 holds zone names and rows 0 to 3 are the bands from BandUiids, both
    ''' frozen. Row 0 shows workgroup names and rows 1 to 3 the per-workgroup flags. Column c shows
    ''' workgroup record c, and zone record r sits at row r + 3, so record 1 is at row 4. The grid
    ''' runs in VirtualMode, so every value is read back from the store through CellValueNeeded.
    ''' After a store change, Refresh or InvalidateCell is enough to show it.
    ''' </summary>
    Public Class fldDmrMatrix
        Inherits fldBaseField

        Private Shared ReadOnly BandUiids As String() = {"DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", _
                                                  "DSDBM_WORKGROUP_BROADCAST", _
                                                  "DSDBM_WORKGROUP_RECEIVE_ONLY", _
                                                  "DSDBM_WORKGROUP_HIDDEN"}

        Private _editingCellCoordinate As Point = Nothing
        Private _editingCellValue As String = String.Empty
        Private _dmrPasteSupport As DmrMatrixPasteSupport
        Private _findHelper As GridFindHelper
        Private _rightMouseDownEventArgs As DataGridViewCellMouseEventArgs
        Private _currentEditingDimension As Types.MatrixDimension

        Public Sub New()
            InitializeComponent()
            _resizeButton.Text = TerminalSupportSoftwareResources.Properties.Resources.Resize
            _findButton.Text = TerminalSupportSoftwareResources.Properties.Resources.Find
            _editToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.Edit
            _deleteToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.Delete
            _cutToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.Cut
            _copyToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.Copy
            _pasteToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.Paste
            _insertColumnBeforeToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.InsertColumnBefore
            _insertColumnAfterToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.InsertColumnAfter
            _insertRowAfterToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.InsertRowAfter
            _insertRowBeforeToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.InsertRowBefore
            _deleteColumnsToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.DeleteSelectedColumns
            _deleteRowsToolStripMenuItem.Text = TerminalSupportSoftwareResources.Properties.Resources.DeleteSelectedRows
            _dataGridView.ContextMenuStrip = _gridContextMenuStrip
            _dataGridView.AllowDrop = True

            InitialiseGridDisplay()
            ' The paste support gets InvalidateCell so it can repaint single cells it changes.
            _dmrPasteSupport = New DmrMatrixPasteSupport(BandUiids, AddressOf _dataGridView.InvalidateCell)
            _findHelper = New GridFindHelper(_dataGridView, AddressOf CellsContainingTextQuery)
        End Sub

        Public Sub InitialiseGridDisplay()
            _dataGridView.Rows.Clear()
            _dataGridView.Columns.Clear()
            AddFrozenColumn()
            InitialiseBands()

            ' Without a store only the frame is built: column 0 and the four band rows. The method
            ' clears the grid first, so calling it again rebuilds from scratch.
            If TransformerInterface Is Nothing Then Exit Sub

            Dim workgroupRecordCount As Integer = TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME")
            For workgroupIndex As Integer = 1 To workgroupRecordCount
                _dataGridView.Columns.Add(CreateNewColumn())
            Next

            Dim zoneCount As Integer = TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME")

            For zoneIndex As Integer = 1 To zoneCount
                _dataGridView.Rows.Add()
            Next
        End Sub

        Private ReadOnly Property FrozenCellStyle As DataGridViewCellStyle
            Get
                Dim cellStyle As New DataGridViewCellStyle()
                cellStyle.BackColor = Color.LightGray
                Return cellStyle
            End Get
        End Property

        Private Sub DataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _dataGridView.CellDoubleClick
            ' Ctrl or Shift double-clicks only extend the selection and never start an edit.
            If (Control.ModifierKeys And Keys.Control) = Keys.Control _
                Or (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then Exit Sub
            If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub
            Dim clickedCell As DataGridViewCell = _dataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex)
            ' A double-click on a cell outside the selection does nothing.
            If Not (_dataGridView.SelectedCells.Contains(clickedCell)) Then Exit Sub
            EditCell()
        End Sub

        Private Sub AddFrozenColumn()
            Dim frozenColumn As DataGridViewColumn = CreateNewColumn()
            frozenColumn.DefaultCellStyle = FrozenCellStyle
            frozenColumn.Frozen = True
            _dataGridView.Columns.Add(frozenColumn)
        End Sub

        Private Sub InitialiseBands()
            For bandIndex As Integer = 1 To BandUiids.Count
                AddFrozenRow()
            Next
        End Sub

        Private Sub AddFrozenRow()
            Dim rowIndex As Integer = _dataGridView.Rows.Add()
            Dim newRow As DataGridViewBand = _dataGridView.Rows(rowIndex)
            newRow.DefaultCellStyle = FrozenCellStyle
            newRow.Frozen = True
        End Sub

        Private Function CreateNewColumn() As DataGridViewColumn
            ' BandUiids has entries only for rows 0 to 3. A stored value of exactly 1 counts as
            ' set.
            Dim newColumn As New MixedGridCheckBoxColumn(Function(row As Integer, column As Integer) Convert.ToInt32(TransformerInterface.GetValueByUIID(BandUiids(row), column)) = 1)
            newColumn.FillWeight = 50
            Return newColumn
        End Function

        Public Function AddColumn() As Boolean
            Return InsertColumn(_dataGridView.Columns.Count)
        End Function

        Public Function InsertColumn(ByVal position As Integer) As Boolean
            UserLog.LogInfo("Inserting column at position '{0}'.", position)

            If Not ValidateAddColumn() Then Return False
            ' Column 0 is the zone-name column: the call succeeds without inserting. Grid position
            ' and workgroup record number are the same value.
            If position <= 0 Then Return True
            If Not TransformerInterface.InsertRecordByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", position, "Matrix.Workgroup") Then Return False
            _dataGridView.Columns.Insert(position, CreateNewColumn())
            Return True
        End Function

        Public Function AddRow() As Boolean
            Return InsertRow(_dataGridView.Rows.Count)
        End Function

        Public Function InsertRow(ByVal position As Integer) As Boolean
            UserLog.LogInfo("Inserting row at position '{0}'.", position)
            If Not ValidateAddRow() Then Return False
            ' A row inserted at row 4 or later maps to its zone record through GetZoneRecord.
            If position <= BandUiids.Count - 1 Then Return True 'Ignore attempts to insert rows into the bands.
            If Not TransformerInterface.InsertRecordByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME", _dmrPasteSupport.GetZoneRecord(position), "Matrix.Zone") Then Return False
            _dataGridView.Rows.Insert(position, 1)
            Return True
        End Function

        Public Function ValidateAddRow() As Boolean
            ' Counts zone rows only. With 1004 rows (4 bands plus 1000 zones), no further row can
            ' be added.
            If _dataGridView.RowCount - BandUiids.Count >= 1000 Then
                TransformerInterface.OnMsgBox(String.Format(TerminalSupportSoftwareResources.Properties.Resources.NoZonesCanBeAddedAlreadyAtMaximumOf_Tk0_, 1000), MsgBoxStyle.Exclamation)
                Return False
            End If
            Return True
        End Function

        Public Function ValidateAddColumn() As Boolean
            ' Counts workgroup columns only, leaving out column 0.
            If _dataGridView.ColumnCount - 1 >= 1000 Then
                TransformerInterface.OnMsgBox(String.Format(TerminalSupportSoftwareResources.Properties.Resources.NoWorkgroupsCanBeAddedAlreadyAtMaximumOf_Tk0_, 1000), MsgBoxStyle.Exclamation)
                Return False
            End If
            Return True
        End Function

        Public Function ValidateDeleteRow() As Boolean
            ' True while at least two zones exist, so deleting one still leaves one.
            Return _dataGridView.RowCount - BandUiids.Count > 1
        End Function

        Public Function ValidateDeleteColumn() As Boolean
            Return _dataGridView.ColumnCount - 1 > 1
        End Function

        Private Sub AddColumns(ByVal count As Integer)
            For index As Integer = 0 To count - 1
                ' Each workgroup is appended after the last record. The grid column is added only
                ' once the store insert succeeds, and the first failure stops the loop.
                If Not TransformerInterface.InsertRecordByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME") + 1, "Matrix.Workgroup") Then Exit For
                _dataGridView.Columns.Add(CreateNewColumn())
            Next
        End Sub

        Private Sub AddRows(ByVal count As Integer)
            Dim actualCount As Integer = 0
            While actualCount < count
                If Not TransformerInterface.InsertRecordByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME", TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME") + 1, "Matrix.Zone") Then Exit While
                actualCount = actualCount + 1
            End While
            ' Only zones that the store actually accepted are added, all in one RowCount change.
            _dataGridView.RowCount = _dataGridView.RowCount + actualCount
        End Sub

        Private Sub DeleteColumns(ByVal columnPositions As IEnumerable(Of Integer))
            ' Order By buffers every selected index before the first removal, so deleting inside
            ' the loop does not disturb the read of SelectedCells. Descending order removes the
            ' rightmost column first, so indices still to come do not shift. The limit is
            ' rechecked per column, so at least one workgroup always remains, and a failed store
            ' delete stops the rest.
            For Each column As Integer In (From columnIndex As Integer In columnPositions
                                           Where columnIndex > 0
                                           Select columnIndex
                                           Order By columnIndex Descending).Distinct()
                If Not ValidateDeleteColumn() Then Exit Sub
                If Not (TransformerInterface.DeleteRecordsByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", "Matrix.Workgroup", {column})) Then Exit Sub
                _dataGridView.Columns.RemoveAt(column)
            Next
        End Sub

        ''' <summary>
        ''' Deferred query: SelectedCells is read again each time the result is enumerated, so
        ''' callers see the selection as it is at that moment.
        ''' </summary>
        Private Function GetSelectedColumns() As IEnumerable(Of Integer)
            Dim selectedColumns As IEnumerable(Of Integer) = From selectedCellObject In _dataGridView.SelectedCells.Cast(Of Object)()
                                                             Let selectedCell = DirectCast(selectedCellObject, DataGridViewCell)
                                                             Select selectedCell.ColumnIndex
                                                             Distinct

            Return selectedColumns
        End Function


        Private Sub DeleteRows(ByVal rowPositions As IEnumerable(Of Integer))
            ' Same pattern as DeleteColumns: band rows are filtered out and the highest row is
            ' removed first. The limit is rechecked per row, so at least one zone stays, and a
            ' failed store delete stops the loop.
            For Each row As Integer In (From rowIndex As Integer In rowPositions
                                        Where rowIndex > BandUiids.Count - 1
                                        Select rowIndex
                                        Order By rowIndex Descending).Distinct()
                If Not ValidateDeleteRow() Then Exit Sub
                If Not (TransformerInterface.DeleteRecordsByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME", "Matrix.Zone", {_dmrPasteSupport.GetZoneRecord(row)})) Then Exit Sub
                _dataGridView.Rows.RemoveAt(row)
            Next
        End Sub

        Private Function GetSelectedRows() As IEnumerable(Of Integer)
            Dim selectedRows As IEnumerable(Of Integer) = From selectedCellObject In _dataGridView.SelectedCells.Cast(Of Object)()
                                                             Let selectedCell = DirectCast(selectedCellObject, DataGridViewCell)
                                                             Select selectedCell.RowIndex
                                                             Distinct

            Return selectedRows
        End Function

        Private Sub _dataGridView_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles _dataGridView.CellValueNeeded
            If _editingCellCoordinate <> Nothing AndAlso e.RowIndex = _editingCellCoordinate.X AndAlso e.ColumnIndex = _editingCellCoordinate.Y Then
                'The cell being edited.
                e.Value = _editingCellValue
            Else
                e.Value = GetCellValue(e.RowIndex, e.ColumnIndex)
            End If
        End Sub

        Private Sub _dataGridView_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles _dataGridView.CellMouseDown
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Stored before the header check so the context menu can still open. Each menu
                ' item clears it after use, and Opening refuses the menu while it is Nothing.
                _rightMouseDownEventArgs = e
                If e.RowIndex = -1 Or e.ColumnIndex = -1 Then Exit Sub
                Dim rightClickedCell As DataGridViewCell = _dataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex)
                ' Right-clicking inside the selection keeps it for multi-cell actions. Outside it,
                ' the clicked cell becomes the only selection.
                If _dataGridView.SelectedCells.Contains(rightClickedCell) Then Exit Sub
                _dataGridView.ClearSelection()
                _dataGridView.CurrentCell = rightClickedCell
            End If
        End Sub

        Private Sub _gridContextMenuStrip_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles _gridContextMenuStrip.Opening
            If _rightMouseDownEventArgs IsNot Nothing Then
                _insertRowAfterToolStripMenuItem.Enabled = True
                _insertRowBeforeToolStripMenuItem.Enabled = True
                _insertColumnAfterToolStripMenuItem.Enabled = True
                _insertColumnBeforeToolStripMenuItem.Enabled = True
                ' Edit stays available on a header cell only when that single cell is an editable
                ' heading or flag cell.
                _editToolStripMenuItem.Enabled = Not (CurrentSelectionContainsHeaderCells() AndAlso Not IsSelectedCellEditableBand())
                _deleteToolStripMenuItem.Enabled = Not CurrentSelectionContainsHeaderCells()
                _cutToolStripMenuItem.Enabled = (Ifield_GetEditOperations() And eEditFlags.eCUT) <> 0
                _copyToolStripMenuItem.Enabled = (Ifield_GetEditOperations() And eEditFlags.eCOPY) <> 0
                _pasteToolStripMenuItem.Enabled = (Ifield_GetEditOperations() And eEditFlags.ePASTE) <> 0
                ' Swap With Previous needs one selected cell: a zone name below the first zone
                ' (row over 4) or a workgroup heading right of column 1.
                _moveUpToolStripMenuItem.Enabled = (_dataGridView.SelectedCells.Count = 1 AndAlso
                                                    ((_dataGridView.CurrentCell.ColumnIndex = 0 AndAlso _dataGridView.CurrentCell.RowIndex > BandUiids.Length) OrElse
                                                     (_dataGridView.CurrentCell.RowIndex = 0 AndAlso _dataGridView.CurrentCell.ColumnIndex > 1)))
                ' Swap With Next needs one selected cell: a zone name that is not in the last row,
                ' or a workgroup heading that is not in the last column.
                _moveDownToolStripMenuItem.Enabled = (_dataGridView.SelectedCells.Count = 1 AndAlso
                                                      ((_dataGridView.CurrentCell.ColumnIndex = 0 AndAlso
                                                        _dataGridView.CurrentCell.RowIndex >= BandUiids.Length AndAlso _dataGridView.CurrentCell.RowIndex < _dataGridView.Rows.Count - 1) OrElse
                                                       (_dataGridView.CurrentCell.RowIndex = 0 AndAlso
                                                        _dataGridView.CurrentCell.ColumnIndex >= 1 AndAlso _dataGridView.CurrentCell.ColumnIndex < _dataGridView.Columns.Count - 1)))

                ' In the band rows, a row can only be inserted after row 3, which becomes the
                ' first zone row.
                If _rightMouseDownEventArgs.RowIndex < BandUiids.Count Then
                    _insertRowAfterToolStripMenuItem.Enabled = _rightMouseDownEventArgs.RowIndex = (BandUiids.Count - 1)
                    _insertRowBeforeToolStripMenuItem.Enabled = False
                End If
                ' On column 0, a column can only be inserted after it, at column 1.
                If _rightMouseDownEventArgs.ColumnIndex < 1 Then
                    _insertColumnAfterToolStripMenuItem.Enabled = _rightMouseDownEventArgs.ColumnIndex = 0
                    _insertColumnBeforeToolStripMenuItem.Enabled = False
                End If
                ' Both deletes need a member outside the frozen area and more than one member
                ' left.
                _deleteColumnsToolStripMenuItem.Enabled = (ValidateDeleteColumn() AndAlso
                                                           GetSelectedColumns().Any(Function(columnIndex) columnIndex > 0))
                _deleteRowsToolStripMenuItem.Enabled = (ValidateDeleteRow() AndAlso
                                                        GetSelectedRows().Any(Function(rowIndex) rowIndex > BandUiids.Count - 1))
            Else
                ' Covers the menu key and a second opening after an item has already cleared the
                ' stored click.
                e.Cancel = True 'If the context menu wasn't opened by a right click on the grid, prevent it opening.
            End If
        End Sub

        Private Sub _insertColumnBeforeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _insertColumnBeforeToolStripMenuItem.Click
            InsertColumn(_rightMouseDownEventArgs.ColumnIndex)
            _rightMouseDownEventArgs = Nothing
        End Sub

        Private Sub _insertColumnAfterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _insertColumnAfterToolStripMenuItem.Click
            InsertColumn(_rightMouseDownEventArgs.ColumnIndex + 1)
            _rightMouseDownEventArgs = Nothing
        End Sub

        Private Sub _insertRowBeforeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _insertRowBeforeToolStripMenuItem.Click
            InsertRow(_rightMouseDownEventArgs.RowIndex)
            _rightMouseDownEventArgs = Nothing
        End Sub

        Private Sub _insertRowAfterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _insertRowAfterToolStripMenuItem.Click
            InsertRow(_rightMouseDownEventArgs.RowIndex + 1)
            _rightMouseDownEventArgs = Nothing
        End Sub

        Private Sub _deleteColumnsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _deleteColumnsToolStripMenuItem.Click
            Dim columns As IEnumerable(Of Integer) = GetSelectedColumns()
            UserLog.LogInfo("Deleting column(s): {0}.", String.Join(", ", columns))
            DeleteColumns(columns)
            _rightMouseDownEventArgs = Nothing
        End Sub

        Private Sub _deleteRowsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _deleteRowsToolStripMenuItem.Click
            Dim rows As IEnumerable(Of Integer) = GetSelectedRows()
            UserLog.LogInfo("Deleting row(s): {0}.", String.Join(", ", rows))
            DeleteRows(rows)
            _rightMouseDownEventArgs = Nothing
        End Sub

        Private Sub _editToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _editToolStripMenuItem.Click
            EditCell()
            _rightMouseDownEventArgs = Nothing
        End Sub

        Private Sub _cutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _cutToolStripMenuItem.Click
            Ifield_Cut()
            _rightMouseDownEventArgs = Nothing
        End Sub

        Private Sub _copyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _copyToolStripMenuItem.Click
            Ifield_Copy()
            _rightMouseDownEventArgs = Nothing
        End Sub

        Private Sub _pasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _pasteToolStripMenuItem.Click
            Ifield_Paste()
            _rightMouseDownEventArgs = Nothing
        End Sub

        Private Sub _clearToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles _deleteToolStripMenuItem.Click
            Ifield_Delete()
            _rightMouseDownEventArgs = Nothing
        End Sub

        Private Sub _resizeButton_Click(sender As Object, e As EventArgs) Handles _resizeButton.Click
            Dim setMatrixSize As New frmSetMatrixSize(_dataGridView.ColumnCount - 1, _dataGridView.RowCount - BandUiids.Count)
            If setMatrixSize.ShowDialog() = DialogResult.OK Then
                UserLog.LogInfo("Resizing matrix to {0} zones and {1} workgroups.", setMatrixSize.ZoneCount, setMatrixSize.WorkgroupCount)

                ' Positive values grow the grid and negative values shrink it. For example, asking
                ' for 10 zones with RowCount 16 (4 bands plus 12 zones) gives 10 + 4 - 16 = -2, so
                ' the last two zone rows are deleted.
                Dim zoneRowChange As Integer = setMatrixSize.ZoneCount + BandUiids.Count - _dataGridView.RowCount
                Dim workgroupColumnChange As Integer = setMatrixSize.WorkgroupCount + 1 - _dataGridView.ColumnCount
                Dim confirmationMessage As String = String.Empty

                If zoneRowChange < 0 And workgroupColumnChange < 0 Then
                    confirmationMessage = String.Format(TerminalSupportSoftwareResources.Properties.Resources.ActionWillRemove_Tk0_ZonesAnd_Tk1_WorkGroupsQuery,
                                                        Math.Abs(zoneRowChange), Math.Abs(workgroupColumnChange))
                ElseIf zoneRowChange < 0 Then
                    confirmationMessage = String.Format(TerminalSupportSoftwareResources.Properties.Resources.ActionWillRemove_Tk0_ZonesQuery,
                                                        Math.Abs(zoneRowChange))
                ElseIf workgroupColumnChange < 0 Then
                    confirmationMessage = String.Format(TerminalSupportSoftwareResources.Properties.Resources.ActionWillRemove_Tk0_WorkgroupsQuery,
                                                        Math.Abs(workgroupColumnChange))
                End If

                ' Confirmation is asked only when something would be removed; pure growth goes
                ' ahead at once. Only a No answer stops the resize.
                If Not String.IsNullOrEmpty(confirmationMessage) Then
                    Dim Choice As MsgBoxResult
                    TransformerInterface.OnMsgBox(confirmationMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Information, Choice)
                    If Choice = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If

                _dataGridView.SuspendLayout()
                If zoneRowChange < 0 Then
                    ' Removal always takes the trailing rows or columns. DeleteRows and
                    ' DeleteColumns still keep one zone and one workgroup even if fewer are
                    ' requested.
                    DeleteRows(Enumerable.Range(_dataGridView.RowCount - Math.Abs(zoneRowChange), Math.Abs(zoneRowChange)))
                ElseIf zoneRowChange > 0 Then
                    AddRows(zoneRowChange)
                End If
                If workgroupColumnChange < 0 Then
                    DeleteColumns(Enumerable.Range(_dataGridView.ColumnCount - Math.Abs(workgroupColumnChange), Math.Abs(workgroupColumnChange)))
                ElseIf workgroupColumnChange > 0 Then
                    AddColumns(workgroupColumnChange)
                End If
                _dataGridView.ResumeLayout()
            End If
        End Sub

        Private Sub _dataGridView_KeyDown(sender As Object, e As KeyEventArgs) Handles _dataGridView.KeyDown
            If e.KeyCode = Keys.Delete Then
                e.Handled = True
                Ifield_Delete()
            End If
            If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Space Then
                e.Handled = True
                EditCell()
            End If
            ' Ctrl+F with no other modifier moves focus to the find box.
            If e.KeyCode = Keys.F AndAlso e.Modifiers = Keys.Control Then
                e.Handled = True
                _findBox.SelectAll()
                _findBox.Focus()
            End If

            ' F3 repeats the search with the current text. With an empty find box it only moves
            ' the focus there.
            If e.KeyCode = Keys.F3 Then
                e.Handled = True
                If _findBox.Text <> String.Empty Then
                    _findBox.SelectAll()
                    _findHelper.Find(_findBox.Text)
                End If
                _findBox.Focus()
            End If
        End Sub

        Private Function GetUiidForMaxtrixDimension(dimension As Types.MatrixDimension) As String
            Select Case dimension
                Case Types.MatrixDimension.WORKGROUP
                    Return "DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"
                Case Else
                    ' Any dimension other than Column resolves to the zone name field.
                    Return "DSDBM_VIRTUAL_MATRIX_ZONE_NAME"
            End Select
        End Function

        Private Sub _dataGridView_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles _dataGridView.CellValidating
            Dim oldValue As String
            Dim record As String
            Dim newValue As String

            ' Validating also fires on plain navigation, so only a real edit is written.
            If Not _dataGridView.IsCurrentCellInEditMode Then Exit Sub

            Dim UIID As String = GetUiidForMaxtrixDimension(_currentEditingDimension)

            Dim recordNumber As Integer = If(_currentEditingDimension = Types.MatrixDimension.WORKGROUP,
                                             _dataGridView.CurrentCell.ColumnIndex,
                                             _dmrPasteSupport.GetZoneRecord(_dataGridView.CurrentCell.RowIndex))
            oldValue = CStr(TransformerInterface.GetValueByUIID(UIID, recordNumber))
            newValue = e.FormattedValue.ToString()

            ' Unchanged text and empty text are both ignored, so a heading cannot be blanked here.
            ' Virtual mode then redisplays the stored name.
            If oldValue = newValue Then
                Exit Sub
            End If

            If String.IsNullOrEmpty(newValue) Then
                Exit Sub
            End If

            record = TransformerInterface.GetLabelByUIID(UIID)
            UserLog.LogSetValue(record, recordNumber, newValue.Trim())
            ' The text is trimmed before it is stored and logged.
            TransformerInterface.SetValueByUIID(UIID, newValue.Trim(), recordNumber, True, False, True)
        End Sub


        Private Sub _dataGridView_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles _dataGridView.CellEndEdit
            ' Puts the grid back to read-only so the next edit can only start through
            ' StartEditingCell.
            _dataGridView.ReadOnly = True
            If Not _dataGridView.IsCurrentCellInEditMode Then Exit Sub
        End Sub

        Private Sub StartEditingCell(ByVal dimension As Types.MatrixDimension)
            ' CellValidating reads this to choose between the workgroup and zone record.
            _currentEditingDimension = dimension
            ' The grid is ReadOnly outside this method, so ReadOnly has to be cleared before
            ' BeginEdit or the edit does not start. CellEndEdit sets it back.
            _dataGridView.ReadOnly = False
            _dataGridView.BeginEdit(True)
            Dim tb As TextBox = DirectCast(_dataGridView.EditingControl, TextBox)
            ' Input length is capped by the store's maximum range for the chosen name field.
            tb.MaxLength = TransformerInterface.GetMaxRangeByUIID(GetUiidForMaxtrixDimension(dimension))
        End Sub

        Private Sub EditCell()
            If _dataGridView.SelectedCells.Count > 0 Then

                Dim columnIndex As Integer = _dataGridView.SelectedCells(0).ColumnIndex
                Dim rowIndex As Integer = _dataGridView.SelectedCells(0).RowIndex

                UserLog.LogSelectedCells("Editing", _dataGridView.SelectedCells)

                ' Behaviour follows the first selected cell. Zone-row cells open the assignment
                ' form, flag rows 1 to 3 toggle, and row 0 falls through to the inline heading
                ' edit below.
                If Not columnIndex = 0 Then
                    If rowIndex > BandUiids.Count - 1 Then
                        OpenEditCellForm()
                    ElseIf rowIndex > 0 Then
                        For selectedCellIndex As Integer = 0 To _dataGridView.SelectedCells.Count - 1
                            Dim cell As DataGridViewCell = _dataGridView.SelectedCells(selectedCellIndex)
                            ' Flags are toggled all or nothing. A single selected cell that is not
                            ' an attribute cell aborts before any toggle.
                            If Not _dmrPasteSupport.IsCellAttribute(cell.ColumnIndex, cell.RowIndex) Then Exit Sub
                        Next
                        For selectedCellIndex As Integer = 0 To _dataGridView.SelectedCells.Count - 1
                            Dim cell As DataGridViewCell = _dataGridView.SelectedCells(selectedCellIndex)
                            ' IsCellAttribute, ToggleAttributeSetting and
                            ' GetRecordNumberOfPosition are called column first, unlike
                            ' GetCellSerialisedValue, IsPastePending and InsertDataFromPaste,
                            ' which take the row first.
                            _dmrPasteSupport.ToggleAttributeSetting(cell.ColumnIndex, cell.RowIndex)
                        Next
                        _dataGridView.Refresh()
                    End If
                End If
                ' Inline editing needs exactly one selected cell and is limited to zone names
                ' (column 0) and workgroup names (row 0).
                If _dataGridView.SelectedCells.Count = 1 Then
                    If columnIndex = 0 AndAlso rowIndex > BandUiids.Count - 1 Then
                        StartEditingCell(Types.MatrixDimension.ZONE)
                    End If
                    If columnIndex > 0 AndAlso rowIndex = 0 Then
                        StartEditingCell(Types.MatrixDimension.WORKGROUP)
                    End If
                End If
                _dataGridView.InvalidateCell(_dataGridView.SelectedCells(0))

            End If
        End Sub

        Friend Overrides Function Ifield_GetUIID() As String
            Return "DSDBM_WORKGROUP_ASSIGNMENTS"
        End Function

        Friend Overrides Sub Ifield_Paste()
            ' With the find box focused, paste, copy and cut act on its text instead of the grid.
            If Me.ActiveControl Is _findBox Then
                _findBox.Paste()
            Else
                DataGridViewPaste()
            End If
        End Sub

        Private Sub DataGridViewPaste()
            Dim selectedRows As Integer() = (From row In GetSelectedRows()
                                             Order By row
                                             Select row).ToArray()
            Dim selectedColumns As Integer() = (From col In GetSelectedColumns()
                                                Order By col
                                                Select col).ToArray()

            If Not selectedColumns.Any() Then Exit Sub

            ' Every cell in the bounding box of the selection must be selected. Any gap rejects
            ' the paste before the paste flag is even checked, so the message appears regardless.
            For rowIndex As Integer = selectedRows.First To selectedRows.Last
                For columnIndex As Integer = selectedColumns.First To selectedColumns.Last
                    If Not _dataGridView.Rows(rowIndex).Cells(columnIndex).Selected Then
                        TransformerInterface.OnMsgBox(TerminalSupportSoftwareResources.Properties.Resources.CommandCannotBeUsedOnMultipleSelections, MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                Next
            Next

            If (Ifield_GetEditOperations() And eEditFlags.ePASTE) = 0 Then Exit Sub

            PerformPaste(selectedRows(0), selectedColumns(0), Clipboard.GetText())
        End Sub

        Private Sub PerformPaste(ByVal row As Integer, ByVal column As Integer, ByVal serialisedData As String)
            If String.IsNullOrEmpty(serialisedData) Then Exit Sub

            Dim returnCode As Boolean
            ' TrimEnd removes any run of trailing CR and LF characters, so the trailing newline
            ' that SerialiseSelectedCells writes after every row does not become an extra empty
            ' row.
            Dim trimmedData As String = serialisedData.TrimEnd(Environment.NewLine.ToCharArray)
            Dim data As String() = trimmedData.Split({Environment.NewLine}, StringSplitOptions.None)
            Dim lines As New List(Of String())
            Dim maxLineLength As Integer = 0

            UserLog.LogInfo("Pasting data into matrix cell {0},{1}: {2}", column, row, trimmedData)

            For Each dataLine As String In data
                dataLine = dataLine.Trim(Environment.NewLine.ToCharArray)
                Dim lineData As String() = dataLine.Split({vbTab}, StringSplitOptions.None)
                maxLineLength = Math.Max(maxLineLength, lineData.Count)
                lines.Add(lineData)
            Next

            'Special handling here - if we have only one cell selected, and we are editing, use standard copy/paste from the cell value
            If maxLineLength = 1 AndAlso lines.Count = 1 AndAlso _dataGridView.IsCurrentCellInEditMode Then
                ' A single value while a cell is being edited goes into the edit box, as normal
                ' text paste.
                Dim editingTextBox As DataGridViewTextBoxEditingControl = CType(_dataGridView.EditingControl, DataGridViewTextBoxEditingControl)
                If editingTextBox IsNot Nothing Then
                    editingTextBox.Paste()
                    Exit Sub
                End If
            End If

            ' Ragged lines are padded with empty strings to the widest line. For example,
            ' "a<TAB>b<CRLF>c" gives a 2 by 2 block whose cell (1,1) is empty.
            Dim pasteData(lines.Count - 1, maxLineLength - 1) As String
            For lineIndex As Integer = 0 To lines.Count - 1
                For columnIndex As Integer = 0 To maxLineLength - 1
                    Dim value As String
                    If columnIndex < lines(lineIndex).Count Then
                        value = lines(lineIndex)(columnIndex)
                    Else
                        value = String.Empty
                    End If
                    pasteData(lineIndex, columnIndex) = value
                Next
            Next

            ' The block must fit from the anchor cell. Pasting 3 lines at row 98 with RowCount 100
            ' gives 98 + 3 = 101, which is more than 100, so it is refused. Nothing is written to
            ' the store in that case.
            If row + pasteData.GetLength(0) > _dataGridView.RowCount OrElse
                column + pasteData.GetLength(1) > _dataGridView.ColumnCount Then
                TransformerInterface.OnMsgBox(TerminalSupportSoftwareResources.Properties.Resources.CannotPasteDataWillNotFitInMatrix, MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            returnCode = _dmrPasteSupport.InsertDataFromPaste(row, column, pasteData)

            _dataGridView.Refresh()

            ' After a successful paste, the pasted rectangle becomes the selection, so a following
            ' copy or paste works on exactly what was pasted.
            If returnCode Then
                _dataGridView.ClearSelection()
                _dataGridView.CurrentCell = _dataGridView.Rows(row).Cells(column)
                For r As Integer = 0 To pasteData.GetLength(0) - 1
                    For c As Integer = 0 To pasteData.GetLength(1) - 1
                        _dataGridView.Rows(row + r).Cells(column + c).Selected = True
                    Next
                Next
            End If
        End Sub

        Friend Overrides Sub Ifield_Copy()
            If Me.ActiveControl Is _findBox Then
                _findBox.Copy()
            Else
                DataGridViewCopy()
            End If
        End Sub
        Private Function DataGridViewCopy() As Boolean
            Dim serialisedValue As String = SerialiseSelectedCells()
            If String.IsNullOrEmpty(serialisedValue) Then Return False
            SmartClipboard.SetText(serialisedValue)

            Return True
        End Function

        Private Function SerialiseSelectedCells() As String
            Dim selectedRows As Integer() = (From row In GetSelectedRows()
                                             Order By row
                                             Select row).ToArray()
            Dim selectedColumns As Integer() = (From col In GetSelectedColumns()
                                                Order By col
                                                Select col).ToArray()

            'Special handling here - if we have a single selected cell and the control is in edit mode, handle the selected text value.
            If selectedColumns.Count = 1 AndAlso selectedRows.Count = 1 AndAlso _dataGridView.IsCurrentCellInEditMode Then
                Dim cell As DataGridViewTextBoxEditingControl = DirectCast(_dataGridView.EditingControl, DataGridViewTextBoxEditingControl)
                If cell IsNot Nothing Then
                    If cell.SelectedText.Length > 0 Then
                        Return cell.SelectedText
                    Else
                        Return String.Empty
                    End If
                End If
            End If

            Dim serialisedValue As New StringBuilder()
            ' Cells are joined with tabs and every row, including the last, ends with a newline. A
            ' 2 by 2 block gives "a<TAB>b<CRLF>c<TAB>d<CRLF>". PerformPaste parses exactly this,
            ' and drag data uses the same text.
            For row As Integer = selectedRows.First To selectedRows.Last
                Dim atFirstColumn As Boolean = True
                For column As Integer = selectedColumns.First To selectedColumns.Last
                    If Not _dataGridView.Rows(row).Cells(column).Selected Then
                        TransformerInterface.OnMsgBox(TerminalSupportSoftwareResources.Properties.Resources.CommandCannotBeUsedOnMultipleSelections, MsgBoxStyle.Exclamation)
                        Return String.Empty
                    End If
                    Dim cellValue As String = _dmrPasteSupport.GetCellSerialisedValue(row, column)
                    If atFirstColumn Then
                        serialisedValue.AppendFormat("{0}", cellValue)
                    Else
                        serialisedValue.AppendFormat("{0}{1}", vbTab, cellValue)
                    End If
                    atFirstColumn = False
                Next
                serialisedValue.AppendLine()
            Next

            Return serialisedValue.ToString()
        End Function

        Friend Overrides Sub Ifield_Cut()
            If Me.ActiveControl Is _findBox Then
                _findBox.Cut()
            Else
                ' Cells are cleared only when something was copied, so a rejected or empty
                ' selection is left untouched.
                If (DataGridViewCopy()) = True Then
                    Ifield_Delete()
                End If
            End If
        End Sub

        Friend Overrides Sub Ifield_Delete()
            UserLog.LogSelectedCells("Clearing", _dataGridView.SelectedCells)

            ' Positions whose record number is 0 or less are skipped. The grid is refreshed only
            ' when ClearValues reports success.
            Dim recordNumbers As IEnumerable(Of Integer) = (From cell In _dataGridView.SelectedCells.Cast(Of DataGridViewCell)()
                                                            Let recordNumber = _dmrPasteSupport.GetRecordNumberOfPosition(cell.ColumnIndex, cell.RowIndex)
                                                            Where recordNumber > 0
                                                            Select recordNumber).ToArray
            If recordNumbers.Any Then
                If Not _dmrPasteSupport.ClearValues(recordNumbers) Then Exit Sub
                _dataGridView.Refresh()
            End If
        End Sub

        Friend Overrides Function Ifield_GetEditOperations() As eEditFlags
            Dim editOperations As eEditFlags = eEditFlags.eCUT Or eEditFlags.eCOPY
            Dim pasteString As String
            Dim firstLineOfPasteString As String

            ' A selection touching column 0 or the band rows allows copy only; cut is dropped.
            ' Paste is decided separately below.
            If CurrentSelectionContainsHeaderCells() Then
                editOperations = eEditFlags.eCOPY
            End If

            Dim selectedRows As Integer() = (From row In GetSelectedRows()
                                             Order By row
                                             Select row).ToArray()
            Dim selectedColumns As Integer() = (From col In GetSelectedColumns()
                                                Order By col
                                                Select col).ToArray()

            pasteString = Clipboard.GetText
            ' Only the text before the first newline or tab is passed to CanPaste, together with
            ' the top-left selected cell.
            firstLineOfPasteString = pasteString.Split({System.Environment.NewLine, vbTab}, StringSplitOptions.None).First

            If CanPaste(firstLineOfPasteString, selectedRows.First, selectedColumns.First) Then
                editOperations = (editOperations Or eEditFlags.ePASTE)
            End If

            Return editOperations
        End Function

        Friend Overrides Function Ifield_GetEnabled() As Boolean
            Return _dataGridView.SelectedCells.Count > 0
        End Function

        Private Function CurrentSelectionContainsHeaderCells() As Boolean
            Dim containsHeaderCells As Boolean
            If _dataGridView.SelectedCells.Count < 1 Then
                containsHeaderCells = False
                Return containsHeaderCells
            End If

            Dim selectedRows As Integer() = (From row In GetSelectedRows()
                                             Order By row
                                             Select row).ToArray()
            Dim selectedColumns As Integer() = (From col In GetSelectedColumns()
                                                Order By col
                                                Select col).ToArray()

            ' The sorted lowest row and column are enough: the selection holds a header cell
            ' exactly when either minimum falls in the band rows or column 0.
            If selectedRows(0) < BandUiids.Count OrElse selectedColumns(0) < 1 Then
                containsHeaderCells = True
            Else
                containsHeaderCells = False
            End If

            Return containsHeaderCells
        End Function

        Private Function IsSelectedCellEditableBand() As Boolean
            Dim selectionIsValid As Boolean

            ' True only for a single selected cell that is either a zone name (column 0, row 4 or
            ' later) or a band cell right of column 0 (rows 0 to 3). That includes the flag rows,
            ' whose Edit toggles the flags.
            If (_dataGridView.SelectedCells.Count <> 1) OrElse
            ((_dataGridView.SelectedCells(0).ColumnIndex <> 0 OrElse
            _dataGridView.SelectedCells(0).RowIndex < BandUiids.Count) AndAlso
            (_dataGridView.SelectedCells(0).ColumnIndex <= 0 OrElse
            _dataGridView.SelectedCells(0).RowIndex >= BandUiids.Count)) Then
                selectionIsValid = False
            Else
                selectionIsValid = True
            End If

            Return selectionIsValid
        End Function

        Private Function GetCellValue(rowIndex As Integer, columnIndex As Integer) As Object
            ' Cells awaiting a paste show blank until the paste lands.
            If _dmrPasteSupport.IsPastePending(rowIndex, columnIndex) Then Return String.Empty
            If rowIndex < BandUiids.Count Then
                ' The corner cells in column 0 of the band rows have no value.
                If columnIndex = 0 Then
                    Return Nothing
                ElseIf rowIndex = 0 Then
                    Return _dmrPasteSupport.GetWorkgroupName(columnIndex)
                Else
                    ' Flag rows return the band's label text for every workgroup column.
                    Return TransformerInterface.GetLabelByUIID(BandUiids(rowIndex))
                End If
            Else
                If columnIndex < 1 Then
                    Return _dmrPasteSupport.GetZoneName(rowIndex)
                Else
                    Return _dmrPasteSupport.GetAssignmentDescription(_dmrPasteSupport.GetRecordNumberOfPosition(columnIndex, rowIndex))
                End If
            End If
        End Function
        Private Function CellsContainingTextQuery(text As String) As IEnumerable(Of DataGridViewCell)
            Dim workgroupColumnsByWorkgroupName As New Dictionary(Of String, Integer)
            ' Workgroup and zone names must be unique here, since a repeated name makes
            ' Dictionary.Add throw ArgumentException.
            For Each workgroupRecord As Integer In Enumerable.Range(1, TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME"))
                Dim workgroupRecordName As String = CStr(TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_WORKGROUP_NAME", workgroupRecord))
                workgroupColumnsByWorkgroupName.Add(workgroupRecordName, workgroupRecord)
            Next

            Dim zoneRowsByZoneName As New Dictionary(Of String, Integer)
            For Each zoneRecord As Integer In Enumerable.Range(1, TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME"))
                Dim zoneRecordName As String = CStr(TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ZONE_NAME", zoneRecord))
                ' Zone record r maps to row r + 3, so record 1 lands on row 4, the first zone row.
                zoneRowsByZoneName.Add(zoneRecordName, zoneRecord + BandUiids.Count - 1)
            Next

            ' Matching is case-insensitive by upper-casing both sides. Results are ordered by row
            ' and then column, so the search walks the grid row by row.
            text = text.ToUpper()
            Return From assignmentRecord In Enumerable.Range(1, TransformerInterface.GetRecordCountByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME"))
                   Let description = _dmrPasteSupport.GetAssignmentDescription(assignmentRecord)
                   Where description.ToUpper().Contains(text)
                   Let zoneName = CStr(TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_ZONE_NAME", assignmentRecord))
                   Let workgroupName = CStr(TransformerInterface.GetValueByUIID("DSDBM_VIRTUAL_MATRIX_ASSIGNMENT_WORKGROUP_NAME", assignmentRecord))
                   Let column = workgroupColumnsByWorkgroupName(workgroupName)
                   Select assignmentRecord, description, zoneName, workgroupName, column, row = zoneRowsByZoneName(zoneName)
                   Order By row, column
                   Select _dataGridView(column, row)
        End Function

        Private Sub FindButton_Click(sender As Object, e As EventArgs) Handles _findButton.Click
            _findHelper.Find(_findBox.Text)
        End Sub

        Private Sub _findButton_KeyDown(sender As Object, e As KeyEventArgs) Handles _findButton.KeyDown
            If e.KeyCode = Keys.F3 Then
                _findBox.SelectAll()
                _findHelper.Find(_findBox.Text)
            End If
        End Sub

        Private Sub FindBox_KeyDown(sender As Object, e As KeyEventArgs) Handles _findBox.KeyDown
            If e.KeyCode = Keys.Enter Then _findHelper.Find(_findBox.Text)
            If e.KeyCode = Keys.F3 Then
                _findBox.SelectAll()
                _findHelper.Find(_findBox.Text)
            End If
        End Sub

        Private Sub _dataGridView_ValidateDropEvent(ByVal sender As Object, ByVal e As XPAGrid.IsValidDropEventArgs) Handles _dataGridView.ValidateDrop
            e.IsValidDrop = CanPaste(e.DropData, e.DropCell.RowIndex, e.DropCell.ColumnIndex)
        End Sub

        ''' <summary>
        ''' Only the first clipboard cell is tested, against the top-left target. Band corner cells
        ''' (rows 0 to 3 of column 0) accept only empty data. Heading and zone-name cells take any
        ''' non-empty text without a line feed followed by RWN. Flag cells take exactly 0 or 1, with
        ''' or without one trailing newline. The literal 4 is the band row count and has to follow
        ''' BandUiids.
        ''' </summary>
        Private Function CanPaste(pasteData As String, rowIndex As Integer, columnIndex As Integer) As Boolean
            ' Can only paste valid band state into bands
            If (rowIndex < 4 And columnIndex = 0) Then
                If (pasteData = String.Empty) Then
                    Return True
                End If
                Return False
            End If

            ' Can only paste text into headings
            If ((rowIndex = 0) And (columnIndex > 0)) Then
                If (pasteData = String.Empty) Then
                    Return False
                End If
                If (pasteData.Contains(vbLf + "RWN")) Then
                    Return False
                End If
                Return True
            End If

            If (columnIndex = 0) And (rowIndex > 0) Then
                If (pasteData = String.Empty) Then
                    Return False
                End If
                If (pasteData.Contains(vbLf + "RWN")) Then
                    Return False
                End If
                Return True
            End If

            'Can only paste valid band state into matrix locations
            If (columnIndex > 0) And (rowIndex > 0) And (rowIndex < 4) Then

                If (pasteData = ("1" + Environment.NewLine)) Or (pasteData = ("0" + Environment.NewLine)) Then
                    Return True
                End If

                If (pasteData = "1") Or (pasteData = "0") Then
                    Return True
                End If

                Return False
            End If

            'RWN cannot be pasted into zone rows or column members
            If (pasteData.Contains(vbLf + "RWN")) Then Return True

            ' Assignment cells accept only data containing a line feed followed by RWN; all other
            ' data for them ends here.
            Return False
        End Function

        Private Sub _dataGridView_RequestDragData(ByVal sender As Object, ByVal e As XPAGrid.RequestDragDataEventArgs) Handles _dataGridView.RequestDragData
            e.DragValue = SerialiseSelectedCells()
        End Sub

        Private Sub _dataGridView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _dataGridView.DragDrop
            ' The drop target is found from screen coordinates. Only string data is pasted,
            ' through the same path as a clipboard paste.
            Dim cell As DataGridViewCell = _dataGridView.GetCellFromScreenCoords(e.X, e.Y)
            If (e.Data.GetDataPresent("System.String")) Then
                PerformPaste(cell.RowIndex, cell.ColumnIndex, e.Data.GetData("System.String").ToString())
            End If
        End Sub
        Private Sub DimensionalMemberSwapTriggered(sender As Object, e As EventArgs) Handles _moveDownToolStripMenuItem.Click, _moveUpToolStripMenuItem.Click
            If _dataGridView.CurrentCell.ColumnIndex = 0 Then
                If sender Is _moveUpToolStripMenuItem Then
                    ' Zone swaps use record numbers: row 4 is record 1, so the current row minus 3
                    ' is swapped with the record before or after it.
                    SwapDimensionalMember(Types.MatrixDimension.ZONE, _dataGridView.CurrentCell.RowIndex - BandUiids.Length + 1, _dataGridView.CurrentCell.RowIndex - BandUiids.Length)
                Else
                    SwapDimensionalMember(Types.MatrixDimension.ZONE, _dataGridView.CurrentCell.RowIndex - BandUiids.Length + 1, _dataGridView.CurrentCell.RowIndex - BandUiids.Length + 2)
                End If
            End If

            If _dataGridView.CurrentCell.RowIndex = 0 Then
                If sender Is _moveUpToolStripMenuItem Then
                    ' Column index and workgroup record are the same, so headings swap with the
                    ' neighbouring record.
                    SwapDimensionalMember(Types.MatrixDimension.WORKGROUP, _dataGridView.CurrentCell.ColumnIndex, _dataGridView.CurrentCell.ColumnIndex - 1)
                Else
                    SwapDimensionalMember(Types.MatrixDimension.WORKGROUP, _dataGridView.CurrentCell.ColumnIndex, _dataGridView.CurrentCell.ColumnIndex + 1)
                End If
            End If
        End Sub

        Private Sub SwapDimensionalMember(dimension As Types.MatrixDimension, position1 As Integer, position2 As Integer)
            TransformerInterface.SwapRecords(If(dimension = Types.MatrixDimension.WORKGROUP, 2007, 2006), position1, position2)
            ' The data is swapped but the current cell stays where it was. The refresh redraws the
            ' swapped values from the store.
            _dataGridView.Refresh()
        End Sub
    End Class
End Namespace
