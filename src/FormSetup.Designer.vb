<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSetup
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
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.LabelPosition = New System.Windows.Forms.Label()
    Me.NumericMove = New System.Windows.Forms.NumericUpDown()
    Me.ButtonOut = New System.Windows.Forms.Button()
    Me.ButtonIn = New System.Windows.Forms.Button()
    Me.ButtonSetMin = New System.Windows.Forms.Button()
    Me.ButtonSetMax = New System.Windows.Forms.Button()
    Me.NumericCoefficient = New System.Windows.Forms.NumericUpDown()
    Me.NumericStepSize = New System.Windows.Forms.NumericUpDown()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.LabelMinMax = New System.Windows.Forms.Label()
    Me.NumericPower = New System.Windows.Forms.NumericUpDown()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.NumericPulse = New System.Windows.Forms.NumericUpDown()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.NumericPause = New System.Windows.Forms.NumericUpDown()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.RadioButtonHalf = New System.Windows.Forms.RadioButton()
    Me.RadioButtonFullTwo = New System.Windows.Forms.RadioButton()
    Me.RadioButtonFullOne = New System.Windows.Forms.RadioButton()
    Me.ButtonSetPos = New System.Windows.Forms.Button()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericMove, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericCoefficient, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericStepSize, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericPower, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericPulse, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericPause, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox1.SuspendLayout()
    Me.SuspendLayout()
    '
    'PictureBox1
    '
    Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
    Me.PictureBox1.Image = Global.ASCOM.AstroFocus.My.Resources.Resources.ASCOM
    Me.PictureBox1.Location = New System.Drawing.Point(199, 8)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(48, 56)
    Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.PictureBox1.TabIndex = 4
    Me.PictureBox1.TabStop = False
    '
    'LabelPosition
    '
    Me.LabelPosition.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.LabelPosition.BackColor = System.Drawing.Color.Maroon
    Me.LabelPosition.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.LabelPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.LabelPosition.ForeColor = System.Drawing.Color.Red
    Me.LabelPosition.Location = New System.Drawing.Point(9, 249)
    Me.LabelPosition.Name = "LabelPosition"
    Me.LabelPosition.Size = New System.Drawing.Size(238, 27)
    Me.LabelPosition.TabIndex = 5
    Me.LabelPosition.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'NumericMove
    '
    Me.NumericMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.NumericMove.Location = New System.Drawing.Point(90, 284)
    Me.NumericMove.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
    Me.NumericMove.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.NumericMove.Name = "NumericMove"
    Me.NumericMove.Size = New System.Drawing.Size(76, 20)
    Me.NumericMove.TabIndex = 8
    Me.NumericMove.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.NumericMove.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'ButtonOut
    '
    Me.ButtonOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.ButtonOut.Location = New System.Drawing.Point(172, 282)
    Me.ButtonOut.Name = "ButtonOut"
    Me.ButtonOut.Size = New System.Drawing.Size(75, 23)
    Me.ButtonOut.TabIndex = 9
    Me.ButtonOut.Text = ">"
    Me.ButtonOut.UseVisualStyleBackColor = True
    '
    'ButtonIn
    '
    Me.ButtonIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.ButtonIn.Location = New System.Drawing.Point(9, 282)
    Me.ButtonIn.Name = "ButtonIn"
    Me.ButtonIn.Size = New System.Drawing.Size(75, 23)
    Me.ButtonIn.TabIndex = 7
    Me.ButtonIn.Text = "<"
    Me.ButtonIn.UseVisualStyleBackColor = True
    '
    'ButtonSetMin
    '
    Me.ButtonSetMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.ButtonSetMin.Location = New System.Drawing.Point(9, 220)
    Me.ButtonSetMin.Name = "ButtonSetMin"
    Me.ButtonSetMin.Size = New System.Drawing.Size(75, 23)
    Me.ButtonSetMin.TabIndex = 5
    Me.ButtonSetMin.Text = "Set Min"
    Me.ButtonSetMin.UseVisualStyleBackColor = True
    '
    'ButtonSetMax
    '
    Me.ButtonSetMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.ButtonSetMax.Location = New System.Drawing.Point(172, 220)
    Me.ButtonSetMax.Name = "ButtonSetMax"
    Me.ButtonSetMax.Size = New System.Drawing.Size(75, 23)
    Me.ButtonSetMax.TabIndex = 6
    Me.ButtonSetMax.Text = "Set Max"
    Me.ButtonSetMax.UseVisualStyleBackColor = True
    '
    'NumericCoefficient
    '
    Me.NumericCoefficient.Location = New System.Drawing.Point(74, 34)
    Me.NumericCoefficient.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
    Me.NumericCoefficient.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
    Me.NumericCoefficient.Name = "NumericCoefficient"
    Me.NumericCoefficient.Size = New System.Drawing.Size(75, 20)
    Me.NumericCoefficient.TabIndex = 1
    Me.NumericCoefficient.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'NumericStepSize
    '
    Me.NumericStepSize.DecimalPlaces = 2
    Me.NumericStepSize.Location = New System.Drawing.Point(74, 10)
    Me.NumericStepSize.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
    Me.NumericStepSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.NumericStepSize.Name = "NumericStepSize"
    Me.NumericStepSize.Size = New System.Drawing.Size(75, 20)
    Me.NumericStepSize.TabIndex = 0
    Me.NumericStepSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.NumericStepSize.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(20, 13)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(55, 13)
    Me.Label1.TabIndex = 10
    Me.Label1.Text = "Step Size:"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(5, 37)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(70, 13)
    Me.Label2.TabIndex = 11
    Me.Label2.Text = "T Coefficient:"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(149, 13)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(21, 13)
    Me.Label4.TabIndex = 14
    Me.Label4.Text = "µm"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(149, 37)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(43, 13)
    Me.Label5.TabIndex = 15
    Me.Label5.Text = "step/°C"
    '
    'LabelMinMax
    '
    Me.LabelMinMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.LabelMinMax.Location = New System.Drawing.Point(90, 220)
    Me.LabelMinMax.Name = "LabelMinMax"
    Me.LabelMinMax.Size = New System.Drawing.Size(75, 23)
    Me.LabelMinMax.TabIndex = 17
    Me.LabelMinMax.Text = "0 - 65535"
    Me.LabelMinMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'NumericPower
    '
    Me.NumericPower.Location = New System.Drawing.Point(74, 58)
    Me.NumericPower.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
    Me.NumericPower.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.NumericPower.Name = "NumericPower"
    Me.NumericPower.Size = New System.Drawing.Size(75, 20)
    Me.NumericPower.TabIndex = 2
    Me.NumericPower.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.NumericPower.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(35, 61)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(40, 13)
    Me.Label3.TabIndex = 19
    Me.Label3.Text = "Power:"
    '
    'NumericPulse
    '
    Me.NumericPulse.Location = New System.Drawing.Point(74, 83)
    Me.NumericPulse.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
    Me.NumericPulse.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.NumericPulse.Name = "NumericPulse"
    Me.NumericPulse.Size = New System.Drawing.Size(75, 20)
    Me.NumericPulse.TabIndex = 3
    Me.NumericPulse.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.NumericPulse.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(39, 86)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(36, 13)
    Me.Label6.TabIndex = 21
    Me.Label6.Text = "Pulse:"
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(149, 86)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(20, 13)
    Me.Label7.TabIndex = 22
    Me.Label7.Text = "ms"
    '
    'Label8
    '
    Me.Label8.AutoSize = True
    Me.Label8.Location = New System.Drawing.Point(149, 111)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(20, 13)
    Me.Label8.TabIndex = 25
    Me.Label8.Text = "ms"
    '
    'NumericPause
    '
    Me.NumericPause.Location = New System.Drawing.Point(74, 108)
    Me.NumericPause.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
    Me.NumericPause.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.NumericPause.Name = "NumericPause"
    Me.NumericPause.Size = New System.Drawing.Size(75, 20)
    Me.NumericPause.TabIndex = 4
    Me.NumericPause.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.NumericPause.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'Label9
    '
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(36, 111)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(40, 13)
    Me.Label9.TabIndex = 24
    Me.Label9.Text = "Pause:"
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.RadioButtonHalf)
    Me.GroupBox1.Controls.Add(Me.RadioButtonFullTwo)
    Me.GroupBox1.Controls.Add(Me.RadioButtonFullOne)
    Me.GroupBox1.Location = New System.Drawing.Point(9, 133)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(238, 75)
    Me.GroupBox1.TabIndex = 29
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Stepper Mode"
    '
    'RadioButtonHalf
    '
    Me.RadioButtonHalf.AutoSize = True
    Me.RadioButtonHalf.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.RadioButtonHalf.Location = New System.Drawing.Point(14, 51)
    Me.RadioButtonHalf.Name = "RadioButtonHalf"
    Me.RadioButtonHalf.Size = New System.Drawing.Size(75, 18)
    Me.RadioButtonHalf.TabIndex = 2
    Me.RadioButtonHalf.TabStop = True
    Me.RadioButtonHalf.Text = "Half Step"
    Me.RadioButtonHalf.UseVisualStyleBackColor = True
    '
    'RadioButtonFullTwo
    '
    Me.RadioButtonFullTwo.AutoSize = True
    Me.RadioButtonFullTwo.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.RadioButtonFullTwo.Location = New System.Drawing.Point(14, 34)
    Me.RadioButtonFullTwo.Name = "RadioButtonFullTwo"
    Me.RadioButtonFullTwo.Size = New System.Drawing.Size(129, 18)
    Me.RadioButtonFullTwo.TabIndex = 1
    Me.RadioButtonFullTwo.TabStop = True
    Me.RadioButtonFullTwo.Text = "Two Phase Full Step"
    Me.RadioButtonFullTwo.UseVisualStyleBackColor = True
    '
    'RadioButtonFullOne
    '
    Me.RadioButtonFullOne.AutoSize = True
    Me.RadioButtonFullOne.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.RadioButtonFullOne.Location = New System.Drawing.Point(14, 16)
    Me.RadioButtonFullOne.Name = "RadioButtonFullOne"
    Me.RadioButtonFullOne.Size = New System.Drawing.Size(128, 18)
    Me.RadioButtonFullOne.TabIndex = 0
    Me.RadioButtonFullOne.TabStop = True
    Me.RadioButtonFullOne.Text = "One Phase Full Step"
    Me.RadioButtonFullOne.UseVisualStyleBackColor = True
    '
    'ButtonSetPos
    '
    Me.ButtonSetPos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.ButtonSetPos.Location = New System.Drawing.Point(172, 108)
    Me.ButtonSetPos.Name = "ButtonSetPos"
    Me.ButtonSetPos.Size = New System.Drawing.Size(75, 23)
    Me.ButtonSetPos.TabIndex = 30
    Me.ButtonSetPos.Text = "Set Pos"
    Me.ButtonSetPos.UseVisualStyleBackColor = True
    '
    'FormSetup
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(256, 315)
    Me.Controls.Add(Me.ButtonSetPos)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.Label8)
    Me.Controls.Add(Me.NumericPause)
    Me.Controls.Add(Me.Label9)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.NumericPulse)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.NumericPower)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.LabelMinMax)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.NumericStepSize)
    Me.Controls.Add(Me.NumericCoefficient)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.ButtonSetMax)
    Me.Controls.Add(Me.ButtonSetMin)
    Me.Controls.Add(Me.NumericMove)
    Me.Controls.Add(Me.ButtonOut)
    Me.Controls.Add(Me.ButtonIn)
    Me.Controls.Add(Me.LabelPosition)
    Me.Controls.Add(Me.PictureBox1)
    Me.Controls.Add(Me.Label4)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "FormSetup"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "AstroFocus Setup"
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericMove, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericCoefficient, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericStepSize, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericPower, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericPulse, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericPause, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents LabelPosition As System.Windows.Forms.Label
  Friend WithEvents NumericMove As System.Windows.Forms.NumericUpDown
  Friend WithEvents ButtonOut As System.Windows.Forms.Button
  Friend WithEvents ButtonIn As System.Windows.Forms.Button
  Friend WithEvents ButtonSetMin As System.Windows.Forms.Button
  Friend WithEvents ButtonSetMax As System.Windows.Forms.Button
  Friend WithEvents NumericCoefficient As System.Windows.Forms.NumericUpDown
  Friend WithEvents NumericStepSize As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents LabelMinMax As System.Windows.Forms.Label
  Friend WithEvents NumericPower As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents NumericPulse As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents NumericPause As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents RadioButtonHalf As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButtonFullTwo As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButtonFullOne As System.Windows.Forms.RadioButton
  Friend WithEvents ButtonSetPos As System.Windows.Forms.Button
End Class
