<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucInput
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
        Me.gbInput = New System.Windows.Forms.GroupBox()
        Me.chkEeprom = New System.Windows.Forms.CheckBox()
        Me.chkAlarm2 = New System.Windows.Forms.CheckBox()
        Me.chkAlarm1 = New System.Windows.Forms.CheckBox()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.gbInput.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbInput
        '
        Me.gbInput.Controls.Add(Me.chkEeprom)
        Me.gbInput.Controls.Add(Me.chkAlarm2)
        Me.gbInput.Controls.Add(Me.chkAlarm1)
        Me.gbInput.Controls.Add(Me.btnWrite)
        Me.gbInput.Location = New System.Drawing.Point(0, 0)
        Me.gbInput.Name = "gbInput"
        Me.gbInput.Size = New System.Drawing.Size(302, 195)
        Me.gbInput.TabIndex = 29
        Me.gbInput.TabStop = False
        '
        'chkEeprom
        '
        Me.chkEeprom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkEeprom.Location = New System.Drawing.Point(34, 103)
        Me.chkEeprom.Name = "chkEeprom"
        Me.chkEeprom.Size = New System.Drawing.Size(249, 24)
        Me.chkEeprom.TabIndex = 24
        Me.chkEeprom.Text = "Zapisuj w pamięci zdarzenia alarmowe"
        Me.chkEeprom.UseVisualStyleBackColor = True
        '
        'chkAlarm2
        '
        Me.chkAlarm2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkAlarm2.Location = New System.Drawing.Point(34, 62)
        Me.chkAlarm2.Name = "chkAlarm2"
        Me.chkAlarm2.Size = New System.Drawing.Size(264, 24)
        Me.chkAlarm2.TabIndex = 22
        Me.chkAlarm2.Text = "Alarm gdy na wejsciu brak napięcia"
        Me.chkAlarm2.UseVisualStyleBackColor = True
        '
        'chkAlarm1
        '
        Me.chkAlarm1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkAlarm1.Location = New System.Drawing.Point(34, 34)
        Me.chkAlarm1.Name = "chkAlarm1"
        Me.chkAlarm1.Size = New System.Drawing.Size(262, 24)
        Me.chkAlarm1.TabIndex = 21
        Me.chkAlarm1.Text = "Alarm gdy na wejsciu jest napięcie"
        Me.chkAlarm1.UseVisualStyleBackColor = True
        '
        'btnWrite
        '
        Me.btnWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnWrite.Location = New System.Drawing.Point(20, 154)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnWrite.TabIndex = 18
        Me.btnWrite.Text = "Zapisz"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'ucInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbInput)
        Me.Name = "ucInput"
        Me.Size = New System.Drawing.Size(302, 195)
        Me.gbInput.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbInput As System.Windows.Forms.GroupBox
    Friend WithEvents chkEeprom As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarm2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarm1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button

End Class
