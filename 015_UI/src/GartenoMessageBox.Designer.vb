Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GartenoMessageBox
    Inherits System.Windows.Forms.Form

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
        Me._message = New System.Windows.Forms.TextBox()
        Me._buttonsPanel = New System.Windows.Forms.TableLayoutPanel()
        Me._button3 = New System.Windows.Forms.Button()
        Me._button2 = New System.Windows.Forms.Button()
        Me._button1 = New System.Windows.Forms.Button()
        Me._icon = New System.Windows.Forms.PictureBox()
        Me._buttonsPanel.SuspendLayout()
        CType(Me._icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_message
        '
        Me._message.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me._message.BackColor = System.Drawing.SystemColors.Window
        Me._message.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me._message.Cursor = System.Windows.Forms.Cursors.Default
        Me._message.Location = New System.Drawing.Point(65, 34)
        Me._message.Multiline = True
        Me._message.Name = "_message"
        Me._message.Size = New System.Drawing.Size(381, 18)
        Me._message.TabIndex = 4
        Me._message.TabStop = False
        Me._message.Text = "message"
        '
        '_buttonsPanel
        '
        Me._buttonsPanel.BackColor = System.Drawing.SystemColors.Control
        Me._buttonsPanel.ColumnCount = 4
        Me._buttonsPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me._buttonsPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me._buttonsPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me._buttonsPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me._buttonsPanel.Controls.Add(Me._button3, 3, 0)
        Me._buttonsPanel.Controls.Add(Me._button2, 2, 0)
        Me._buttonsPanel.Controls.Add(Me._button1, 1, 0)
        Me._buttonsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._buttonsPanel.Location = New System.Drawing.Point(0, 87)
        Me._buttonsPanel.Name = "_buttonsPanel"
        Me._buttonsPanel.RowCount = 1
        Me._buttonsPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me._buttonsPanel.Size = New System.Drawing.Size(472, 45)
        Me._buttonsPanel.TabIndex = 0
        '
        '_button3
        '
        Me._button3.AutoSize = True
        Me._button3.Dock = System.Windows.Forms.DockStyle.Right
        Me._button3.Location = New System.Drawing.Point(369, 10)
        Me._button3.Margin = New System.Windows.Forms.Padding(0, 10, 8, 10)
        Me._button3.Name = "_button3"
        Me._button3.Size = New System.Drawing.Size(95, 25)
        Me._button3.TabIndex = 2
        Me._button3.Text = "Button3"
        Me._button3.UseVisualStyleBackColor = True
        '
        '_button2
        '
        Me._button2.AutoSize = True
        Me._button2.Dock = System.Windows.Forms.DockStyle.Right
        Me._button2.Location = New System.Drawing.Point(266, 10)
        Me._button2.Margin = New System.Windows.Forms.Padding(0, 10, 8, 10)
        Me._button2.Name = "_button2"
        Me._button2.Size = New System.Drawing.Size(95, 25)
        Me._button2.TabIndex = 1
        Me._button2.Text = "Button2"
        Me._button2.UseVisualStyleBackColor = True
        '
        '_button1
        '
        Me._button1.AutoSize = True
        Me._button1.Dock = System.Windows.Forms.DockStyle.Right
        Me._button1.Location = New System.Drawing.Point(163, 10)
        Me._button1.Margin = New System.Windows.Forms.Padding(0, 10, 8, 10)
        Me._button1.Name = "_button1"
        Me._button1.Size = New System.Drawing.Size(95, 25)
        Me._button1.TabIndex = 0
        Me._button1.Text = "Button1"
        Me._button1.UseVisualStyleBackColor = True
        '
        '_icon
        '
        Me._icon.BackColor = System.Drawing.SystemColors.Window
        Me._icon.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me._icon.Location = New System.Drawing.Point(25, 26)
        Me._icon.Name = "_icon"
        Me._icon.Size = New System.Drawing.Size(38, 42)
        Me._icon.TabIndex = 9
        Me._icon.TabStop = False
        '
        'GartenoMessageBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(472, 132)
        Me.Controls.Add(Me._icon)
        Me.Controls.Add(Me._buttonsPanel)
        Me.Controls.Add(Me._message)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GartenoMessageBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GartenoMessageBox"
        Me._buttonsPanel.ResumeLayout(False)
        Me._buttonsPanel.PerformLayout()
        CType(Me._icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents _icon As System.Windows.Forms.PictureBox
    Private WithEvents _message As System.Windows.Forms.TextBox
    Private WithEvents _button2 As System.Windows.Forms.Button
    Private WithEvents _button1 As System.Windows.Forms.Button
    Private WithEvents _button3 As System.Windows.Forms.Button
    Private WithEvents _buttonsPanel As System.Windows.Forms.TableLayoutPanel
End Class
End Namespace
