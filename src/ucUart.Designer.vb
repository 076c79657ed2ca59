<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucUart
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
        Me.gbUart = New System.Windows.Forms.GroupBox()
        Me.lblMode = New System.Windows.Forms.Label()
        Me.cmbMode = New System.Windows.Forms.ComboBox()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.lblChar = New System.Windows.Forms.Label()
        Me.txtChar = New System.Windows.Forms.TextBox()
        Me.cmbTime = New System.Windows.Forms.ComboBox()
        Me.lblFrame = New System.Windows.Forms.Label()
        Me.lblSpeed = New System.Windows.Forms.Label()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.cmbFrame = New System.Windows.Forms.ComboBox()
        Me.cmbSpeed = New System.Windows.Forms.ComboBox()
        Me.gbUart.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbUart
        '
        Me.gbUart.Controls.Add(Me.lblMode)
        Me.gbUart.Controls.Add(Me.cmbMode)
        Me.gbUart.Controls.Add(Me.lblTime)
        Me.gbUart.Controls.Add(Me.lblChar)
        Me.gbUart.Controls.Add(Me.txtChar)
        Me.gbUart.Controls.Add(Me.cmbTime)
        Me.gbUart.Controls.Add(Me.lblFrame)
        Me.gbUart.Controls.Add(Me.lblSpeed)
        Me.gbUart.Controls.Add(Me.btnWrite)
        Me.gbUart.Controls.Add(Me.cmbFrame)
        Me.gbUart.Controls.Add(Me.cmbSpeed)
        Me.gbUart.Location = New System.Drawing.Point(0, 0)
        Me.gbUart.Name = "gbUart"
        Me.gbUart.Size = New System.Drawing.Size(302, 295)
        Me.gbUart.TabIndex = 30
        Me.gbUart.TabStop = False
        '
        'lblMode
        '
        Me.lblMode.Location = New System.Drawing.Point(40, 201)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(90, 13)
        Me.lblMode.TabIndex = 50
        Me.lblMode.Text = "Tryb pracy:"
        Me.lblMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbMode
        '
        Me.cmbMode.FormattingEnabled = True
        Me.cmbMode.Items.AddRange(New Object() {"Master & Slave", "Slave"})
        Me.cmbMode.Location = New System.Drawing.Point(134, 198)
        Me.cmbMode.Name = "cmbMode"
        Me.cmbMode.Size = New System.Drawing.Size(128, 21)
        Me.cmbMode.TabIndex = 49
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.Location = New System.Drawing.Point(32, 112)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(145, 13)
        Me.lblTime.TabIndex = 48
        Me.lblTime.Text = "Czas kompletowania danych:"
        '
        'lblChar
        '
        Me.lblChar.Location = New System.Drawing.Point(6, 149)
        Me.lblChar.Name = "lblChar"
        Me.lblChar.Size = New System.Drawing.Size(222, 13)
        Me.lblChar.TabIndex = 47
        Me.lblChar.Text = "Znak powodujący wysłanie danych: 0x"
        Me.lblChar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtChar
        '
        Me.txtChar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtChar.Location = New System.Drawing.Point(228, 146)
        Me.txtChar.MaxLength = 2
        Me.txtChar.Name = "txtChar"
        Me.txtChar.Size = New System.Drawing.Size(35, 20)
        Me.txtChar.TabIndex = 46
        '
        'cmbTime
        '
        Me.cmbTime.FormattingEnabled = True
        Me.cmbTime.Items.AddRange(New Object() {"0.01 sek.", "0.02 sek.", "0.05 sek.", "0.1 sek.", "0.2 sek.", "0.5 sek.", "1 sek.", "2 sek", "5 sek", "10 sek."})
        Me.cmbTime.Location = New System.Drawing.Point(181, 109)
        Me.cmbTime.Name = "cmbTime"
        Me.cmbTime.Size = New System.Drawing.Size(81, 21)
        Me.cmbTime.TabIndex = 27
        '
        'lblFrame
        '
        Me.lblFrame.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblFrame.ForeColor = System.Drawing.Color.Black
        Me.lblFrame.Location = New System.Drawing.Point(2, 77)
        Me.lblFrame.Name = "lblFrame"
        Me.lblFrame.Size = New System.Drawing.Size(120, 13)
        Me.lblFrame.TabIndex = 26
        Me.lblFrame.Text = "Format ramki:"
        Me.lblFrame.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSpeed
        '
        Me.lblSpeed.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSpeed.ForeColor = System.Drawing.Color.Black
        Me.lblSpeed.Location = New System.Drawing.Point(2, 43)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.Size = New System.Drawing.Size(120, 13)
        Me.lblSpeed.TabIndex = 25
        Me.lblSpeed.Text = "Prędkość:"
        Me.lblSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'cmbFrame
        '
        Me.cmbFrame.FormattingEnabled = True
        Me.cmbFrame.Items.AddRange(New Object() {"8N1", "8N2", "8E1", "8E2", "8O1", "8O2"})
        Me.cmbFrame.Location = New System.Drawing.Point(122, 74)
        Me.cmbFrame.Name = "cmbFrame"
        Me.cmbFrame.Size = New System.Drawing.Size(140, 21)
        Me.cmbFrame.TabIndex = 15
        '
        'cmbSpeed
        '
        Me.cmbSpeed.FormattingEnabled = True
        Me.cmbSpeed.Items.AddRange(New Object() {"2400 bps", "9600 bps", "19200 bps", "38400 bps", "57600 bps", "115200 bps", "230400 bps", "460800 bps", "921600 bps", "1382400 bps", "1843200 bps", "2764800 bps", "3686400 bps"})
        Me.cmbSpeed.Location = New System.Drawing.Point(122, 40)
        Me.cmbSpeed.Name = "cmbSpeed"
        Me.cmbSpeed.Size = New System.Drawing.Size(140, 21)
        Me.cmbSpeed.TabIndex = 14
        '
        'ucUart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbUart)
        Me.Name = "ucUart"
        Me.Size = New System.Drawing.Size(302, 295)
        Me.gbUart.ResumeLayout(False)
        Me.gbUart.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbUart As System.Windows.Forms.GroupBox
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents cmbMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblChar As System.Windows.Forms.Label
    Friend WithEvents txtChar As System.Windows.Forms.TextBox
    Friend WithEvents cmbTime As System.Windows.Forms.ComboBox
    Friend WithEvents lblFrame As System.Windows.Forms.Label
    Friend WithEvents lblSpeed As System.Windows.Forms.Label
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents cmbFrame As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSpeed As System.Windows.Forms.ComboBox

End Class
