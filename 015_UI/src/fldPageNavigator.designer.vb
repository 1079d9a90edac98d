Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fldPageNavigator
    Inherits UI.fldBaseField

    'UserControl overrides dispose to clean up the component list.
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

    Private WithEvents cmdBack As System.Windows.Forms.Button
    Private WithEvents cmdForward As System.Windows.Forms.Button
    Private WithEvents cboSelector As System.Windows.Forms.ComboBox
    Private WithEvents sldSelector As System.Windows.Forms.TrackBar
    Private WithEvents lblComboDescription As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cboSelector = New System.Windows.Forms.ComboBox()
        Me.sldSelector = New System.Windows.Forms.TrackBar()
        Me.lblComboDescription = New System.Windows.Forms.Label()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdRepeat = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.cmdForward = New System.Windows.Forms.Button()
        CType(Me.sldSelector, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboSelector
        '
        Me.cboSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSelector.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cboSelector.Location = New System.Drawing.Point(11, 27)
        Me.cboSelector.Name = "cboSelector"
        Me.cboSelector.Size = New System.Drawing.Size(161, 21)
        Me.cboSelector.TabIndex = 0
        '
        'sldSelector
        '
        Me.sldSelector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sldSelector.Location = New System.Drawing.Point(280, 72)
        Me.sldSelector.Maximum = 1
        Me.sldSelector.Name = "sldSelector"
        Me.sldSelector.Size = New System.Drawing.Size(241, 45)
        Me.sldSelector.TabIndex = 12
        Me.sldSelector.Visible = False
        '
        'lblComboDescription
        '
        Me.lblComboDescription.BackColor = System.Drawing.SystemColors.Control
        Me.lblComboDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComboDescription.Location = New System.Drawing.Point(11, 7)
        Me.lblComboDescription.Name = "lblComboDescription"
        Me.lblComboDescription.Size = New System.Drawing.Size(281, 17)
        Me.lblComboDescription.TabIndex = 8
        Me.lblComboDescription.Text = "lblComboDescription"
        '
        'cmdDelete
        '
        Me.cmdDelete.Image = My.Resources.Resources.Delete
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDelete.Location = New System.Drawing.Point(442, 23)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(85, 27)
        Me.cmdDelete.TabIndex = 5
        Me.cmdDelete.Text = "delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdRepeat
        '
        Me.cmdRepeat.Image = My.Resources.Resources.Repeat
        Me.cmdRepeat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRepeat.Location = New System.Drawing.Point(351, 23)
        Me.cmdRepeat.Name = "cmdRepeat"
        Me.cmdRepeat.Size = New System.Drawing.Size(85, 27)
        Me.cmdRepeat.TabIndex = 4
        Me.cmdRepeat.Text = "repeat"
        Me.cmdRepeat.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Image = My.Resources.Resources.Add
        Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdd.Location = New System.Drawing.Point(260, 23)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(85, 27)
        Me.cmdAdd.TabIndex = 3
        Me.cmdAdd.Text = "add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBack.Image = My.Resources.Resources.PreviousArrow
        Me.cmdBack.Location = New System.Drawing.Point(182, 23)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(25, 27)
        Me.cmdBack.TabIndex = 1
        Me.cmdBack.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBack.UseVisualStyleBackColor = True
        Me.cmdBack.Visible = False
        '
        'cmdForward
        '
        Me.cmdForward.BackColor = System.Drawing.SystemColors.Control
        Me.cmdForward.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdForward.Image = My.Resources.Resources.NextArrow
        Me.cmdForward.Location = New System.Drawing.Point(214, 23)
        Me.cmdForward.Name = "cmdForward"
        Me.cmdForward.Size = New System.Drawing.Size(25, 27)
        Me.cmdForward.TabIndex = 2
        Me.cmdForward.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdForward.UseVisualStyleBackColor = True
        Me.cmdForward.Visible = False
        '
        'fldPageNavigator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdRepeat)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.cmdForward)
        Me.Controls.Add(Me.cboSelector)
        Me.Controls.Add(Me.sldSelector)
        Me.Controls.Add(Me.lblComboDescription)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "fldPageNavigator"
        Me.Size = New System.Drawing.Size(584, 64)
        CType(Me.sldSelector, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdRepeat As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button

End Class
End Namespace
