Imports System.ComponentModel

Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<ToolboxItem(True)> _
Partial Class fldSliderField
    Inherits fldBaseField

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.Slider1 = New System.Windows.Forms.TrackBar()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Slider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Text1, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdUp, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Slider1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdDown, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(328, 36)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Text1
        '
        Me.Text1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Text1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text1.Location = New System.Drawing.Point(252, 3)
        Me.Text1.Name = "Text1"
        Me.Text1.ReadOnly = True
        Me.Text1.Size = New System.Drawing.Size(73, 20)
        Me.Text1.TabIndex = 3
        Me.Text1.TabStop = False
        '
        'cmdUp
        '
        Me.cmdUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUp.Location = New System.Drawing.Point(225, 3)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(21, 21)
        Me.cmdUp.TabIndex = 2
        Me.cmdUp.TabStop = False
        Me.cmdUp.Text = ">"
        Me.cmdUp.UseVisualStyleBackColor = True
        '
        'Slider1
        '
        Me.Slider1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Slider1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Slider1.LargeChange = SLIDER_STEP
        Me.Slider1.Location = New System.Drawing.Point(30, 3)
        Me.Slider1.Maximum = 1
        Me.Slider1.Name = "Slider1"
        Me.Slider1.Size = New System.Drawing.Size(189, 45)
        Me.Slider1.TabIndex = 1
        Me.Slider1.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'cmdDown
        '
        Me.cmdDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDown.Location = New System.Drawing.Point(3, 3)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(21, 21)
        Me.cmdDown.TabIndex = 0
        Me.cmdDown.TabStop = False
        Me.cmdDown.Text = "<"
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'fldSliderField
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "fldSliderField"
        Me.Size = New System.Drawing.Size(328, 36)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.Slider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents Text1 As System.Windows.Forms.TextBox
    Private WithEvents cmdUp As System.Windows.Forms.Button
    Private WithEvents Slider1 As System.Windows.Forms.TrackBar
    Private WithEvents cmdDown As System.Windows.Forms.Button

End Class
End Namespace
