<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogUpLimit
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

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.NumericUpLimit = New System.Windows.Forms.NumericUpDown()
    Me.OK_Button = New System.Windows.Forms.Button()
    Me.Cancel_Button = New System.Windows.Forms.Button()
    CType(Me.NumericUpLimit, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(12, 15)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(56, 13)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "Upper limit:"
    '
    'NumericUpLimit
    '
    Me.NumericUpLimit.Location = New System.Drawing.Point(74, 12)
    Me.NumericUpLimit.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
    Me.NumericUpLimit.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
    Me.NumericUpLimit.Name = "NumericUpLimit"
    Me.NumericUpLimit.Size = New System.Drawing.Size(121, 20)
    Me.NumericUpLimit.TabIndex = 1
    '
    'OK_Button
    '
    Me.OK_Button.Location = New System.Drawing.Point(39, 45)
    Me.OK_Button.Name = "OK_Button"
    Me.OK_Button.Size = New System.Drawing.Size(75, 23)
    Me.OK_Button.TabIndex = 2
    Me.OK_Button.Text = "OK"
    '
    'Cancel_Button
    '
    Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Cancel_Button.Location = New System.Drawing.Point(120, 45)
    Me.Cancel_Button.Name = "Cancel_Button"
    Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
    Me.Cancel_Button.TabIndex = 3
    Me.Cancel_Button.Text = "Cancel"
    '
    'DialogUpLimit
    '
    Me.AcceptButton = Me.OK_Button
    Me.CancelButton = Me.Cancel_Button
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(207, 80)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.NumericUpLimit)
    Me.Controls.Add(Me.OK_Button)
    Me.Controls.Add(Me.Cancel_Button)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "DialogUpLimit"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Set Upper Limit"
    CType(Me.NumericUpLimit, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents NumericUpLimit As System.Windows.Forms.NumericUpDown
  Friend WithEvents OK_Button As System.Windows.Forms.Button
  Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
