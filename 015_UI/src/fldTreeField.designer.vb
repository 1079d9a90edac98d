Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fldTreeField
    Inherits UI.fldBaseField

    'Control overrides dispose to clean up the component list.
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

    Private WithEvents TreeView1 As CustomTreeView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TreeView1 = New UI.CustomTreeView()
        Me.cmdDeselectAll = New System.Windows.Forms.Button()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.CollapseAllButton = New System.Windows.Forms.Button()
        Me.ExpandAllButton = New System.Windows.Forms.Button()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView1.Location = New System.Drawing.Point(8, 8)
        Me.TreeView1.Margin = New System.Windows.Forms.Padding(0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(314, 417)
        Me.TreeView1.TabIndex = 0
        '
        'cmdDeselectAll
        '
        Me.cmdDeselectAll.Location = New System.Drawing.Point(6, 37)
        Me.cmdDeselectAll.Name = "cmdDeselectAll"
        Me.cmdDeselectAll.Size = New System.Drawing.Size(119, 23)
        Me.cmdDeselectAll.TabIndex = 4
        Me.cmdDeselectAll.Text = "Deselect All"
        Me.cmdDeselectAll.UseVisualStyleBackColor = True
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(6, 8)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(119, 23)
        Me.cmdSelectAll.TabIndex = 5
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(8)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.CollapseAllButton)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ExpandAllButton)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdSelectAll)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdDeselectAll)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitContainer1.Size = New System.Drawing.Size(465, 433)
        Me.SplitContainer1.SplitterDistance = 330
        Me.SplitContainer1.TabIndex = 6
        '
        'CollapseAllButton
        '
        Me.CollapseAllButton.Location = New System.Drawing.Point(6, 95)
        Me.CollapseAllButton.Name = "CollapseAllButton"
        Me.CollapseAllButton.Size = New System.Drawing.Size(119, 23)
        Me.CollapseAllButton.TabIndex = 7
        Me.CollapseAllButton.Text = "Collapse All"
        Me.CollapseAllButton.UseVisualStyleBackColor = True
        '
        'ExpandAllButton
        '
        Me.ExpandAllButton.Location = New System.Drawing.Point(6, 66)
        Me.ExpandAllButton.Name = "ExpandAllButton"
        Me.ExpandAllButton.Size = New System.Drawing.Size(119, 23)
        Me.ExpandAllButton.TabIndex = 6
        Me.ExpandAllButton.Text = "Expand All"
        Me.ExpandAllButton.UseVisualStyleBackColor = True
        '
        'fldTreeField
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "fldTreeField"
        Me.Size = New System.Drawing.Size(465, 433)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdDeselectAll As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ExpandAllButton As System.Windows.Forms.Button
    Friend WithEvents CollapseAllButton As System.Windows.Forms.Button

End Class
End Namespace
