<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucMag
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
        Me.gbMag = New System.Windows.Forms.GroupBox()
        Me.lblMag2 = New System.Windows.Forms.Label()
        Me.cmbTime = New System.Windows.Forms.ComboBox()
        Me.chkMag3 = New System.Windows.Forms.CheckBox()
        Me.lblMag1 = New System.Windows.Forms.Label()
        Me.chkMag2 = New System.Windows.Forms.CheckBox()
        Me.cmbVal = New System.Windows.Forms.ComboBox()
        Me.chkMag1 = New System.Windows.Forms.CheckBox()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.chkTimer = New System.Windows.Forms.CheckBox()
        Me.gbMag.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbMag
        '
        Me.gbMag.Controls.Add(Me.chkTimer)
        Me.gbMag.Controls.Add(Me.lblMag2)
        Me.gbMag.Controls.Add(Me.cmbTime)
        Me.gbMag.Controls.Add(Me.chkMag3)
        Me.gbMag.Controls.Add(Me.lblMag1)
        Me.gbMag.Controls.Add(Me.chkMag2)
        Me.gbMag.Controls.Add(Me.cmbVal)
        Me.gbMag.Controls.Add(Me.chkMag1)
        Me.gbMag.Controls.Add(Me.btnWrite)
        Me.gbMag.Location = New System.Drawing.Point(0, 0)
        Me.gbMag.Name = "gbMag"
        Me.gbMag.Size = New System.Drawing.Size(302, 298)
        Me.gbMag.TabIndex = 40
        Me.gbMag.TabStop = False
        '
        'lblMag2
        '
        Me.lblMag2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMag2.ForeColor = System.Drawing.Color.Black
        Me.lblMag2.Location = New System.Drawing.Point(29, 80)
        Me.lblMag2.Name = "lblMag2"
        Me.lblMag2.Size = New System.Drawing.Size(157, 13)
        Me.lblMag2.TabIndex = 41
        Me.lblMag2.Text = "Minimalny czas trwania zminay"
        Me.lblMag2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbTime
        '
        Me.cmbTime.FormattingEnabled = True
        Me.cmbTime.Items.AddRange(New Object() {"0.08 sek.", "0.20 sek", "0.48 sek.", "1 sek.", "2 sek.", "5 sek.", "10 sek."})
        Me.cmbTime.Location = New System.Drawing.Point(192, 77)
        Me.cmbTime.Name = "cmbTime"
        Me.cmbTime.Size = New System.Drawing.Size(73, 21)
        Me.cmbTime.TabIndex = 40
        '
        'chkMag3
        '
        Me.chkMag3.AutoSize = True
        Me.chkMag3.Location = New System.Drawing.Point(32, 210)
        Me.chkMag3.Name = "chkMag3"
        Me.chkMag3.Size = New System.Drawing.Size(206, 17)
        Me.chkMag3.TabIndex = 39
        Me.chkMag3.Text = "Zapisuj w pamięci zdarzenia alarmowe"
        Me.chkMag3.UseVisualStyleBackColor = True
        '
        'lblMag1
        '
        Me.lblMag1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMag1.ForeColor = System.Drawing.Color.Black
        Me.lblMag1.Location = New System.Drawing.Point(26, 40)
        Me.lblMag1.Name = "lblMag1"
        Me.lblMag1.Size = New System.Drawing.Size(160, 13)
        Me.lblMag1.TabIndex = 38
        Me.lblMag1.Text = "Wartość progowa zminay"
        Me.lblMag1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkMag2
        '
        Me.chkMag2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkMag2.Location = New System.Drawing.Point(32, 178)
        Me.chkMag2.Name = "chkMag2"
        Me.chkMag2.Size = New System.Drawing.Size(264, 24)
        Me.chkMag2.TabIndex = 37
        Me.chkMag2.Text = "Alarm gdy pole magnetyczne zmalało"
        Me.chkMag2.UseVisualStyleBackColor = True
        '
        'cmbVal
        '
        Me.cmbVal.FormattingEnabled = True
        Me.cmbVal.Items.AddRange(New Object() {"0 uT", "1 uT", "2 uT", "5 uT", "10 uT", "20 uT", "50 uT", "100 uT", "200 uT", "500 uT", "1000 uT"})
        Me.cmbVal.Location = New System.Drawing.Point(192, 37)
        Me.cmbVal.Name = "cmbVal"
        Me.cmbVal.Size = New System.Drawing.Size(73, 21)
        Me.cmbVal.TabIndex = 36
        '
        'chkMag1
        '
        Me.chkMag1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkMag1.Location = New System.Drawing.Point(32, 150)
        Me.chkMag1.Name = "chkMag1"
        Me.chkMag1.Size = New System.Drawing.Size(262, 24)
        Me.chkMag1.TabIndex = 21
        Me.chkMag1.Text = "Alarm gdy pole magnetyczne wzrosło "
        Me.chkMag1.UseVisualStyleBackColor = True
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
        'chkTimer
        '
        Me.chkTimer.AutoSize = True
        Me.chkTimer.Location = New System.Drawing.Point(32, 112)
        Me.chkTimer.Name = "chkTimer"
        Me.chkTimer.Size = New System.Drawing.Size(178, 17)
        Me.chkTimer.TabIndex = 42
        Me.chkTimer.Text = "Zeruj timer czasu trwania zmiany"
        Me.chkTimer.UseVisualStyleBackColor = True
        '
        'ucMag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbMag)
        Me.Name = "ucMag"
        Me.Size = New System.Drawing.Size(302, 301)
        Me.gbMag.ResumeLayout(False)
        Me.gbMag.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbMag As System.Windows.Forms.GroupBox
    Friend WithEvents chkMag3 As System.Windows.Forms.CheckBox
    Friend WithEvents lblMag1 As System.Windows.Forms.Label
    Friend WithEvents chkMag2 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbVal As System.Windows.Forms.ComboBox
    Friend WithEvents chkMag1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents lblMag2 As System.Windows.Forms.Label
    Friend WithEvents cmbTime As System.Windows.Forms.ComboBox
    Friend WithEvents chkTimer As System.Windows.Forms.CheckBox
End Class
