<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAcc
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
        Me.gbAcc = New System.Windows.Forms.GroupBox()
        Me.cmbTime = New System.Windows.Forms.ComboBox()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.clbAlarm = New System.Windows.Forms.CheckedListBox()
        Me.lblTb = New System.Windows.Forms.Label()
        Me.tbSensitivity = New System.Windows.Forms.TrackBar()
        Me.chkEeprom = New System.Windows.Forms.CheckBox()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.gbAcc.SuspendLayout()
        CType(Me.tbSensitivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbAcc
        '
        Me.gbAcc.Controls.Add(Me.cmbTime)
        Me.gbAcc.Controls.Add(Me.lblTime)
        Me.gbAcc.Controls.Add(Me.clbAlarm)
        Me.gbAcc.Controls.Add(Me.lblTb)
        Me.gbAcc.Controls.Add(Me.tbSensitivity)
        Me.gbAcc.Controls.Add(Me.chkEeprom)
        Me.gbAcc.Controls.Add(Me.btnWrite)
        Me.gbAcc.Location = New System.Drawing.Point(0, 0)
        Me.gbAcc.Name = "gbAcc"
        Me.gbAcc.Size = New System.Drawing.Size(302, 362)
        Me.gbAcc.TabIndex = 12
        Me.gbAcc.TabStop = False
        '
        'cmbTime
        '
        Me.cmbTime.FormattingEnabled = True
        Me.cmbTime.Items.AddRange(New Object() {"0 min.", "15 sek.", "30 sek.", "1 min.", "2 min.", "5 min.", "10 min", "30 min.", "60 min."})
        Me.cmbTime.Location = New System.Drawing.Point(172, 216)
        Me.cmbTime.Name = "cmbTime"
        Me.cmbTime.Size = New System.Drawing.Size(87, 21)
        Me.cmbTime.TabIndex = 35
        '
        'lblTime
        '
        Me.lblTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.Black
        Me.lblTime.Location = New System.Drawing.Point(21, 218)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(151, 14)
        Me.lblTime.TabIndex = 34
        Me.lblTime.Text = "Timer uruchamiany alarmem:"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'clbAlarm
        '
        Me.clbAlarm.FormattingEnabled = True
        Me.clbAlarm.Items.AddRange(New Object() {"Alarm gdy urządzenie poruszono", "Alarm gdy urządzenie jest w spoczynku", "Alarm gdy urządzenie leży poziomo", "Alarm gdy urządzenie ustawiono pionowo", "Alarm gdy urządzenie obrócono", "Alarm gdy urządzenie zmieniło pozycję"})
        Me.clbAlarm.Location = New System.Drawing.Point(30, 95)
        Me.clbAlarm.Name = "clbAlarm"
        Me.clbAlarm.Size = New System.Drawing.Size(238, 94)
        Me.clbAlarm.TabIndex = 33
        '
        'lblTb
        '
        Me.lblTb.Location = New System.Drawing.Point(42, 33)
        Me.lblTb.Name = "lblTb"
        Me.lblTb.Size = New System.Drawing.Size(208, 20)
        Me.lblTb.TabIndex = 27
        Me.lblTb.Text = "Czułość 5%"
        Me.lblTb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbSensitivity
        '
        Me.tbSensitivity.Location = New System.Drawing.Point(19, 48)
        Me.tbSensitivity.Maximum = 5
        Me.tbSensitivity.Minimum = 1
        Me.tbSensitivity.Name = "tbSensitivity"
        Me.tbSensitivity.Size = New System.Drawing.Size(259, 45)
        Me.tbSensitivity.TabIndex = 26
        Me.tbSensitivity.Value = 1
        '
        'chkEeprom
        '
        Me.chkEeprom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkEeprom.Location = New System.Drawing.Point(32, 262)
        Me.chkEeprom.Name = "chkEeprom"
        Me.chkEeprom.Size = New System.Drawing.Size(249, 24)
        Me.chkEeprom.TabIndex = 24
        Me.chkEeprom.Text = "Zapisuj w pamięci  zdarzenia alarmowe"
        Me.chkEeprom.UseVisualStyleBackColor = True
        '
        'btnWrite
        '
        Me.btnWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnWrite.Location = New System.Drawing.Point(20, 321)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnWrite.TabIndex = 18
        Me.btnWrite.Text = "Zapisz"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'ucAcc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbAcc)
        Me.Name = "ucAcc"
        Me.Size = New System.Drawing.Size(302, 362)
        Me.gbAcc.ResumeLayout(False)
        Me.gbAcc.PerformLayout()
        CType(Me.tbSensitivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbAcc As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTime As System.Windows.Forms.ComboBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents clbAlarm As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblTb As System.Windows.Forms.Label
    Friend WithEvents tbSensitivity As System.Windows.Forms.TrackBar
    Friend WithEvents chkEeprom As System.Windows.Forms.CheckBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button

End Class
