<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAccMag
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
        Me.gbAcc2 = New System.Windows.Forms.GroupBox()
        Me.lblSensitivity = New System.Windows.Forms.Label()
        Me.tbSensitivity = New System.Windows.Forms.TrackBar()
        Me.lblFreq = New System.Windows.Forms.Label()
        Me.cmbFreq = New System.Windows.Forms.ComboBox()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.gbAcc2.SuspendLayout()
        CType(Me.tbSensitivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbAcc2
        '
        Me.gbAcc2.Controls.Add(Me.lblSensitivity)
        Me.gbAcc2.Controls.Add(Me.tbSensitivity)
        Me.gbAcc2.Controls.Add(Me.lblFreq)
        Me.gbAcc2.Controls.Add(Me.cmbFreq)
        Me.gbAcc2.Controls.Add(Me.btnWrite)
        Me.gbAcc2.Location = New System.Drawing.Point(3, 3)
        Me.gbAcc2.Name = "gbAcc2"
        Me.gbAcc2.Size = New System.Drawing.Size(302, 254)
        Me.gbAcc2.TabIndex = 41
        Me.gbAcc2.TabStop = False
        '
        'lblSensitivity
        '
        Me.lblSensitivity.Location = New System.Drawing.Point(94, 35)
        Me.lblSensitivity.Name = "lblSensitivity"
        Me.lblSensitivity.Size = New System.Drawing.Size(132, 24)
        Me.lblSensitivity.TabIndex = 40
        Me.lblSensitivity.Text = "Czułość 5%"
        Me.lblSensitivity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbSensitivity
        '
        Me.tbSensitivity.Location = New System.Drawing.Point(25, 56)
        Me.tbSensitivity.Maximum = 8
        Me.tbSensitivity.Minimum = 1
        Me.tbSensitivity.Name = "tbSensitivity"
        Me.tbSensitivity.Size = New System.Drawing.Size(259, 45)
        Me.tbSensitivity.TabIndex = 39
        Me.tbSensitivity.Value = 1
        '
        'lblFreq
        '
        Me.lblFreq.AutoSize = True
        Me.lblFreq.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblFreq.ForeColor = System.Drawing.Color.Black
        Me.lblFreq.Location = New System.Drawing.Point(44, 146)
        Me.lblFreq.Name = "lblFreq"
        Me.lblFreq.Size = New System.Drawing.Size(72, 13)
        Me.lblFreq.TabIndex = 38
        Me.lblFreq.Text = "Częstotliwość"
        Me.lblFreq.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbFreq
        '
        Me.cmbFreq.FormattingEnabled = True
        Me.cmbFreq.Items.AddRange(New Object() {"25 Hz", "12. 5Hz", "6.75 Hz", "3.38 Hz", "1.69 Hz", "0.84 Hz"})
        Me.cmbFreq.Location = New System.Drawing.Point(122, 143)
        Me.cmbFreq.Name = "cmbFreq"
        Me.cmbFreq.Size = New System.Drawing.Size(87, 21)
        Me.cmbFreq.TabIndex = 36
        '
        'btnWrite
        '
        Me.btnWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnWrite.Location = New System.Drawing.Point(20, 213)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnWrite.TabIndex = 18
        Me.btnWrite.Text = "Zapisz"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'ucAccMag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbAcc2)
        Me.Name = "ucAccMag"
        Me.Size = New System.Drawing.Size(308, 260)
        Me.gbAcc2.ResumeLayout(False)
        Me.gbAcc2.PerformLayout()
        CType(Me.tbSensitivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbAcc2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSensitivity As System.Windows.Forms.Label
    Friend WithEvents tbSensitivity As System.Windows.Forms.TrackBar
    Friend WithEvents lblFreq As System.Windows.Forms.Label
    Friend WithEvents cmbFreq As System.Windows.Forms.ComboBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button
End Class
