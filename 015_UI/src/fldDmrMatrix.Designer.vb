Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fldDmrMatrix
    Inherits UI.fldBaseField

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me._dataGridView = New XPAGrid.DragDropDataGridView()
        Me._gridContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me._editToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._deleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me._cutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._copyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._pasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me._insertColumnBeforeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._insertColumnAfterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me._insertRowBeforeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._insertRowAfterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me._moveUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._moveDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me._deleteColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._deleteRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._resizeButton = New System.Windows.Forms.Button()
        Me._findBox = New System.Windows.Forms.TextBox()
        Me._findButton = New System.Windows.Forms.Button()
        CType(Me._dataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._gridContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        '_dataGridView
        '
        Me._dataGridView.AllowUserToAddRows = False
        Me._dataGridView.AllowUserToDeleteRows = False
        Me._dataGridView.AllowUserToResizeRows = False
        Me._dataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._dataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me._dataGridView.ColumnHeadersVisible = False
        Me._dataGridView.Location = New System.Drawing.Point(0, 32)
        Me._dataGridView.Name = "_dataGridView"
        Me._dataGridView.ReadOnly = True
        Me._dataGridView.RowHeadersVisible = False
        Me._dataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me._dataGridView.Size = New System.Drawing.Size(569, 291)
        Me._dataGridView.TabIndex = 3
        Me._dataGridView.VirtualMode = True
        '
        '_gridContextMenuStrip
        '
        Me._gridContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._editToolStripMenuItem, Me._deleteToolStripMenuItem, Me.ToolStripSeparator3, Me._cutToolStripMenuItem, Me._copyToolStripMenuItem, Me._pasteToolStripMenuItem, Me.ToolStripSeparator4, Me._insertColumnBeforeToolStripMenuItem, Me._insertColumnAfterToolStripMenuItem, Me.ToolStripSeparator1, Me._insertRowBeforeToolStripMenuItem, Me._insertRowAfterToolStripMenuItem, Me.ToolStripSeparator5, Me._moveUpToolStripMenuItem, Me._moveDownToolStripMenuItem, Me.ToolStripSeparator2, Me._deleteColumnsToolStripMenuItem, Me._deleteRowsToolStripMenuItem})
        Me._gridContextMenuStrip.Name = "_gridContextMenuStrip"
        Me._gridContextMenuStrip.Size = New System.Drawing.Size(206, 342)
        '
        '_editToolStripMenuItem
        '
        Me._editToolStripMenuItem.Name = "_editToolStripMenuItem"
        Me._editToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me._editToolStripMenuItem.Text = "Edit"
        '
        '_deleteToolStripMenuItem
        '
        Me._deleteToolStripMenuItem.Name = "_deleteToolStripMenuItem"
        Me._deleteToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me._deleteToolStripMenuItem.Text = "Delete"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(202, 6)
        '
        '_cutToolStripMenuItem
        '
        Me._cutToolStripMenuItem.Name = "_cutToolStripMenuItem"
        Me._cutToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me._cutToolStripMenuItem.Text = "Cut"
        '
        '_copyToolStripMenuItem
        '
        Me._copyToolStripMenuItem.Name = "_copyToolStripMenuItem"
        Me._copyToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me._copyToolStripMenuItem.Text = "Copy"
        '
        '_pasteToolStripMenuItem
        '
        Me._pasteToolStripMenuItem.Name = "_pasteToolStripMenuItem"
        Me._pasteToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me._pasteToolStripMenuItem.Text = "Paste"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(202, 6)
        '
        '_insertColumnBeforeToolStripMenuItem
        '
        Me._insertColumnBeforeToolStripMenuItem.Name = "_insertColumnBeforeToolStripMenuItem"
        Me._insertColumnBeforeToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me._insertColumnBeforeToolStripMenuItem.Text = "Insert Column Before"
        '
        '_insertColumnAfterToolStripMenuItem
        '
        Me._insertColumnAfterToolStripMenuItem.Name = "_insertColumnAfterToolStripMenuItem"
        Me._insertColumnAfterToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me._insertColumnAfterToolStripMenuItem.Text = "Insert Column After"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(202, 6)
        '
        '_insertRowBeforeToolStripMenuItem
        '
        Me._insertRowBeforeToolStripMenuItem.Name = "_insertRowBeforeToolStripMenuItem"
        Me._insertRowBeforeToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me._insertRowBeforeToolStripMenuItem.Text = "Insert Row Before"
        '
        '_insertRowAfterToolStripMenuItem
        '
        Me._insertRowAfterToolStripMenuItem.Name = "_insertRowAfterToolStripMenuItem"
        Me._insertRowAfterToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me._insertRowAfterToolStripMenuItem.Text = "Insert Row After"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(202, 6)
        '
        '_moveUpToolStripMenuItem
        '
        Me._moveUpToolStripMenuItem.Name = "_moveUpToolStripMenuItem"
        Me._moveUpToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me._moveUpToolStripMenuItem.Text = "Swap With Previous"
        '
        '_moveDownToolStripMenuItem
        '
        Me._moveDownToolStripMenuItem.Name = "_moveDownToolStripMenuItem"
        Me._moveDownToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me._moveDownToolStripMenuItem.Text = "Swap With Next"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(202, 6)
        '
        '_deleteColumnsToolStripMenuItem
        '
        Me._deleteColumnsToolStripMenuItem.Name = "_deleteColumnsToolStripMenuItem"
        Me._deleteColumnsToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me._deleteColumnsToolStripMenuItem.Text = "Delete Selected Columns"
        '
        '_deleteRowsToolStripMenuItem
        '
        Me._deleteRowsToolStripMenuItem.Name = "_deleteRowsToolStripMenuItem"
        Me._deleteRowsToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me._deleteRowsToolStripMenuItem.Text = "Delete Selected Rows"
        '
        '_resizeButton
        '
        Me._resizeButton.Location = New System.Drawing.Point(3, 3)
        Me._resizeButton.Name = "_resizeButton"
        Me._resizeButton.Size = New System.Drawing.Size(75, 23)
        Me._resizeButton.TabIndex = 0
        Me._resizeButton.Text = "Resize"
        Me._resizeButton.UseVisualStyleBackColor = True
        '
        '_findBox
        '
        Me._findBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._findBox.Location = New System.Drawing.Point(365, 5)
        Me._findBox.Name = "_findBox"
        Me._findBox.Size = New System.Drawing.Size(136, 20)
        Me._findBox.TabIndex = 1
        '
        '_findButton
        '
        Me._findButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._findButton.Location = New System.Drawing.Point(507, 3)
        Me._findButton.Name = "_findButton"
        Me._findButton.Size = New System.Drawing.Size(59, 23)
        Me._findButton.TabIndex = 2
        Me._findButton.Text = "Find"
        Me._findButton.UseVisualStyleBackColor = True
        '
        'fldDmrMatrix
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me._findButton)
        Me.Controls.Add(Me._findBox)
        Me.Controls.Add(Me._dataGridView)
        Me.Controls.Add(Me._resizeButton)
        Me.Name = "fldDmrMatrix"
        Me.Size = New System.Drawing.Size(569, 323)
        CType(Me._dataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me._gridContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents _dataGridView As XPAGrid.DragDropDataGridView
    Friend WithEvents _gridContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _insertColumnBeforeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _insertRowAfterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deleteRowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _insertColumnAfterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _insertRowBeforeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _deleteColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _resizeButton As System.Windows.Forms.Button
    Friend WithEvents _editToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _cutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _copyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _pasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _findBox As System.Windows.Forms.TextBox
    Friend WithEvents _findButton As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _moveUpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _moveDownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
