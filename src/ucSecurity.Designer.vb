<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSecurity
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
        Me.gbSecurity = New System.Windows.Forms.GroupBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.chkEeprom = New System.Windows.Forms.CheckBox()
        Me.chkPswd = New System.Windows.Forms.CheckBox()
        Me.chkMac = New System.Windows.Forms.CheckBox()
        Me.lblPswd = New System.Windows.Forms.Label()
        Me.txtPswd = New System.Windows.Forms.TextBox()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.gbSecurity.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSecurity
        '
        Me.gbSecurity.Controls.Add(Me.lblWarning)
        Me.gbSecurity.Controls.Add(Me.chkEeprom)
        Me.gbSecurity.Controls.Add(Me.chkPswd)
        Me.gbSecurity.Controls.Add(Me.chkMac)
        Me.gbSecurity.Controls.Add(Me.lblPswd)
        Me.gbSecurity.Controls.Add(Me.txtPswd)
        Me.gbSecurity.Controls.Add(Me.btnWrite)
        Me.gbSecurity.Location = New System.Drawing.Point(0, 0)
        Me.gbSecurity.Name = "gbSecurity"
        Me.gbSecurity.Size = New System.Drawing.Size(302, 295)
        Me.gbSecurity.TabIndex = 9
        Me.gbSecurity.TabStop = False
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWarning.Location = New System.Drawing.Point(17, 177)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(261, 58)
        Me.lblWarning.TabIndex = 23
        Me.lblWarning.Text = "Ostrzeżenie !"
        '
        'chkEeprom
        '
        Me.chkEeprom.AutoSize = True
        Me.chkEeprom.Location = New System.Drawing.Point(20, 148)
        Me.chkEeprom.Name = "chkEeprom"
        Me.chkEeprom.Size = New System.Drawing.Size(112, 17)
        Me.chkEeprom.TabIndex = 22
        Me.chkEeprom.Text = "Hasło będzie prze"
        Me.chkEeprom.UseVisualStyleBackColor = True
        '
        'chkPswd
        '
        Me.chkPswd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkPswd.Location = New System.Drawing.Point(20, 60)
        Me.chkPswd.Name = "chkPswd"
        Me.chkPswd.Size = New System.Drawing.Size(259, 24)
        Me.chkPswd.TabIndex = 21
        Me.chkPswd.Text = "Połącznie będzie wymagało podania hasła"
        Me.chkPswd.UseVisualStyleBackColor = True
        '
        'chkMac
        '
        Me.chkMac.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkMac.Location = New System.Drawing.Point(20, 32)
        Me.chkMac.Name = "chkMac"
        Me.chkMac.Size = New System.Drawing.Size(259, 24)
        Me.chkMac.TabIndex = 20
        Me.chkMac.Text = "Połączenie mozliwe tylko z tego komputera"
        Me.chkMac.UseVisualStyleBackColor = True
        '
        'lblPswd
        '
        Me.lblPswd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblPswd.ForeColor = System.Drawing.Color.Black
        Me.lblPswd.Location = New System.Drawing.Point(4, 105)
        Me.lblPswd.Name = "lblPswd"
        Me.lblPswd.Size = New System.Drawing.Size(120, 13)
        Me.lblPswd.TabIndex = 19
        Me.lblPswd.Text = "Hasło:"
        Me.lblPswd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPswd
        '
        Me.txtPswd.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtPswd.Location = New System.Drawing.Point(124, 102)
        Me.txtPswd.MaxLength = 16
        Me.txtPswd.Name = "txtPswd"
        Me.txtPswd.Size = New System.Drawing.Size(140, 20)
        Me.txtPswd.TabIndex = 18
        '
        'btnWrite
        '
        Me.btnWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnWrite.Location = New System.Drawing.Point(20, 254)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnWrite.TabIndex = 17
        Me.btnWrite.Text = "Zapisz"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'ucSecurity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbSecurity)
        Me.Name = "ucSecurity"
        Me.Size = New System.Drawing.Size(302, 298)
        Me.gbSecurity.ResumeLayout(False)
        Me.gbSecurity.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbSecurity As System.Windows.Forms.GroupBox
    Friend WithEvents chkPswd As System.Windows.Forms.CheckBox
    Friend WithEvents chkMac As System.Windows.Forms.CheckBox
    Friend WithEvents lblPswd As System.Windows.Forms.Label
    Friend WithEvents txtPswd As System.Windows.Forms.TextBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents chkEeprom As System.Windows.Forms.CheckBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label

End Class
