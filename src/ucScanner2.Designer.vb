<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucScanner2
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
        Me.gbScanner = New System.Windows.Forms.GroupBox()
        Me.lblUuid = New System.Windows.Forms.Label()
        Me.lblDevice = New System.Windows.Forms.Label()
        Me.lblRange = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.chkBreak = New System.Windows.Forms.CheckBox()
        Me.txtUuid = New System.Windows.Forms.TextBox()
        Me.cmbManuf = New System.Windows.Forms.ComboBox()
        Me.cmbRange = New System.Windows.Forms.ComboBox()
        Me.cmbTime = New System.Windows.Forms.ComboBox()
        Me.gbScanner.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbScanner
        '
        Me.gbScanner.Controls.Add(Me.lblUuid)
        Me.gbScanner.Controls.Add(Me.lblDevice)
        Me.gbScanner.Controls.Add(Me.lblRange)
        Me.gbScanner.Controls.Add(Me.lblTime)
        Me.gbScanner.Controls.Add(Me.btnWrite)
        Me.gbScanner.Controls.Add(Me.chkBreak)
        Me.gbScanner.Controls.Add(Me.txtUuid)
        Me.gbScanner.Controls.Add(Me.cmbManuf)
        Me.gbScanner.Controls.Add(Me.cmbRange)
        Me.gbScanner.Controls.Add(Me.cmbTime)
        Me.gbScanner.Location = New System.Drawing.Point(0, 0)
        Me.gbScanner.Name = "gbScanner"
        Me.gbScanner.Size = New System.Drawing.Size(302, 295)
        Me.gbScanner.TabIndex = 10
        Me.gbScanner.TabStop = False
        '
        'lblUuid
        '
        Me.lblUuid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblUuid.ForeColor = System.Drawing.Color.Black
        Me.lblUuid.Location = New System.Drawing.Point(4, 137)
        Me.lblUuid.Name = "lblUuid"
        Me.lblUuid.Size = New System.Drawing.Size(120, 13)
        Me.lblUuid.TabIndex = 27
        Me.lblUuid.Text = "Identyfikator UUID:"
        Me.lblUuid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDevice
        '
        Me.lblDevice.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDevice.ForeColor = System.Drawing.Color.Black
        Me.lblDevice.Location = New System.Drawing.Point(4, 101)
        Me.lblDevice.Name = "lblDevice"
        Me.lblDevice.Size = New System.Drawing.Size(120, 13)
        Me.lblDevice.TabIndex = 26
        Me.lblDevice.Text = "Wykrywaj urządzenia:"
        Me.lblDevice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRange
        '
        Me.lblRange.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRange.ForeColor = System.Drawing.Color.Black
        Me.lblRange.Location = New System.Drawing.Point(4, 66)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.Size = New System.Drawing.Size(120, 13)
        Me.lblRange.TabIndex = 25
        Me.lblRange.Text = "Zasięg skanowania:"
        Me.lblRange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTime
        '
        Me.lblTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.Black
        Me.lblTime.Location = New System.Drawing.Point(4, 33)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(120, 14)
        Me.lblTime.TabIndex = 24
        Me.lblTime.Text = "Czas skanowania:"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnWrite
        '
        Me.btnWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnWrite.Location = New System.Drawing.Point(20, 254)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnWrite.TabIndex = 23
        Me.btnWrite.Text = "Zapisz"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'chkBreak
        '
        Me.chkBreak.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkBreak.Location = New System.Drawing.Point(31, 164)
        Me.chkBreak.Name = "chkBreak"
        Me.chkBreak.Size = New System.Drawing.Size(251, 35)
        Me.chkBreak.TabIndex = 22
        Me.chkBreak.Text = "Przerwij skanowanie po pierwszym urządzeniu"
        Me.chkBreak.UseVisualStyleBackColor = True
        '
        'txtUuid
        '
        Me.txtUuid.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtUuid.Location = New System.Drawing.Point(124, 134)
        Me.txtUuid.Name = "txtUuid"
        Me.txtUuid.Size = New System.Drawing.Size(140, 20)
        Me.txtUuid.TabIndex = 16
        '
        'cmbManuf
        '
        Me.cmbManuf.FormattingEnabled = True
        Me.cmbManuf.Items.AddRange(New Object() {"wszystkie"})
        Me.cmbManuf.Location = New System.Drawing.Point(124, 97)
        Me.cmbManuf.Name = "cmbManuf"
        Me.cmbManuf.Size = New System.Drawing.Size(140, 21)
        Me.cmbManuf.TabIndex = 15
        '
        'cmbRange
        '
        Me.cmbRange.FormattingEnabled = True
        Me.cmbRange.Items.AddRange(New Object() {"~2m", "~5m", "~10m", "~20m", "~50m", "~100m", "~200m"})
        Me.cmbRange.Location = New System.Drawing.Point(124, 63)
        Me.cmbRange.Name = "cmbRange"
        Me.cmbRange.Size = New System.Drawing.Size(140, 21)
        Me.cmbRange.TabIndex = 14
        '
        'cmbTime
        '
        Me.cmbTime.FormattingEnabled = True
        Me.cmbTime.Items.AddRange(New Object() {"1.5 sek.", "3 sek.", "4.5sek."})
        Me.cmbTime.Location = New System.Drawing.Point(124, 30)
        Me.cmbTime.Name = "cmbTime"
        Me.cmbTime.Size = New System.Drawing.Size(140, 21)
        Me.cmbTime.TabIndex = 13
        '
        'ucScanner2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbScanner)
        Me.Name = "ucScanner2"
        Me.Size = New System.Drawing.Size(302, 301)
        Me.gbScanner.ResumeLayout(False)
        Me.gbScanner.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbScanner As System.Windows.Forms.GroupBox
    Friend WithEvents lblUuid As System.Windows.Forms.Label
    Friend WithEvents lblDevice As System.Windows.Forms.Label
    Friend WithEvents lblRange As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents chkBreak As System.Windows.Forms.CheckBox
    Friend WithEvents txtUuid As System.Windows.Forms.TextBox
    Friend WithEvents cmbManuf As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRange As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTime As System.Windows.Forms.ComboBox
End Class
