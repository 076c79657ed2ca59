<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucBluetooth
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
        Me.gbBluetooth = New System.Windows.Forms.GroupBox()
        Me.chkSleep = New System.Windows.Forms.CheckBox()
        Me.chkLed = New System.Windows.Forms.CheckBox()
        Me.cmbAdv = New System.Windows.Forms.ComboBox()
        Me.lblAdv = New System.Windows.Forms.Label()
        Me.clbAdv = New System.Windows.Forms.CheckedListBox()
        Me.chkEco = New System.Windows.Forms.CheckBox()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.lblUuid = New System.Windows.Forms.Label()
        Me.lblPower = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.cmbPower = New System.Windows.Forms.ComboBox()
        Me.txtUuid = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.chkLedScan = New System.Windows.Forms.CheckBox()
        Me.gbBluetooth.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbBluetooth
        '
        Me.gbBluetooth.Controls.Add(Me.chkLedScan)
        Me.gbBluetooth.Controls.Add(Me.chkSleep)
        Me.gbBluetooth.Controls.Add(Me.chkLed)
        Me.gbBluetooth.Controls.Add(Me.cmbAdv)
        Me.gbBluetooth.Controls.Add(Me.lblAdv)
        Me.gbBluetooth.Controls.Add(Me.clbAdv)
        Me.gbBluetooth.Controls.Add(Me.chkEco)
        Me.gbBluetooth.Controls.Add(Me.btnWrite)
        Me.gbBluetooth.Controls.Add(Me.lblUuid)
        Me.gbBluetooth.Controls.Add(Me.lblPower)
        Me.gbBluetooth.Controls.Add(Me.lblName)
        Me.gbBluetooth.Controls.Add(Me.cmbPower)
        Me.gbBluetooth.Controls.Add(Me.txtUuid)
        Me.gbBluetooth.Controls.Add(Me.txtName)
        Me.gbBluetooth.Location = New System.Drawing.Point(0, 0)
        Me.gbBluetooth.Name = "gbBluetooth"
        Me.gbBluetooth.Size = New System.Drawing.Size(302, 295)
        Me.gbBluetooth.TabIndex = 8
        Me.gbBluetooth.TabStop = False
        '
        'chkSleep
        '
        Me.chkSleep.AutoSize = True
        Me.chkSleep.Location = New System.Drawing.Point(148, 218)
        Me.chkSleep.Name = "chkSleep"
        Me.chkSleep.Size = New System.Drawing.Size(103, 17)
        Me.chkSleep.TabIndex = 40
        Me.chkSleep.Text = "Uśpij urządzenie"
        Me.chkSleep.UseVisualStyleBackColor = True
        '
        'chkLed
        '
        Me.chkLed.AutoSize = True
        Me.chkLed.Location = New System.Drawing.Point(148, 176)
        Me.chkLed.Name = "chkLed"
        Me.chkLed.Size = New System.Drawing.Size(87, 17)
        Me.chkLed.TabIndex = 39
        Me.chkLed.Text = "Wyłącz LED"
        Me.chkLed.UseVisualStyleBackColor = True
        '
        'cmbAdv
        '
        Me.cmbAdv.FormattingEnabled = True
        Me.cmbAdv.Items.AddRange(New Object() {"0.32 sek.", "0.64 sek.", "1.28 sek.", "2.56 sek.", "5.12 sek.", "10.24 sek."})
        Me.cmbAdv.Location = New System.Drawing.Point(34, 214)
        Me.cmbAdv.Name = "cmbAdv"
        Me.cmbAdv.Size = New System.Drawing.Size(89, 21)
        Me.cmbAdv.TabIndex = 38
        '
        'lblAdv
        '
        Me.lblAdv.AutoSize = True
        Me.lblAdv.Location = New System.Drawing.Point(31, 139)
        Me.lblAdv.Name = "lblAdv"
        Me.lblAdv.Size = New System.Drawing.Size(75, 13)
        Me.lblAdv.TabIndex = 37
        Me.lblAdv.Text = "Rozgłaszanie:"
        '
        'clbAdv
        '
        Me.clbAdv.FormattingEnabled = True
        Me.clbAdv.Items.AddRange(New Object() {"Kanał 37", "Kanał 38", "Kanał 39"})
        Me.clbAdv.Location = New System.Drawing.Point(34, 155)
        Me.clbAdv.Name = "clbAdv"
        Me.clbAdv.Size = New System.Drawing.Size(90, 49)
        Me.clbAdv.TabIndex = 36
        '
        'chkEco
        '
        Me.chkEco.AutoSize = True
        Me.chkEco.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkEco.Location = New System.Drawing.Point(148, 155)
        Me.chkEco.Name = "chkEco"
        Me.chkEco.Size = New System.Drawing.Size(131, 17)
        Me.chkEco.TabIndex = 17
        Me.chkEco.Text = "Tryb rozgłaszania Eco"
        Me.chkEco.UseVisualStyleBackColor = True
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
        'lblUuid
        '
        Me.lblUuid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblUuid.ForeColor = System.Drawing.Color.Black
        Me.lblUuid.Location = New System.Drawing.Point(4, 104)
        Me.lblUuid.Name = "lblUuid"
        Me.lblUuid.Size = New System.Drawing.Size(120, 13)
        Me.lblUuid.TabIndex = 15
        Me.lblUuid.Text = "Identyfikator UUID:"
        Me.lblUuid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPower
        '
        Me.lblPower.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPower.ForeColor = System.Drawing.Color.Black
        Me.lblPower.Location = New System.Drawing.Point(4, 69)
        Me.lblPower.Name = "lblPower"
        Me.lblPower.Size = New System.Drawing.Size(120, 13)
        Me.lblPower.TabIndex = 14
        Me.lblPower.Text = "Moc nadajnika:"
        Me.lblPower.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Black
        Me.lblName.Location = New System.Drawing.Point(4, 34)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(120, 13)
        Me.lblName.TabIndex = 13
        Me.lblName.Text = "Nazwa:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbPower
        '
        Me.cmbPower.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmbPower.FormattingEnabled = True
        Me.cmbPower.Items.AddRange(New Object() {"+8 dBm  (zasięg 100%)", "+6 dBm  (zasięg 80%)", "+2 dBm  (zasięg 50%)", "-2 dBm  (zasięg 33%)", "-4 dBm  (zasięg 25%)", "-10 dBm  (zasięg 12.5%)", "-14 dBm  (zasięg 10%)", "-18 dBm  (zasięg 5%)"})
        Me.cmbPower.Location = New System.Drawing.Point(124, 66)
        Me.cmbPower.Name = "cmbPower"
        Me.cmbPower.Size = New System.Drawing.Size(140, 21)
        Me.cmbPower.TabIndex = 12
        '
        'txtUuid
        '
        Me.txtUuid.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtUuid.Location = New System.Drawing.Point(124, 101)
        Me.txtUuid.MaxLength = 16
        Me.txtUuid.Name = "txtUuid"
        Me.txtUuid.Size = New System.Drawing.Size(140, 20)
        Me.txtUuid.TabIndex = 11
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtName.Location = New System.Drawing.Point(124, 32)
        Me.txtName.MaxLength = 16
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(140, 20)
        Me.txtName.TabIndex = 10
        '
        'chkLedScan
        '
        Me.chkLedScan.AutoSize = True
        Me.chkLedScan.Location = New System.Drawing.Point(148, 197)
        Me.chkLedScan.Name = "chkLedScan"
        Me.chkLedScan.Size = New System.Drawing.Size(127, 17)
        Me.chkLedScan.TabIndex = 41
        Me.chkLedScan.Text = "LED #2 - skanowane"
        Me.chkLedScan.UseVisualStyleBackColor = True
        '
        'ucBluetooth
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbBluetooth)
        Me.Name = "ucBluetooth"
        Me.Size = New System.Drawing.Size(302, 295)
        Me.gbBluetooth.ResumeLayout(False)
        Me.gbBluetooth.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbBluetooth As System.Windows.Forms.GroupBox
    Friend WithEvents chkEco As System.Windows.Forms.CheckBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents lblUuid As System.Windows.Forms.Label
    Friend WithEvents lblPower As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents cmbPower As System.Windows.Forms.ComboBox
    Friend WithEvents txtUuid As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblAdv As System.Windows.Forms.Label
    Friend WithEvents clbAdv As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmbAdv As System.Windows.Forms.ComboBox
    Friend WithEvents chkLed As System.Windows.Forms.CheckBox
    Friend WithEvents chkSleep As System.Windows.Forms.CheckBox
    Friend WithEvents chkLedScan As System.Windows.Forms.CheckBox

End Class
