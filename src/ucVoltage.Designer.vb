<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucVoltage
    Inherits System.Windows.Forms.UserControl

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
        Me.gbThermo = New System.Windows.Forms.GroupBox()
        Me.picD = New System.Windows.Forms.PictureBox()
        Me.picUD2 = New System.Windows.Forms.PictureBox()
        Me.picUD1 = New System.Windows.Forms.PictureBox()
        Me.picU = New System.Windows.Forms.PictureBox()
        Me.lblD = New System.Windows.Forms.Label()
        Me.lblTemp = New System.Windows.Forms.Label()
        Me.cmbAlarm = New System.Windows.Forms.ComboBox()
        Me.nudDown = New System.Windows.Forms.NumericUpDown()
        Me.chkThermo4 = New System.Windows.Forms.CheckBox()
        Me.nudUp = New System.Windows.Forms.NumericUpDown()
        Me.lblU = New System.Windows.Forms.Label()
        Me.chkThermo3 = New System.Windows.Forms.CheckBox()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudPower = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gbThermo.SuspendLayout()
        CType(Me.picD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUD2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUD1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPower, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbThermo
        '
        Me.gbThermo.Controls.Add(Me.Label5)
        Me.gbThermo.Controls.Add(Me.Label4)
        Me.gbThermo.Controls.Add(Me.NumericUpDown2)
        Me.gbThermo.Controls.Add(Me.nudPower)
        Me.gbThermo.Controls.Add(Me.Label3)
        Me.gbThermo.Controls.Add(Me.Label2)
        Me.gbThermo.Controls.Add(Me.Label1)
        Me.gbThermo.Controls.Add(Me.picD)
        Me.gbThermo.Controls.Add(Me.picUD2)
        Me.gbThermo.Controls.Add(Me.picUD1)
        Me.gbThermo.Controls.Add(Me.picU)
        Me.gbThermo.Controls.Add(Me.lblD)
        Me.gbThermo.Controls.Add(Me.lblTemp)
        Me.gbThermo.Controls.Add(Me.cmbAlarm)
        Me.gbThermo.Controls.Add(Me.nudDown)
        Me.gbThermo.Controls.Add(Me.chkThermo4)
        Me.gbThermo.Controls.Add(Me.nudUp)
        Me.gbThermo.Controls.Add(Me.lblU)
        Me.gbThermo.Controls.Add(Me.chkThermo3)
        Me.gbThermo.Controls.Add(Me.btnWrite)
        Me.gbThermo.Location = New System.Drawing.Point(0, 0)
        Me.gbThermo.Name = "gbThermo"
        Me.gbThermo.Size = New System.Drawing.Size(302, 295)
        Me.gbThermo.TabIndex = 14
        Me.gbThermo.TabStop = False
        '
        'picD
        '
        Me.picD.Image = My.Resources.Resources.arrow_d
        Me.picD.Location = New System.Drawing.Point(216, 127)
        Me.picD.Name = "picD"
        Me.picD.Size = New System.Drawing.Size(16, 16)
        Me.picD.TabIndex = 39
        Me.picD.TabStop = False
        '
        'picUD2
        '
        Me.picUD2.Image = My.Resources.Resources.arrow_d
        Me.picUD2.Location = New System.Drawing.Point(216, 80)
        Me.picUD2.Name = "picUD2"
        Me.picUD2.Size = New System.Drawing.Size(16, 16)
        Me.picUD2.TabIndex = 38
        Me.picUD2.TabStop = False
        '
        'picUD1
        '
        Me.picUD1.BackgroundImage = My.Resources.Resources.arrow_u
        Me.picUD1.Location = New System.Drawing.Point(216, 62)
        Me.picUD1.Name = "picUD1"
        Me.picUD1.Size = New System.Drawing.Size(16, 16)
        Me.picUD1.TabIndex = 37
        Me.picUD1.TabStop = False
        '
        'picU
        '
        Me.picU.Image = My.Resources.Resources.arrow_u
        Me.picU.Location = New System.Drawing.Point(216, 19)
        Me.picU.Name = "picU"
        Me.picU.Size = New System.Drawing.Size(16, 16)
        Me.picU.TabIndex = 36
        Me.picU.TabStop = False
        '
        'lblD
        '
        Me.lblD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblD.ForeColor = System.Drawing.Color.Black
        Me.lblD.Location = New System.Drawing.Point(258, 104)
        Me.lblD.Name = "lblD"
        Me.lblD.Size = New System.Drawing.Size(24, 13)
        Me.lblD.TabIndex = 35
        Me.lblD.Text = "V"
        Me.lblD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTemp
        '
        Me.lblTemp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTemp.ForeColor = System.Drawing.Color.Black
        Me.lblTemp.Location = New System.Drawing.Point(30, 56)
        Me.lblTemp.Name = "lblTemp"
        Me.lblTemp.Size = New System.Drawing.Size(165, 13)
        Me.lblTemp.TabIndex = 34
        Me.lblTemp.Text = "Alarm gdy napięcie jest:"
        Me.lblTemp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbAlarm
        '
        Me.cmbAlarm.FormattingEnabled = True
        Me.cmbAlarm.Items.AddRange(New Object() {"brak alarmu", "większa niż", "mniejsza niż", "poza zakresem", "w zakresie"})
        Me.cmbAlarm.Location = New System.Drawing.Point(33, 72)
        Me.cmbAlarm.Name = "cmbAlarm"
        Me.cmbAlarm.Size = New System.Drawing.Size(164, 21)
        Me.cmbAlarm.TabIndex = 33
        Me.cmbAlarm.Text = "poza zakresem"
        '
        'nudDown
        '
        Me.nudDown.DecimalPlaces = 2
        Me.nudDown.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudDown.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudDown.Location = New System.Drawing.Point(204, 102)
        Me.nudDown.Maximum = New Decimal(New Integer() {13, 0, 0, 65536})
        Me.nudDown.Name = "nudDown"
        Me.nudDown.ReadOnly = True
        Me.nudDown.Size = New System.Drawing.Size(51, 21)
        Me.nudDown.TabIndex = 32
        Me.nudDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkThermo4
        '
        Me.chkThermo4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkThermo4.Location = New System.Drawing.Point(20, 207)
        Me.chkThermo4.Name = "chkThermo4"
        Me.chkThermo4.Size = New System.Drawing.Size(122, 24)
        Me.chkThermo4.TabIndex = 28
        Me.chkThermo4.Text = "dane z termometru"
        Me.chkThermo4.UseVisualStyleBackColor = True
        '
        'nudUp
        '
        Me.nudUp.DecimalPlaces = 2
        Me.nudUp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudUp.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudUp.Location = New System.Drawing.Point(204, 38)
        Me.nudUp.Maximum = New Decimal(New Integer() {13, 0, 0, 65536})
        Me.nudUp.Name = "nudUp"
        Me.nudUp.ReadOnly = True
        Me.nudUp.Size = New System.Drawing.Size(51, 21)
        Me.nudUp.TabIndex = 27
        Me.nudUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblU
        '
        Me.lblU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblU.ForeColor = System.Drawing.Color.Black
        Me.lblU.Location = New System.Drawing.Point(258, 40)
        Me.lblU.Name = "lblU"
        Me.lblU.Size = New System.Drawing.Size(24, 13)
        Me.lblU.TabIndex = 26
        Me.lblU.Text = "V"
        Me.lblU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkThermo3
        '
        Me.chkThermo3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkThermo3.Location = New System.Drawing.Point(159, 207)
        Me.chkThermo3.Name = "chkThermo3"
        Me.chkThermo3.Size = New System.Drawing.Size(123, 24)
        Me.chkThermo3.TabIndex = 24
        Me.chkThermo3.Text = "zdarzenia alarmowe"
        Me.chkThermo3.UseVisualStyleBackColor = True
        '
        'btnWrite
        '
        Me.btnWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnWrite.Location = New System.Drawing.Point(20, 254)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnWrite.TabIndex = 18
        Me.btnWrite.Text = "Zapisz"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 191)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Zapisuj w pamięci:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "Czas pomiaru:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 142)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Zasilanie przez::"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nudPower
        '
        Me.nudPower.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudPower.Location = New System.Drawing.Point(114, 135)
        Me.nudPower.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudPower.Name = "nudPower"
        Me.nudPower.Size = New System.Drawing.Size(63, 20)
        Me.nudPower.TabIndex = 45
        Me.nudPower.Value = New Decimal(New Integer() {10000, 0, 0, 0})
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(114, 164)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(63, 20)
        Me.NumericUpDown2.TabIndex = 46
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(183, 142)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 13)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "mS"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(183, 166)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "uS"
        '
        'ucVoltage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbThermo)
        Me.Name = "ucVoltage"
        Me.Size = New System.Drawing.Size(302, 298)
        Me.gbThermo.ResumeLayout(False)
        Me.gbThermo.PerformLayout()
        CType(Me.picD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUD2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPower, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbThermo As System.Windows.Forms.GroupBox
    Friend WithEvents picD As System.Windows.Forms.PictureBox
    Friend WithEvents picUD2 As System.Windows.Forms.PictureBox
    Friend WithEvents picUD1 As System.Windows.Forms.PictureBox
    Friend WithEvents picU As System.Windows.Forms.PictureBox
    Friend WithEvents lblD As System.Windows.Forms.Label
    Friend WithEvents lblTemp As System.Windows.Forms.Label
    Friend WithEvents cmbAlarm As System.Windows.Forms.ComboBox
    Friend WithEvents nudDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkThermo4 As System.Windows.Forms.CheckBox
    Friend WithEvents nudUp As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblU As System.Windows.Forms.Label
    Friend WithEvents chkThermo3 As System.Windows.Forms.CheckBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPower As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
