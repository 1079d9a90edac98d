Imports System.ComponentModel

Namespace UI
    <ToolboxItem(True), Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class fldGridField
        Inherits fldFleetProBaseField

        'Form overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing Then
                    If Not (components Is Nothing) Then
                        components.Dispose()
                    End If
                    m_GridDetails = Nothing
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        Private WithEvents grid As XPAGrid.XpaDataGridView

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.grid = New XPAGrid.XpaDataGridView()
            Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
            Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
            Me.cmdDelete = New System.Windows.Forms.Button()
            Me.cmdRepeat = New System.Windows.Forms.Button()
            Me.cmdInsert = New System.Windows.Forms.Button()
            Me.cmdAdd = New System.Windows.Forms.Button()
            Me.ReorderingButtonsPanel = New System.Windows.Forms.Panel()
            Me.MoveDownButton = New System.Windows.Forms.Button()
            Me.MoveUpButton = New System.Windows.Forms.Button()
            Me._panelFind = New System.Windows.Forms.FlowLayoutPanel()
            Me._buttonFind = New System.Windows.Forms.Button()
            Me._textBoxFind = New System.Windows.Forms.TextBox()
            CType(Me.grid, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TableLayoutPanel1.SuspendLayout()
            Me.FlowLayoutPanel1.SuspendLayout()
            Me.ReorderingButtonsPanel.SuspendLayout()
            Me._panelFind.SuspendLayout()
            Me.SuspendLayout()
            '
            'grid
            '
            Me.grid.AllowDrop = True
            Me.grid.AllowUserToAddRows = False
            Me.grid.AllowUserToDeleteRows = False
            Me.grid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            Me.grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Me.grid.Dock = System.Windows.Forms.DockStyle.Fill
            Me.grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
            Me.grid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.grid.Location = New System.Drawing.Point(3, 38)
            Me.grid.Name = "grid"
            Me.grid.PerformDraw = True
            Me.grid.RowHeadersWidth = 25
            Me.grid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
            Me.grid.ShowCellToolTips = False
            Me.grid.Size = New System.Drawing.Size(650, 312)
            Me.grid.TabIndex = 0
            '
            'TableLayoutPanel1
            '
            Me.TableLayoutPanel1.ColumnCount = 2
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
            Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
            Me.TableLayoutPanel1.Controls.Add(Me.grid, 0, 1)
            Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 2)
            Me.TableLayoutPanel1.Controls.Add(Me.ReorderingButtonsPanel, 1, 1)
            Me.TableLayoutPanel1.Controls.Add(Me._panelFind, 0, 0)
            Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
            Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
            Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
            Me.TableLayoutPanel1.RowCount = 3
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
            Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
            Me.TableLayoutPanel1.Size = New System.Drawing.Size(742, 388)
            Me.TableLayoutPanel1.TabIndex = 5
            '
            'FlowLayoutPanel1
            '
            Me.FlowLayoutPanel1.AutoSize = True
            Me.FlowLayoutPanel1.Controls.Add(Me.cmdDelete)
            Me.FlowLayoutPanel1.Controls.Add(Me.cmdRepeat)
            Me.FlowLayoutPanel1.Controls.Add(Me.cmdInsert)
            Me.FlowLayoutPanel1.Controls.Add(Me.cmdAdd)
            Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right
            Me.FlowLayoutPanel1.Location = New System.Drawing.Point(329, 356)
            Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
            Me.FlowLayoutPanel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
            Me.FlowLayoutPanel1.Size = New System.Drawing.Size(324, 29)
            Me.FlowLayoutPanel1.TabIndex = 1
            '
            'cmdDelete
            '
            Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
            Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.cmdDelete.Location = New System.Drawing.Point(246, 3)
            Me.cmdDelete.Name = "cmdDelete"
            Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
            Me.cmdDelete.TabIndex = 3
            Me.cmdDelete.Text = "Delete"
            Me.cmdDelete.UseVisualStyleBackColor = True
            '
            'cmdRepeat
            '
            Me.cmdRepeat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.cmdRepeat.BackColor = System.Drawing.SystemColors.Control
            Me.cmdRepeat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.cmdRepeat.Location = New System.Drawing.Point(165, 3)
            Me.cmdRepeat.Name = "cmdRepeat"
            Me.cmdRepeat.Size = New System.Drawing.Size(75, 23)
            Me.cmdRepeat.TabIndex = 2
            Me.cmdRepeat.Text = "Repeat"
            Me.cmdRepeat.UseVisualStyleBackColor = True
            '
            'cmdInsert
            '
            Me.cmdInsert.Location = New System.Drawing.Point(84, 3)
            Me.cmdInsert.Name = "cmdInsert"
            Me.cmdInsert.Size = New System.Drawing.Size(75, 23)
            Me.cmdInsert.TabIndex = 1
            Me.cmdInsert.Text = "Insert"
            Me.cmdInsert.UseVisualStyleBackColor = True
            '
            'cmdAdd
            '
            Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.cmdAdd.Location = New System.Drawing.Point(3, 3)
            Me.cmdAdd.Name = "cmdAdd"
            Me.cmdAdd.Size = New System.Drawing.Size(75, 23)
            Me.cmdAdd.TabIndex = 0
            Me.cmdAdd.Text = "Add"
            Me.cmdAdd.UseVisualStyleBackColor = True
            '
            'ReorderingButtonsPanel
            '
            Me.ReorderingButtonsPanel.Controls.Add(Me.MoveDownButton)
            Me.ReorderingButtonsPanel.Controls.Add(Me.MoveUpButton)
            Me.ReorderingButtonsPanel.Dock = System.Windows.Forms.DockStyle.Fill
            Me.ReorderingButtonsPanel.Location = New System.Drawing.Point(659, 38)
            Me.ReorderingButtonsPanel.Name = "ReorderingButtonsPanel"
            Me.ReorderingButtonsPanel.Size = New System.Drawing.Size(80, 312)
            Me.ReorderingButtonsPanel.TabIndex = 2
            Me.ReorderingButtonsPanel.Visible = False
            '
            'MoveDownButton
            '
            Me.MoveDownButton.Location = New System.Drawing.Point(3, 32)
            Me.MoveDownButton.Name = "MoveDownButton"
            Me.MoveDownButton.Size = New System.Drawing.Size(75, 23)
            Me.MoveDownButton.TabIndex = 1
            Me.MoveDownButton.Text = "Move Down"
            Me.MoveDownButton.UseVisualStyleBackColor = True
            '
            'MoveUpButton
            '
            Me.MoveUpButton.Location = New System.Drawing.Point(3, 3)
            Me.MoveUpButton.Name = "MoveUpButton"
            Me.MoveUpButton.Size = New System.Drawing.Size(75, 23)
            Me.MoveUpButton.TabIndex = 0
            Me.MoveUpButton.Text = "Move Up"
            Me.MoveUpButton.UseVisualStyleBackColor = True
            '
            '_panelFind
            '
            Me._panelFind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me._panelFind.AutoSize = True
            Me._panelFind.Controls.Add(Me._buttonFind)
            Me._panelFind.Controls.Add(Me._textBoxFind)
            Me._panelFind.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
            Me._panelFind.Location = New System.Drawing.Point(3, 3)
            Me._panelFind.Name = "_panelFind"
            Me._panelFind.Size = New System.Drawing.Size(650, 29)
            Me._panelFind.TabIndex = 2
            Me._panelFind.Visible = False
            '
            '_buttonFind
            '
            Me._buttonFind.Location = New System.Drawing.Point(572, 3)
            Me._buttonFind.Name = "_buttonFind"
            Me._buttonFind.Size = New System.Drawing.Size(75, 23)
            Me._buttonFind.TabIndex = 0
            Me._buttonFind.Text = "Find"
            Me._buttonFind.UseVisualStyleBackColor = True
            '
            '_textBoxFind
            '
            Me._textBoxFind.Location = New System.Drawing.Point(447, 3)
            Me._textBoxFind.Name = "_textBoxFind"
            Me._textBoxFind.Size = New System.Drawing.Size(119, 20)
            Me._textBoxFind.TabIndex = 1
            '
            'fldGridField
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.Controls.Add(Me.TableLayoutPanel1)
            Me.Name = "fldGridField"
            Me.Size = New System.Drawing.Size(742, 388)
            CType(Me.grid, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TableLayoutPanel1.ResumeLayout(False)
            Me.TableLayoutPanel1.PerformLayout()
            Me.FlowLayoutPanel1.ResumeLayout(False)
            Me.ReorderingButtonsPanel.ResumeLayout(False)
            Me._panelFind.ResumeLayout(False)
            Me._panelFind.PerformLayout()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
        Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
        Private WithEvents cmdDelete As System.Windows.Forms.Button
        Private WithEvents cmdRepeat As System.Windows.Forms.Button
        Friend WithEvents cmdInsert As System.Windows.Forms.Button
        Private WithEvents cmdAdd As System.Windows.Forms.Button
        Friend WithEvents ReorderingButtonsPanel As System.Windows.Forms.Panel
        Friend WithEvents MoveDownButton As System.Windows.Forms.Button
        Friend WithEvents MoveUpButton As System.Windows.Forms.Button
        Friend WithEvents _panelFind As System.Windows.Forms.FlowLayoutPanel
        Friend WithEvents _buttonFind As System.Windows.Forms.Button
        Friend WithEvents _textBoxFind As System.Windows.Forms.TextBox

    End Class
End Namespace
