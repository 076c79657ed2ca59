<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPressure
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picD = New System.Windows.Forms.PictureBox()
        Me.picUD2 = New System.Windows.Forms.PictureBox()
        Me.picUD1 = New System.Windows.Forms.PictureBox()
        Me.picU = New System.Windows.Forms.PictureBox()
        Me.lblD = New System.Windows.Forms.Label()
        Me.lblHum = New System.Windows.Forms.Label()
        Me.cmbAlarm = New System.Windows.Forms.ComboBox()
        Me.nudDown = New System.Windows.Forms.NumericUpDown()
        Me.nudCorrection = New System.Windows.Forms.NumericUpDown()
        Me.lblCorrection = New System.Windows.Forms.Label()
        Me.chk4 = New System.Windows.Forms.CheckBox()
        Me.nudUp = New System.Windows.Forms.NumericUpDown()
        Me.lblU = New System.Windows.Forms.Label()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.gbThermo.SuspendLayout()
        CType(Me.picD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUD2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picUD1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCorrection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudUp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbThermo
        '
        Me.gbThermo.Controls.Add(Me.Label1)
        Me.gbThermo.Controls.Add(Me.picD)
        Me.gbThermo.Controls.Add(Me.picUD2)
        Me.gbThermo.Controls.Add(Me.picUD1)
        Me.gbThermo.Controls.Add(Me.picU)
        Me.gbThermo.Controls.Add(Me.lblD)
        Me.gbThermo.Controls.Add(Me.lblHum)
        Me.gbThermo.Controls.Add(Me.cmbAlarm)
        Me.gbThermo.Controls.Add(Me.nudDown)
        Me.gbThermo.Controls.Add(Me.nudCorrection)
        Me.gbThermo.Controls.Add(Me.lblCorrection)
        Me.gbThermo.Controls.Add(Me.chk4)
        Me.gbThermo.Controls.Add(Me.nudUp)
        Me.gbThermo.Controls.Add(Me.lblU)
        Me.gbThermo.Controls.Add(Me.chk3)
        Me.gbThermo.Controls.Add(Me.btnWrite)
        Me.gbThermo.Location = New System.Drawing.Point(0, 0)
        Me.gbThermo.Name = "gbThermo"
        Me.gbThermo.Size = New System.Drawing.Size(302, 295)
        Me.gbThermo.TabIndex = 15
        Me.gbThermo.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(258, 211)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "hPa"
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
        Me.lblD.Size = New System.Drawing.Size(38, 13)
        Me.lblD.TabIndex = 35
        Me.lblD.Text = "hPa"
        Me.lblD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHum
        '
        Me.lblHum.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblHum.ForeColor = System.Drawing.Color.Black
        Me.lblHum.Location = New System.Drawing.Point(30, 56)
        Me.lblHum.Name = "lblHum"
        Me.lblHum.Size = New System.Drawing.Size(165, 13)
        Me.lblHum.TabIndex = 34
        Me.lblHum.Text = "Alarm gdy ciśniene jest:"
        Me.lblHum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.nudDown.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudDown.Location = New System.Drawing.Point(204, 102)
        Me.nudDown.Maximum = New Decimal(New Integer() {1270, 0, 0, 0})
        Me.nudDown.Name = "nudDown"
        Me.nudDown.ReadOnly = True
        Me.nudDown.Size = New System.Drawing.Size(51, 21)
        Me.nudDown.TabIndex = 32
        Me.nudDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'nudCorrection
        '
        Me.nudCorrection.DecimalPlaces = 1
        Me.nudCorrection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudCorrection.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudCorrection.Location = New System.Drawing.Point(199, 209)
        Me.nudCorrection.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudCorrection.Minimum = New Decimal(New Integer() {3, 0, 0, -2147483648})
        Me.nudCorrection.Name = "nudCorrection"
        Me.nudCorrection.ReadOnly = True
        Me.nudCorrection.Size = New System.Drawing.Size(56, 21)
        Me.nudCorrection.TabIndex = 31
        '
        'lblCorrection
        '
        Me.lblCorrection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCorrection.Location = New System.Drawing.Point(34, 212)
        Me.lblCorrection.Name = "lblCorrection"
        Me.lblCorrection.Size = New System.Drawing.Size(164, 13)
        Me.lblCorrection.TabIndex = 30
        Me.lblCorrection.Text = "Korekcja wskazań  barometru:"
        Me.lblCorrection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk4
        '
        Me.chk4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chk4.Location = New System.Drawing.Point(33, 179)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(249, 24)
        Me.chk4.TabIndex = 28
        Me.chk4.Text = "Zapisuj w pamieci dane z barometru"
        Me.chk4.UseVisualStyleBackColor = True
        '
        'nudUp
        '
        Me.nudUp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.nudUp.Location = New System.Drawing.Point(204, 38)
        Me.nudUp.Maximum = New Decimal(New Integer() {1270, 0, 0, 0})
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
        Me.lblU.Size = New System.Drawing.Size(38, 13)
        Me.lblU.TabIndex = 26
        Me.lblU.Text = "hPa"
        Me.lblU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk3
        '
        Me.chk3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chk3.Location = New System.Drawing.Point(33, 149)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(249, 24)
        Me.chk3.TabIndex = 24
        Me.chk3.Text = "Zapisuj w pamieci zdarzenia alarmowe"
        Me.chk3.UseVisualStyleBackColor = True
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
        'ucPressure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbThermo)
        Me.Name = "ucPressure"
        Me.Size = New System.Drawing.Size(302, 298)
        Me.gbThermo.ResumeLayout(False)
        CType(Me.picD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUD2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picUD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCorrection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudUp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbThermo As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picD As System.Windows.Forms.PictureBox
    Friend WithEvents picUD2 As System.Windows.Forms.PictureBox
    Friend WithEvents picUD1 As System.Windows.Forms.PictureBox
    Friend WithEvents picU As System.Windows.Forms.PictureBox
    Friend WithEvents lblD As System.Windows.Forms.Label
    Friend WithEvents lblHum As System.Windows.Forms.Label
    Friend WithEvents cmbAlarm As System.Windows.Forms.ComboBox
    Friend WithEvents nudDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudCorrection As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCorrection As System.Windows.Forms.Label
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents nudUp As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblU As System.Windows.Forms.Label
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button
End Class
