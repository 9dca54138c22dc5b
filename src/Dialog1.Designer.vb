<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog1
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LabelPort = New System.Windows.Forms.Label()
        Me.ComboBoxPort = New System.Windows.Forms.ComboBox()
        Me.LabelSpeed = New System.Windows.Forms.Label()
        Me.ComboBoxSpeed = New System.Windows.Forms.ComboBox()
        Me.GroupBoxLength = New System.Windows.Forms.GroupBox()
        Me.RadioButton7bit = New System.Windows.Forms.RadioButton()
        Me.RadioButton8bit = New System.Windows.Forms.RadioButton()
        Me.GroupBoxStopBit = New System.Windows.Forms.GroupBox()
        Me.RadioButton1bit = New System.Windows.Forms.RadioButton()
        Me.RadioButton2bit = New System.Windows.Forms.RadioButton()
        Me.GroupBoxParity = New System.Windows.Forms.GroupBox()
        Me.RadioButtonNone = New System.Windows.Forms.RadioButton()
        Me.RadioButtonEven = New System.Windows.Forms.RadioButton()
        Me.RadioButtonOdd = New System.Windows.Forms.RadioButton()
        Me.GroupBoxRtsActive = New System.Windows.Forms.GroupBox()
        Me.RadioButtonHi = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLo = New System.Windows.Forms.RadioButton()
        Me.GroupBoxDisp = New System.Windows.Forms.GroupBox()
        Me.CheckBoxSpace = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCode = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAllCode = New System.Windows.Forms.CheckBox()
        Me.LabelInterval = New System.Windows.Forms.Label()
        Me.NumericUpDownInterval = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxLength.SuspendLayout()
        Me.GroupBoxStopBit.SuspendLayout()
        Me.GroupBoxParity.SuspendLayout()
        Me.GroupBoxRtsActive.SuspendLayout()
        Me.GroupBoxDisp.SuspendLayout()
        CType(Me.NumericUpDownInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(172, 350)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(172, 27)
        Me.TableLayoutPanel1.TabIndex = 20
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(89, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'LabelPort
        '
        Me.LabelPort.AutoSize = True
        Me.LabelPort.Location = New System.Drawing.Point(12, 18)
        Me.LabelPort.Name = "LabelPort"
        Me.LabelPort.TabIndex = 0
        Me.LabelPort.Text = "通信ポート"
        '
        'ComboBoxPort
        '
        Me.ComboBoxPort.Location = New System.Drawing.Point(150, 15)
        Me.ComboBoxPort.Name = "ComboBoxPort"
        Me.ComboBoxPort.Size = New System.Drawing.Size(194, 20)
        Me.ComboBoxPort.TabIndex = 1
        '
        'LabelSpeed
        '
        Me.LabelSpeed.AutoSize = True
        Me.LabelSpeed.Location = New System.Drawing.Point(12, 44)
        Me.LabelSpeed.Name = "LabelSpeed"
        Me.LabelSpeed.TabIndex = 2
        Me.LabelSpeed.Text = "通信速度"
        '
        'ComboBoxSpeed
        '
        Me.ComboBoxSpeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSpeed.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400"})
        Me.ComboBoxSpeed.Location = New System.Drawing.Point(150, 41)
        Me.ComboBoxSpeed.Name = "ComboBoxSpeed"
        Me.ComboBoxSpeed.Size = New System.Drawing.Size(194, 20)
        Me.ComboBoxSpeed.TabIndex = 3
        '
        'GroupBoxLength
        '
        Me.GroupBoxLength.Controls.Add(Me.RadioButton7bit)
        Me.GroupBoxLength.Controls.Add(Me.RadioButton8bit)
        Me.GroupBoxLength.Location = New System.Drawing.Point(12, 70)
        Me.GroupBoxLength.Name = "GroupBoxLength"
        Me.GroupBoxLength.Size = New System.Drawing.Size(160, 44)
        Me.GroupBoxLength.TabIndex = 4
        Me.GroupBoxLength.Text = "データ長さ"
        '
        'RadioButton7bit
        '
        Me.RadioButton7bit.Location = New System.Drawing.Point(10, 18)
        Me.RadioButton7bit.Name = "RadioButton7bit"
        Me.RadioButton7bit.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton7bit.TabIndex = 5
        Me.RadioButton7bit.Text = "7bit"
        Me.RadioButton7bit.UseVisualStyleBackColor = True
        '
        'RadioButton8bit
        '
        Me.RadioButton8bit.Location = New System.Drawing.Point(80, 18)
        Me.RadioButton8bit.Name = "RadioButton8bit"
        Me.RadioButton8bit.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton8bit.TabIndex = 6
        Me.RadioButton8bit.Text = "8bit"
        Me.RadioButton8bit.UseVisualStyleBackColor = True
        '
        'GroupBoxStopBit
        '
        Me.GroupBoxStopBit.Controls.Add(Me.RadioButton1bit)
        Me.GroupBoxStopBit.Controls.Add(Me.RadioButton2bit)
        Me.GroupBoxStopBit.Location = New System.Drawing.Point(184, 70)
        Me.GroupBoxStopBit.Name = "GroupBoxStopBit"
        Me.GroupBoxStopBit.Size = New System.Drawing.Size(160, 44)
        Me.GroupBoxStopBit.TabIndex = 7
        Me.GroupBoxStopBit.Text = "ストップビット"
        '
        'RadioButton1bit
        '
        Me.RadioButton1bit.Location = New System.Drawing.Point(10, 18)
        Me.RadioButton1bit.Name = "RadioButton1bit"
        Me.RadioButton1bit.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton1bit.TabIndex = 8
        Me.RadioButton1bit.Text = "1bit"
        Me.RadioButton1bit.UseVisualStyleBackColor = True
        '
        'RadioButton2bit
        '
        Me.RadioButton2bit.Location = New System.Drawing.Point(80, 18)
        Me.RadioButton2bit.Name = "RadioButton2bit"
        Me.RadioButton2bit.Size = New System.Drawing.Size(64, 16)
        Me.RadioButton2bit.TabIndex = 9
        Me.RadioButton2bit.Text = "2bit"
        Me.RadioButton2bit.UseVisualStyleBackColor = True
        '
        'GroupBoxParity
        '
        Me.GroupBoxParity.Controls.Add(Me.RadioButtonNone)
        Me.GroupBoxParity.Controls.Add(Me.RadioButtonEven)
        Me.GroupBoxParity.Controls.Add(Me.RadioButtonOdd)
        Me.GroupBoxParity.Location = New System.Drawing.Point(12, 120)
        Me.GroupBoxParity.Name = "GroupBoxParity"
        Me.GroupBoxParity.Size = New System.Drawing.Size(332, 44)
        Me.GroupBoxParity.TabIndex = 10
        Me.GroupBoxParity.Text = "パリティ"
        '
        'RadioButtonNone
        '
        Me.RadioButtonNone.Location = New System.Drawing.Point(10, 18)
        Me.RadioButtonNone.Name = "RadioButtonNone"
        Me.RadioButtonNone.Size = New System.Drawing.Size(64, 16)
        Me.RadioButtonNone.TabIndex = 11
        Me.RadioButtonNone.Text = "None"
        Me.RadioButtonNone.UseVisualStyleBackColor = True
        '
        'RadioButtonEven
        '
        Me.RadioButtonEven.Location = New System.Drawing.Point(110, 18)
        Me.RadioButtonEven.Name = "RadioButtonEven"
        Me.RadioButtonEven.Size = New System.Drawing.Size(64, 16)
        Me.RadioButtonEven.TabIndex = 12
        Me.RadioButtonEven.Text = "Even"
        Me.RadioButtonEven.UseVisualStyleBackColor = True
        '
        'RadioButtonOdd
        '
        Me.RadioButtonOdd.Location = New System.Drawing.Point(210, 18)
        Me.RadioButtonOdd.Name = "RadioButtonOdd"
        Me.RadioButtonOdd.Size = New System.Drawing.Size(64, 16)
        Me.RadioButtonOdd.TabIndex = 13
        Me.RadioButtonOdd.Text = "Odd"
        Me.RadioButtonOdd.UseVisualStyleBackColor = True
        '
        'GroupBoxRtsActive
        '
        Me.GroupBoxRtsActive.Controls.Add(Me.RadioButtonHi)
        Me.GroupBoxRtsActive.Controls.Add(Me.RadioButtonLo)
        Me.GroupBoxRtsActive.Location = New System.Drawing.Point(12, 170)
        Me.GroupBoxRtsActive.Name = "GroupBoxRtsActive"
        Me.GroupBoxRtsActive.Size = New System.Drawing.Size(332, 44)
        Me.GroupBoxRtsActive.TabIndex = 14
        Me.GroupBoxRtsActive.Text = "RTS Active"
        '
        'RadioButtonHi
        '
        Me.RadioButtonHi.Location = New System.Drawing.Point(10, 18)
        Me.RadioButtonHi.Name = "RadioButtonHi"
        Me.RadioButtonHi.Size = New System.Drawing.Size(64, 16)
        Me.RadioButtonHi.TabIndex = 15
        Me.RadioButtonHi.Text = "Hi"
        Me.RadioButtonHi.UseVisualStyleBackColor = True
        '
        'RadioButtonLo
        '
        Me.RadioButtonLo.Location = New System.Drawing.Point(110, 18)
        Me.RadioButtonLo.Name = "RadioButtonLo"
        Me.RadioButtonLo.Size = New System.Drawing.Size(64, 16)
        Me.RadioButtonLo.TabIndex = 16
        Me.RadioButtonLo.Text = "Lo"
        Me.RadioButtonLo.UseVisualStyleBackColor = True
        '
        'GroupBoxDisp
        '
        Me.GroupBoxDisp.Controls.Add(Me.CheckBoxSpace)
        Me.GroupBoxDisp.Controls.Add(Me.CheckBoxCode)
        Me.GroupBoxDisp.Controls.Add(Me.CheckBoxAllCode)
        Me.GroupBoxDisp.Location = New System.Drawing.Point(12, 220)
        Me.GroupBoxDisp.Name = "GroupBoxDisp"
        Me.GroupBoxDisp.Size = New System.Drawing.Size(332, 88)
        Me.GroupBoxDisp.TabIndex = 17
        Me.GroupBoxDisp.Text = "表示"
        '
        'CheckBoxSpace
        '
        Me.CheckBoxSpace.Location = New System.Drawing.Point(10, 18)
        Me.CheckBoxSpace.Name = "CheckBoxSpace"
        Me.CheckBoxSpace.Size = New System.Drawing.Size(300, 16)
        Me.CheckBoxSpace.TabIndex = 18
        Me.CheckBoxSpace.Text = "空白を<20>か<SP>で表示"
        Me.CheckBoxSpace.UseVisualStyleBackColor = True
        '
        'CheckBoxCode
        '
        Me.CheckBoxCode.Location = New System.Drawing.Point(10, 40)
        Me.CheckBoxCode.Name = "CheckBoxCode"
        Me.CheckBoxCode.Size = New System.Drawing.Size(300, 16)
        Me.CheckBoxCode.TabIndex = 19
        Me.CheckBoxCode.Text = "制御ｺｰﾄﾞを数値表示"
        Me.CheckBoxCode.UseVisualStyleBackColor = True
        '
        'CheckBoxAllCode
        '
        Me.CheckBoxAllCode.Location = New System.Drawing.Point(10, 62)
        Me.CheckBoxAllCode.Name = "CheckBoxAllCode"
        Me.CheckBoxAllCode.Size = New System.Drawing.Size(300, 16)
        Me.CheckBoxAllCode.TabIndex = 20
        Me.CheckBoxAllCode.Text = "すべてｷｬﾗｸﾀｺｰﾄﾞ表示"
        Me.CheckBoxAllCode.UseVisualStyleBackColor = True
        '
        'LabelInterval
        '
        Me.LabelInterval.AutoSize = True
        Me.LabelInterval.Location = New System.Drawing.Point(12, 320)
        Me.LabelInterval.Name = "LabelInterval"
        Me.LabelInterval.TabIndex = 21
        Me.LabelInterval.Text = "表示更新間隔(ms)"
        '
        'NumericUpDownInterval
        '
        Me.NumericUpDownInterval.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.NumericUpDownInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownInterval.Location = New System.Drawing.Point(264, 318)
        Me.NumericUpDownInterval.Name = "NumericUpDownInterval"
        Me.NumericUpDownInterval.Size = New System.Drawing.Size(80, 19)
        Me.NumericUpDownInterval.TabIndex = 22
        '
        'Dialog1
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(356, 388)
        Me.Controls.Add(Me.LabelPort)
        Me.Controls.Add(Me.ComboBoxPort)
        Me.Controls.Add(Me.LabelSpeed)
        Me.Controls.Add(Me.ComboBoxSpeed)
        Me.Controls.Add(Me.GroupBoxLength)
        Me.Controls.Add(Me.GroupBoxStopBit)
        Me.Controls.Add(Me.GroupBoxParity)
        Me.Controls.Add(Me.GroupBoxRtsActive)
        Me.Controls.Add(Me.GroupBoxDisp)
        Me.Controls.Add(Me.LabelInterval)
        Me.Controls.Add(Me.NumericUpDownInterval)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "通信設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBoxLength.ResumeLayout(False)
        Me.GroupBoxLength.PerformLayout()
        Me.GroupBoxStopBit.ResumeLayout(False)
        Me.GroupBoxStopBit.PerformLayout()
        Me.GroupBoxParity.ResumeLayout(False)
        Me.GroupBoxParity.PerformLayout()
        Me.GroupBoxRtsActive.ResumeLayout(False)
        Me.GroupBoxRtsActive.PerformLayout()
        Me.GroupBoxDisp.ResumeLayout(False)
        Me.GroupBoxDisp.PerformLayout()
        CType(Me.NumericUpDownInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LabelPort As System.Windows.Forms.Label
    Friend WithEvents ComboBoxPort As System.Windows.Forms.ComboBox
    Friend WithEvents LabelSpeed As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSpeed As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxLength As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton7bit As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8bit As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxStopBit As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1bit As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2bit As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxParity As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonNone As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonEven As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOdd As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxRtsActive As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonHi As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLo As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxDisp As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxSpace As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCode As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAllCode As System.Windows.Forms.CheckBox
    Friend WithEvents LabelInterval As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownInterval As System.Windows.Forms.NumericUpDown
End Class
