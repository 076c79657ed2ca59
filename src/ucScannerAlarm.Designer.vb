Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucScannerAlarm
    Inherits System.Windows.Forms.UserControl

    'UserControl reference overrides dispose to clean up the component list.
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the UserControl Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbAcc2 = New System.Windows.Forms.GroupBox()
        Me.lblRange = New System.Windows.Forms.Label()
        Me.cmbRange = New System.Windows.Forms.ComboBox()
        Me.lblPswd = New System.Windows.Forms.Label()
        Me.txtAlarmPswd = New System.Windows.Forms.TextBox()
        Me.lblAndAlarm = New System.Windows.Forms.Label()
        Me.cmbAndAlarm = New System.Windows.Forms.ComboBox()
        Me.chkSign = New System.Windows.Forms.CheckBox()
        Me.clbSensor = New System.Windows.Forms.CheckedListBox()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.rbPort = New System.Windows.Forms.RadioButton()
        Me.chkGroupF = New System.Windows.Forms.CheckBox()
        Me.chkGroupI = New System.Windows.Forms.CheckBox()
        Me.chkGroupC = New System.Windows.Forms.CheckBox()
        Me.chkGroupK = New System.Windows.Forms.CheckBox()
        Me.chkGroupJ = New System.Windows.Forms.CheckBox()
        Me.chkGroupH = New System.Windows.Forms.CheckBox()
        Me.chkGroupB = New System.Windows.Forms.CheckBox()
        Me.chkGroupG = New System.Windows.Forms.CheckBox()
        Me.chkGroupE = New System.Windows.Forms.CheckBox()
        Me.chkGroupD = New System.Windows.Forms.CheckBox()
        Me.chkGroupA = New System.Windows.Forms.CheckBox()
        Me.rbGroup = New System.Windows.Forms.RadioButton()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.chkPassive = New System.Windows.Forms.CheckBox()
        Me.gbAcc2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbAcc2
        '
        Me.gbAcc2.Controls.Add(Me.chkPassive)
        Me.gbAcc2.Controls.Add(Me.lblRange)
        Me.gbAcc2.Controls.Add(Me.cmbRange)
        Me.gbAcc2.Controls.Add(Me.lblPswd)
        Me.gbAcc2.Controls.Add(Me.txtAlarmPswd)
        Me.gbAcc2.Controls.Add(Me.lblAndAlarm)
        Me.gbAcc2.Controls.Add(Me.cmbAndAlarm)
        Me.gbAcc2.Controls.Add(Me.chkSign)
        Me.gbAcc2.Controls.Add(Me.clbSensor)
        Me.gbAcc2.Controls.Add(Me.txtPort)
        Me.gbAcc2.Controls.Add(Me.rbPort)
        Me.gbAcc2.Controls.Add(Me.chkGroupF)
        Me.gbAcc2.Controls.Add(Me.chkGroupI)
        Me.gbAcc2.Controls.Add(Me.chkGroupC)
        Me.gbAcc2.Controls.Add(Me.chkGroupK)
        Me.gbAcc2.Controls.Add(Me.chkGroupJ)
        Me.gbAcc2.Controls.Add(Me.chkGroupH)
        Me.gbAcc2.Controls.Add(Me.chkGroupB)
        Me.gbAcc2.Controls.Add(Me.chkGroupG)
        Me.gbAcc2.Controls.Add(Me.chkGroupE)
        Me.gbAcc2.Controls.Add(Me.chkGroupD)
        Me.gbAcc2.Controls.Add(Me.chkGroupA)
        Me.gbAcc2.Controls.Add(Me.rbGroup)
        Me.gbAcc2.Controls.Add(Me.btnWrite)
        Me.gbAcc2.Location = New System.Drawing.Point(0, 0)
        Me.gbAcc2.Name = "gbAcc2"
        Me.gbAcc2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbAcc2.Size = New System.Drawing.Size(302, 295)
        Me.gbAcc2.TabIndex = 43
        Me.gbAcc2.TabStop = False
        '
        'lblRange
        '
        Me.lblRange.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRange.ForeColor = System.Drawing.Color.Black
        Me.lblRange.Location = New System.Drawing.Point(21, 120)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.Size = New System.Drawing.Size(117, 13)
        Me.lblRange.TabIndex = 85
        Me.lblRange.Text = "Zasięg skanowania:"
        Me.lblRange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbRange
        '
        Me.cmbRange.FormattingEnabled = True
        Me.cmbRange.Items.AddRange(New Object() {"1 %   (< 63 dBm)", "2.5 %   (> 63 dBm)", "5 %   (>-69 dBm)", "10 %  (>-75 dBm)", "25 %  (>83 dBm)", "50 %   (>-89 dBm)", "100 % "})
        Me.cmbRange.Location = New System.Drawing.Point(20, 137)
        Me.cmbRange.Name = "cmbRange"
        Me.cmbRange.Size = New System.Drawing.Size(159, 21)
        Me.cmbRange.TabIndex = 84
        '
        'lblPswd
        '
        Me.lblPswd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPswd.ForeColor = System.Drawing.Color.Black
        Me.lblPswd.Location = New System.Drawing.Point(22, 214)
        Me.lblPswd.Name = "lblPswd"
        Me.lblPswd.Size = New System.Drawing.Size(96, 20)
        Me.lblPswd.TabIndex = 83
        Me.lblPswd.Text = "Hasło podpisu:"
        Me.lblPswd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAlarmPswd
        '
        Me.txtAlarmPswd.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtAlarmPswd.Location = New System.Drawing.Point(124, 215)
        Me.txtAlarmPswd.Name = "txtAlarmPswd"
        Me.txtAlarmPswd.Size = New System.Drawing.Size(148, 20)
        Me.txtAlarmPswd.TabIndex = 82
        '
        'lblAndAlarm
        '
        Me.lblAndAlarm.AutoSize = True
        Me.lblAndAlarm.Location = New System.Drawing.Point(21, 120)
        Me.lblAndAlarm.Name = "lblAndAlarm"
        Me.lblAndAlarm.Size = New System.Drawing.Size(113, 13)
        Me.lblAndAlarm.TabIndex = 80
        Me.lblAndAlarm.Text = "i jednocześnie alarm z:"
        '
        'cmbAndAlarm
        '
        Me.cmbAndAlarm.FormattingEnabled = True
        Me.cmbAndAlarm.Items.AddRange(New Object() {"0.1 sek.", "0.2 sek.", "0.5 sek.", "1 sek.", "2 sek.", "5 sek.", "10 sek.", "15 sek.", "30 sek.", "1 min.", "2 min", "5 min.", "10 min.", "15 min.", "30 min.", "60 min."})
        Me.cmbAndAlarm.Location = New System.Drawing.Point(20, 137)
        Me.cmbAndAlarm.Name = "cmbAndAlarm"
        Me.cmbAndAlarm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbAndAlarm.Size = New System.Drawing.Size(159, 21)
        Me.cmbAndAlarm.TabIndex = 79
        '
        'chkSign
        '
        Me.chkSign.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkSign.Location = New System.Drawing.Point(24, 192)
        Me.chkSign.Name = "chkSign"
        Me.chkSign.Size = New System.Drawing.Size(208, 17)
        Me.chkSign.TabIndex = 78
        Me.chkSign.Text = "Sprawdzaj czas w cyfrowym podpisie"
        Me.chkSign.UseVisualStyleBackColor = True
        '
        'clbSensor
        '
        Me.clbSensor.FormattingEnabled = True
        Me.clbSensor.Items.AddRange(New Object() {"z czujnika ruchu", "z czujnika położenia", "z czujnika temperatury", "z czujnika wilgotności", "z czujnika Halla/wejścia", "z czujnika spoczynku", "z timera", "z czujnika zmiany poł.", "z magnetometru", "z czujnika ruchu i pojazdu"})
        Me.clbSensor.Location = New System.Drawing.Point(20, 46)
        Me.clbSensor.Name = "clbSensor"
        Me.clbSensor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.clbSensor.Size = New System.Drawing.Size(160, 64)
        Me.clbSensor.TabIndex = 77
        '
        'txtPort
        '
        Me.txtPort.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtPort.Location = New System.Drawing.Point(90, 20)
        Me.txtPort.MaxLength = 4
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(42, 20)
        Me.txtPort.TabIndex = 76
        '
        'rbPort
        '
        Me.rbPort.AutoSize = True
        Me.rbPort.Location = New System.Drawing.Point(24, 21)
        Me.rbPort.Name = "rbPort"
        Me.rbPort.Size = New System.Drawing.Size(60, 17)
        Me.rbPort.TabIndex = 75
        Me.rbPort.TabStop = True
        Me.rbPort.Text = "z portu:"
        Me.rbPort.UseVisualStyleBackColor = True
        '
        'chkGroupF
        '
        Me.chkGroupF.AutoSize = True
        Me.chkGroupF.Location = New System.Drawing.Point(249, 46)
        Me.chkGroupF.Name = "chkGroupF"
        Me.chkGroupF.Size = New System.Drawing.Size(32, 17)
        Me.chkGroupF.TabIndex = 74
        Me.chkGroupF.Text = "F"
        Me.chkGroupF.UseVisualStyleBackColor = True
        '
        'chkGroupI
        '
        Me.chkGroupI.AutoSize = True
        Me.chkGroupI.Location = New System.Drawing.Point(249, 116)
        Me.chkGroupI.Name = "chkGroupI"
        Me.chkGroupI.Size = New System.Drawing.Size(29, 17)
        Me.chkGroupI.TabIndex = 73
        Me.chkGroupI.Text = "I"
        Me.chkGroupI.UseVisualStyleBackColor = True
        '
        'chkGroupC
        '
        Me.chkGroupC.AutoSize = True
        Me.chkGroupC.Location = New System.Drawing.Point(210, 93)
        Me.chkGroupC.Name = "chkGroupC"
        Me.chkGroupC.Size = New System.Drawing.Size(33, 17)
        Me.chkGroupC.TabIndex = 72
        Me.chkGroupC.Text = "C"
        Me.chkGroupC.UseVisualStyleBackColor = True
        '
        'chkGroupK
        '
        Me.chkGroupK.AutoSize = True
        Me.chkGroupK.Location = New System.Drawing.Point(249, 162)
        Me.chkGroupK.Name = "chkGroupK"
        Me.chkGroupK.Size = New System.Drawing.Size(33, 17)
        Me.chkGroupK.TabIndex = 71
        Me.chkGroupK.Text = "K"
        Me.chkGroupK.UseVisualStyleBackColor = True
        '
        'chkGroupJ
        '
        Me.chkGroupJ.AutoSize = True
        Me.chkGroupJ.Location = New System.Drawing.Point(249, 139)
        Me.chkGroupJ.Name = "chkGroupJ"
        Me.chkGroupJ.Size = New System.Drawing.Size(31, 17)
        Me.chkGroupJ.TabIndex = 70
        Me.chkGroupJ.Text = "J"
        Me.chkGroupJ.UseVisualStyleBackColor = True
        '
        'chkGroupH
        '
        Me.chkGroupH.AutoSize = True
        Me.chkGroupH.Location = New System.Drawing.Point(249, 93)
        Me.chkGroupH.Name = "chkGroupH"
        Me.chkGroupH.Size = New System.Drawing.Size(34, 17)
        Me.chkGroupH.TabIndex = 69
        Me.chkGroupH.Text = "H"
        Me.chkGroupH.UseVisualStyleBackColor = True
        '
        'chkGroupB
        '
        Me.chkGroupB.AutoSize = True
        Me.chkGroupB.Location = New System.Drawing.Point(210, 69)
        Me.chkGroupB.Name = "chkGroupB"
        Me.chkGroupB.Size = New System.Drawing.Size(33, 17)
        Me.chkGroupB.TabIndex = 68
        Me.chkGroupB.Text = "B"
        Me.chkGroupB.UseVisualStyleBackColor = True
        '
        'chkGroupG
        '
        Me.chkGroupG.AutoSize = True
        Me.chkGroupG.Location = New System.Drawing.Point(249, 69)
        Me.chkGroupG.Name = "chkGroupG"
        Me.chkGroupG.Size = New System.Drawing.Size(34, 17)
        Me.chkGroupG.TabIndex = 67
        Me.chkGroupG.Text = "G"
        Me.chkGroupG.UseVisualStyleBackColor = True
        '
        'chkGroupE
        '
        Me.chkGroupE.AutoSize = True
        Me.chkGroupE.Location = New System.Drawing.Point(210, 139)
        Me.chkGroupE.Name = "chkGroupE"
        Me.chkGroupE.Size = New System.Drawing.Size(33, 17)
        Me.chkGroupE.TabIndex = 66
        Me.chkGroupE.Text = "E"
        Me.chkGroupE.UseVisualStyleBackColor = True
        '
        'chkGroupD
        '
        Me.chkGroupD.AutoSize = True
        Me.chkGroupD.Location = New System.Drawing.Point(210, 116)
        Me.chkGroupD.Name = "chkGroupD"
        Me.chkGroupD.Size = New System.Drawing.Size(34, 17)
        Me.chkGroupD.TabIndex = 65
        Me.chkGroupD.Text = "D"
        Me.chkGroupD.UseVisualStyleBackColor = True
        '
        'chkGroupA
        '
        Me.chkGroupA.AutoSize = True
        Me.chkGroupA.Location = New System.Drawing.Point(210, 46)
        Me.chkGroupA.Name = "chkGroupA"
        Me.chkGroupA.Size = New System.Drawing.Size(33, 17)
        Me.chkGroupA.TabIndex = 64
        Me.chkGroupA.Text = "A"
        Me.chkGroupA.UseVisualStyleBackColor = True
        '
        'rbGroup
        '
        Me.rbGroup.AutoSize = True
        Me.rbGroup.Location = New System.Drawing.Point(210, 20)
        Me.rbGroup.Name = "rbGroup"
        Me.rbGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbGroup.Size = New System.Drawing.Size(62, 17)
        Me.rbGroup.TabIndex = 63
        Me.rbGroup.TabStop = True
        Me.rbGroup.Text = "z grupy:"
        Me.rbGroup.UseVisualStyleBackColor = True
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
        'chkPassive
        '
        Me.chkPassive.AutoSize = True
        Me.chkPassive.Location = New System.Drawing.Point(24, 162)
        Me.chkPassive.Name = "chkPassive"
        Me.chkPassive.Size = New System.Drawing.Size(130, 17)
        Me.chkPassive.TabIndex = 86
        Me.chkPassive.Text = "Skanowanie pasywne"
        Me.chkPassive.UseVisualStyleBackColor = True
        '
        'ucScannerAlarm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbAcc2)
        Me.Name = "ucScannerAlarm"
        Me.Size = New System.Drawing.Size(302, 295)
        Me.gbAcc2.ResumeLayout(False)
        Me.gbAcc2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbAcc2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents rbPort As System.Windows.Forms.RadioButton
    Friend WithEvents chkGroupF As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupI As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupC As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupK As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupJ As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupH As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupB As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupG As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupE As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupD As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupA As System.Windows.Forms.CheckBox
    Friend WithEvents rbGroup As System.Windows.Forms.RadioButton
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents clbSensor As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkSign As System.Windows.Forms.CheckBox
    Friend WithEvents lblAndAlarm As System.Windows.Forms.Label
    Friend WithEvents cmbAndAlarm As System.Windows.Forms.ComboBox
    Friend WithEvents lblPswd As System.Windows.Forms.Label
    Friend WithEvents txtAlarmPswd As System.Windows.Forms.TextBox
    Friend WithEvents cmbRange As System.Windows.Forms.ComboBox
    Friend WithEvents lblRange As System.Windows.Forms.Label
    Friend WithEvents chkPassive As System.Windows.Forms.CheckBox
End Class
