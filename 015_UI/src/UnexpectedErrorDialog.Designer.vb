Namespace UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UnexpectedErrorDialog
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UnexpectedErrorDialog))
        Me._infoBox = New System.Windows.Forms.TextBox()
        Me._errorIcon = New System.Windows.Forms.PictureBox()
        Me._buttonOk = New System.Windows.Forms.Button()
        Me._toggleDetails = New System.Windows.Forms.CheckBox()
        Me._message = New System.Windows.Forms.Label()
        CType(Me._errorIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        resources.ApplyResources(Me._infoBox, "_infoBox")
        Me._infoBox.Name = "_infoBox"
        Me._infoBox.ReadOnly = True
        resources.ApplyResources(Me._errorIcon, "_errorIcon")
        Me._errorIcon.Name = "_errorIcon"
        Me._errorIcon.TabStop = False
        resources.ApplyResources(Me._buttonOk, "_buttonOk")
        Me._buttonOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me._buttonOk.Name = "_buttonOk"
        Me._buttonOk.UseVisualStyleBackColor = True
        resources.ApplyResources(Me._toggleDetails, "_toggleDetails")
        Me._toggleDetails.Name = "_toggleDetails"
        Me._toggleDetails.UseVisualStyleBackColor = True
        resources.ApplyResources(Me._message, "_message")
        Me._message.Name = "_message"
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me._message)
        Me.Controls.Add(Me._toggleDetails)
        Me.Controls.Add(Me._buttonOk)
        Me.Controls.Add(Me._errorIcon)
        Me.Controls.Add(Me._infoBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UnexpectedErrorDialog"
        CType(Me._errorIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private WithEvents _toggleDetails As System.Windows.Forms.CheckBox
    Private WithEvents _buttonOk As System.Windows.Forms.Button
    Private WithEvents _infoBox As System.Windows.Forms.TextBox
    Private WithEvents _message As System.Windows.Forms.Label
    Private WithEvents _errorIcon As System.Windows.Forms.PictureBox
End Class
End Namespace
