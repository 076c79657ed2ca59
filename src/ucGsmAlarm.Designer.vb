<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucGsmAlarm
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
        Me.gbAlarm = New System.Windows.Forms.GroupBox()
        Me.lblRange = New System.Windows.Forms.Label()
        Me.cmbRange = New System.Windows.Forms.ComboBox()
        Me.chkSign = New System.Windows.Forms.CheckBox()
        Me.lblPswd = New System.Windows.Forms.Label()
        Me.txtAlarmPswd = New System.Windows.Forms.TextBox()
        Me.clbGroup = New System.Windows.Forms.CheckedListBox()
        Me.lblAlarm = New System.Windows.Forms.Label()
        Me.clbSensor = New System.Windows.Forms.CheckedListBox()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.gbAlarm.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbAlarm
        '
        Me.gbAlarm.Controls.Add(Me.lblRange)
        Me.gbAlarm.Controls.Add(Me.cmbRange)
        Me.gbAlarm.Controls.Add(Me.chkSign)
        Me.gbAlarm.Controls.Add(Me.lblPswd)
        Me.gbAlarm.Controls.Add(Me.txtAlarmPswd)
        Me.gbAlarm.Controls.Add(Me.clbGroup)
        Me.gbAlarm.Controls.Add(Me.lblAlarm)
        Me.gbAlarm.Controls.Add(Me.clbSensor)
        Me.gbAlarm.Controls.Add(Me.btnWrite)
        Me.gbAlarm.Location = New System.Drawing.Point(0, 0)
        Me.gbAlarm.Name = "gbAlarm"
        Me.gbAlarm.Size = New System.Drawing.Size(302, 295)
        Me.gbAlarm.TabIndex = 35
        Me.gbAlarm.TabStop = False
        '
        'lblRange
        '
        Me.lblRange.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRange.ForeColor = System.Drawing.Color.Black
        Me.lblRange.Location = New System.Drawing.Point(6, 210)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.Size = New System.Drawing.Size(117, 13)
        Me.lblRange.TabIndex = 44
        Me.lblRange.Text = "Zasięg skanowania:"
        Me.lblRange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbRange
        '
        Me.cmbRange.FormattingEnabled = True
        Me.cmbRange.Items.AddRange(New Object() {"1 %   (< 63 dBm)", "2.5 %   (> 63 dBm)", "5 %   (>-69 dBm)", "10 %  (>-75 dBm)", "25 %  (>83 dBm)", "50 %   (>-89 dBm)", "100 % "})
        Me.cmbRange.Location = New System.Drawing.Point(128, 207)
        Me.cmbRange.Name = "cmbRange"
        Me.cmbRange.Size = New System.Drawing.Size(94, 21)
        Me.cmbRange.TabIndex = 43
        '
        'chkSign
        '
        Me.chkSign.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkSign.Location = New System.Drawing.Point(36, 138)
        Me.chkSign.Name = "chkSign"
        Me.chkSign.Size = New System.Drawing.Size(212, 24)
        Me.chkSign.TabIndex = 42
        Me.chkSign.Text = "Sprawdzaj cyfrowy podpis"
        Me.chkSign.UseVisualStyleBackColor = True
        '
        'lblPswd
        '
        Me.lblPswd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPswd.ForeColor = System.Drawing.Color.Black
        Me.lblPswd.Location = New System.Drawing.Point(17, 168)
        Me.lblPswd.Name = "lblPswd"
        Me.lblPswd.Size = New System.Drawing.Size(106, 20)
        Me.lblPswd.TabIndex = 41
        Me.lblPswd.Text = "Hasło podpisu:"
        Me.lblPswd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAlarmPswd
        '
        Me.txtAlarmPswd.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtAlarmPswd.Location = New System.Drawing.Point(128, 168)
        Me.txtAlarmPswd.Name = "txtAlarmPswd"
        Me.txtAlarmPswd.Size = New System.Drawing.Size(148, 20)
        Me.txtAlarmPswd.TabIndex = 40
        '
        'clbGroup
        '
        Me.clbGroup.FormattingEnabled = True
        Me.clbGroup.Items.AddRange(New Object() {"grupy A", "grupy B", "grupy C", "grupy D", "grupy E", "grupy F", "grupy G", "grupy H", "grupy I", "grupy J", "grupy K", "grupy L"})
        Me.clbGroup.Location = New System.Drawing.Point(33, 39)
        Me.clbGroup.Name = "clbGroup"
        Me.clbGroup.Size = New System.Drawing.Size(83, 79)
        Me.clbGroup.TabIndex = 39
        '
        'lblAlarm
        '
        Me.lblAlarm.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAlarm.ForeColor = System.Drawing.Color.Black
        Me.lblAlarm.Location = New System.Drawing.Point(30, 23)
        Me.lblAlarm.Name = "lblAlarm"
        Me.lblAlarm.Size = New System.Drawing.Size(218, 13)
        Me.lblAlarm.TabIndex = 38
        Me.lblAlarm.Text = "Powiadamiaj przez GSM o alarmach z:"
        Me.lblAlarm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'clbSensor
        '
        Me.clbSensor.FormattingEnabled = True
        Me.clbSensor.Items.AddRange(New Object() {"czujnika ruchu", "czujnika położenia", "czujnika temperatury", "czujnika wilgotności", "czujnika Halla/wejścia", "czujnika spoczynku", "timera", "czujnika zmiany poł.", "magnetometru"})
        Me.clbSensor.Location = New System.Drawing.Point(128, 39)
        Me.clbSensor.Name = "clbSensor"
        Me.clbSensor.Size = New System.Drawing.Size(153, 79)
        Me.clbSensor.TabIndex = 37
        '
        'btnWrite
        '
        Me.btnWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnWrite.Location = New System.Drawing.Point(20, 254)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnWrite.TabIndex = 16
        Me.btnWrite.Text = "Zapisz"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'ucGsmAlarm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbAlarm)
        Me.Name = "ucGsmAlarm"
        Me.Size = New System.Drawing.Size(302, 295)
        Me.gbAlarm.ResumeLayout(False)
        Me.gbAlarm.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbAlarm As System.Windows.Forms.GroupBox
    Friend WithEvents chkSign As System.Windows.Forms.CheckBox
    Friend WithEvents lblPswd As System.Windows.Forms.Label
    Friend WithEvents txtAlarmPswd As System.Windows.Forms.TextBox
    Friend WithEvents clbGroup As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblAlarm As System.Windows.Forms.Label
    Friend WithEvents clbSensor As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents lblRange As System.Windows.Forms.Label
    Friend WithEvents cmbRange As System.Windows.Forms.ComboBox

End Class
