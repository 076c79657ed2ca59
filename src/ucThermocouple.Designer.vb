<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucThermocouple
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblThermo = New System.Windows.Forms.Label()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.txtDown = New System.Windows.Forms.TextBox()
        Me.txtUp = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picD = New System.Windows.Forms.PictureBox()
        Me.picUD2 = New System.Windows.Forms.PictureBox()
        Me.picUD1 = New System.Windows.Forms.PictureBox()
        Me.picU = New System.Windows.Forms.PictureBox()
        Me.lblD = New System.Windows.Forms.Label()
        Me.lblTemp = New System.Windows.Forms.Label()
        Me.cmbAlarm = New System.Windows.Forms.ComboBox()
        Me.nudCorrection = New System.Windows.Forms.NumericUpDown()
        Me.lblCorrection = New System.Windows.Forms.Label()
        Me.chkThermo4 = New System.Windows.Forms.CheckBox()
        Me.lblU = New System.Windows.Forms.Label()
        Me.chkThermo3 = New System.Windows.Forms.CheckBox()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.gbThermo.SuspendLayout()
        CType(Me.picD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUD2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUD1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCorrection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbThermo
        '
        Me.gbThermo.Controls.Add(Me.Label3)
        Me.gbThermo.Controls.Add(Me.lblThermo)
        Me.gbThermo.Controls.Add(Me.cmbType)
        Me.gbThermo.Controls.Add(Me.txtDown)
        Me.gbThermo.Controls.Add(Me.txtUp)
        Me.gbThermo.Controls.Add(Me.Label1)
        Me.gbThermo.Controls.Add(Me.picD)
        Me.gbThermo.Controls.Add(Me.picUD2)
        Me.gbThermo.Controls.Add(Me.picUD1)
        Me.gbThermo.Controls.Add(Me.picU)
        Me.gbThermo.Controls.Add(Me.lblD)
        Me.gbThermo.Controls.Add(Me.lblTemp)
        Me.gbThermo.Controls.Add(Me.cmbAlarm)
        Me.gbThermo.Controls.Add(Me.nudCorrection)
        Me.gbThermo.Controls.Add(Me.lblCorrection)
        Me.gbThermo.Controls.Add(Me.chkThermo4)
        Me.gbThermo.Controls.Add(Me.lblU)
        Me.gbThermo.Controls.Add(Me.chkThermo3)
        Me.gbThermo.Controls.Add(Me.btnWrite)
        Me.gbThermo.Location = New System.Drawing.Point(0, 0)
        Me.gbThermo.Name = "gbThermo"
        Me.gbThermo.Size = New System.Drawing.Size(302, 295)
        Me.gbThermo.TabIndex = 14
        Me.gbThermo.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Typ termopary:"
        '
        'lblThermo
        '
        Me.lblThermo.AutoSize = True
        Me.lblThermo.Location = New System.Drawing.Point(21, 164)
        Me.lblThermo.Name = "lblThermo"
        Me.lblThermo.Size = New System.Drawing.Size(94, 13)
        Me.lblThermo.TabIndex = 45
        Me.lblThermo.Text = "Zapisuj w pamieci:"
        '
        'cmbType
        '
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.Items.AddRange(New Object() {"K ( -200°C .. +1372°C)", "J (-150°C .. +1200°C)", "T (-200°C .. +400°C)", "N (-150°C .. +1300°C)", "S (250°C .. +1664°C)", "E ( -200°C .. +1000°C)", "B (1000°C .. +1800°C)", "R (250°C .. +1664°C)"})
        Me.cmbType.Location = New System.Drawing.Point(24, 127)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(138, 21)
        Me.cmbType.TabIndex = 44
        '
        'txtDown
        '
        Me.txtDown.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtDown.Location = New System.Drawing.Point(197, 102)
        Me.txtDown.Name = "txtDown"
        Me.txtDown.Size = New System.Drawing.Size(58, 20)
        Me.txtDown.TabIndex = 43
        Me.txtDown.Text = "1237.6"
        Me.txtDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtUp
        '
        Me.txtUp.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtUp.Location = New System.Drawing.Point(197, 38)
        Me.txtUp.Name = "txtUp"
        Me.txtUp.Size = New System.Drawing.Size(58, 20)
        Me.txtUp.TabIndex = 42
        Me.txtUp.Text = "1237.6"
        Me.txtUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(256, 212)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 13)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "°C"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.lblD.Size = New System.Drawing.Size(20, 13)
        Me.lblD.TabIndex = 35
        Me.lblD.Text = "°C"
        Me.lblD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTemp
        '
        Me.lblTemp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTemp.ForeColor = System.Drawing.Color.Black
        Me.lblTemp.Location = New System.Drawing.Point(23, 56)
        Me.lblTemp.Name = "lblTemp"
        Me.lblTemp.Size = New System.Drawing.Size(165, 13)
        Me.lblTemp.TabIndex = 34
        Me.lblTemp.Text = "Alarm gdy temperatura jest:"
        Me.lblTemp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbAlarm
        '
        Me.cmbAlarm.FormattingEnabled = True
        Me.cmbAlarm.Items.AddRange(New Object() {"brak alarmu", "większa niż", "mniejsza niż", "poza zakresem", "w zakresie"})
        Me.cmbAlarm.Location = New System.Drawing.Point(24, 72)
        Me.cmbAlarm.Name = "cmbAlarm"
        Me.cmbAlarm.Size = New System.Drawing.Size(164, 21)
        Me.cmbAlarm.TabIndex = 33
        Me.cmbAlarm.Text = "poza zakresem"
        '
        'nudCorrection
        '
        Me.nudCorrection.DecimalPlaces = 1
        Me.nudCorrection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudCorrection.Increment = New Decimal(New Integer() {625, 0, 0, 327680})
        Me.nudCorrection.Location = New System.Drawing.Point(191, 209)
        Me.nudCorrection.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudCorrection.Minimum = New Decimal(New Integer() {3, 0, 0, -2147483648})
        Me.nudCorrection.Name = "nudCorrection"
        Me.nudCorrection.ReadOnly = True
        Me.nudCorrection.Size = New System.Drawing.Size(64, 21)
        Me.nudCorrection.TabIndex = 31
        '
        'lblCorrection
        '
        Me.lblCorrection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCorrection.Location = New System.Drawing.Point(21, 212)
        Me.lblCorrection.Name = "lblCorrection"
        Me.lblCorrection.Size = New System.Drawing.Size(164, 13)
        Me.lblCorrection.TabIndex = 30
        Me.lblCorrection.Text = "Korekcja wskazań  termometru:"
        Me.lblCorrection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkThermo4
        '
        Me.chkThermo4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkThermo4.Location = New System.Drawing.Point(24, 179)
        Me.chkThermo4.Name = "chkThermo4"
        Me.chkThermo4.Size = New System.Drawing.Size(121, 24)
        Me.chkThermo4.TabIndex = 28
        Me.chkThermo4.Text = "dane z termometru"
        Me.chkThermo4.UseVisualStyleBackColor = True
        '
        'lblU
        '
        Me.lblU.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblU.ForeColor = System.Drawing.Color.Black
        Me.lblU.Location = New System.Drawing.Point(258, 40)
        Me.lblU.Name = "lblU"
        Me.lblU.Size = New System.Drawing.Size(20, 13)
        Me.lblU.TabIndex = 26
        Me.lblU.Text = "°C"
        Me.lblU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkThermo3
        '
        Me.chkThermo3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkThermo3.Location = New System.Drawing.Point(151, 179)
        Me.chkThermo3.Name = "chkThermo3"
        Me.chkThermo3.Size = New System.Drawing.Size(131, 24)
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
        'ucThermocouple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbThermo)
        Me.Name = "ucThermocouple"
        Me.Size = New System.Drawing.Size(302, 298)
        Me.gbThermo.ResumeLayout(False)
        Me.gbThermo.PerformLayout()
        CType(Me.picD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUD2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCorrection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbThermo As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picD As System.Windows.Forms.PictureBox
    Friend WithEvents picUD2 As System.Windows.Forms.PictureBox
    Friend WithEvents picUD1 As System.Windows.Forms.PictureBox
    Friend WithEvents picU As System.Windows.Forms.PictureBox
    Friend WithEvents lblD As System.Windows.Forms.Label
    Friend WithEvents lblTemp As System.Windows.Forms.Label
    Friend WithEvents cmbAlarm As System.Windows.Forms.ComboBox
    Friend WithEvents nudCorrection As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCorrection As System.Windows.Forms.Label
    Friend WithEvents chkThermo4 As System.Windows.Forms.CheckBox
    Friend WithEvents lblU As System.Windows.Forms.Label
    Friend WithEvents chkThermo3 As System.Windows.Forms.CheckBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents txtDown As System.Windows.Forms.TextBox
    Friend WithEvents txtUp As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblThermo As System.Windows.Forms.Label
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox

End Class
