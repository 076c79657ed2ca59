<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFirmware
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucFirmware))
        Me.gbFirmware = New System.Windows.Forms.GroupBox()
        Me.picBtnFile = New System.Windows.Forms.PictureBox()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.ofdFirmware = New System.Windows.Forms.OpenFileDialog()
        Me.gbFirmware.SuspendLayout()
        CType(Me.picBtnFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbFirmware
        '
        Me.gbFirmware.Controls.Add(Me.picBtnFile)
        Me.gbFirmware.Controls.Add(Me.txtFile)
        Me.gbFirmware.Controls.Add(Me.txtDesc)
        Me.gbFirmware.Controls.Add(Me.lblDesc)
        Me.gbFirmware.Controls.Add(Me.lblFile)
        Me.gbFirmware.Controls.Add(Me.btnWrite)
        Me.gbFirmware.Location = New System.Drawing.Point(0, 0)
        Me.gbFirmware.Name = "gbFirmware"
        Me.gbFirmware.Size = New System.Drawing.Size(302, 195)
        Me.gbFirmware.TabIndex = 12
        Me.gbFirmware.TabStop = False
        '
        'picBtnFile
        '
        Me.picBtnFile.Image = CType(resources.GetObject("picBtnFile.Image"), System.Drawing.Image)
        Me.picBtnFile.Location = New System.Drawing.Point(265, 104)
        Me.picBtnFile.Name = "picBtnFile"
        Me.picBtnFile.Size = New System.Drawing.Size(15, 17)
        Me.picBtnFile.TabIndex = 0
        Me.picBtnFile.TabStop = False
        '
        'txtFile
        '
        Me.txtFile.BackColor = System.Drawing.Color.White
        Me.txtFile.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtFile.Location = New System.Drawing.Point(20, 102)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.txtFile.Size = New System.Drawing.Size(262, 21)
        Me.txtFile.TabIndex = 25
        '
        'txtDesc
        '
        Me.txtDesc.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtDesc.Location = New System.Drawing.Point(20, 47)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ReadOnly = True
        Me.txtDesc.Size = New System.Drawing.Size(262, 21)
        Me.txtDesc.TabIndex = 24
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDesc.Location = New System.Drawing.Point(17, 31)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(121, 13)
        Me.lblDesc.TabIndex = 23
        Me.lblDesc.Text = "Firmware w urządzeniu:"
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblFile.Location = New System.Drawing.Point(17, 86)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(116, 13)
        Me.lblFile.TabIndex = 21
        Me.lblFile.Text = "Plik z nowym firmware:"
        '
        'btnWrite
        '
        Me.btnWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnWrite.Location = New System.Drawing.Point(20, 154)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnWrite.TabIndex = 18
        Me.btnWrite.Text = "Zaprogramuj urządzenie"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'ofdFirmware
        '
        Me.ofdFirmware.FileName = "OpenFileDialog1"
        '
        'ucFirmware
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbFirmware)
        Me.Name = "ucFirmware"
        Me.Size = New System.Drawing.Size(302, 198)
        Me.gbFirmware.ResumeLayout(False)
        Me.gbFirmware.PerformLayout()
        CType(Me.picBtnFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbFirmware As System.Windows.Forms.GroupBox
    Friend WithEvents picBtnFile As System.Windows.Forms.PictureBox
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents ofdFirmware As System.Windows.Forms.OpenFileDialog

End Class
