<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDevice
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDevice))
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblAddr = New System.Windows.Forms.Label()
        Me.pnlLine = New System.Windows.Forms.Panel()
        Me.imlDevIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.imlValueIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.picDevIcon = New System.Windows.Forms.PictureBox()
        Me.iml25x24 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.picDevIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblName.Location = New System.Drawing.Point(60, 8)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(151, 18)
        Me.lblName.TabIndex = 5
        Me.lblName.Text = "Mireza_35646D1234"
        '
        'lblAddr
        '
        Me.lblAddr.AutoSize = True
        Me.lblAddr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAddr.Location = New System.Drawing.Point(60, 32)
        Me.lblAddr.Name = "lblAddr"
        Me.lblAddr.Size = New System.Drawing.Size(107, 16)
        Me.lblAddr.TabIndex = 6
        Me.lblAddr.Text = "00:01:02:03:04:05"
        '
        'pnlLine
        '
        Me.pnlLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlLine.Location = New System.Drawing.Point(6, 55)
        Me.pnlLine.Name = "pnlLine"
        Me.pnlLine.Size = New System.Drawing.Size(86, 1)
        Me.pnlLine.TabIndex = 10
        '
        'imlDevIcons
        '
        Me.imlDevIcons.ImageStream = CType(resources.GetObject("imlDevIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlDevIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlDevIcons.Images.SetKeyName(0, "dev_0")
        Me.imlDevIcons.Images.SetKeyName(1, "dev_80")
        Me.imlDevIcons.Images.SetKeyName(2, "dev_82")
        Me.imlDevIcons.Images.SetKeyName(3, "dev_83")
        Me.imlDevIcons.Images.SetKeyName(4, "dev_84")
        Me.imlDevIcons.Images.SetKeyName(5, "dev_88")
        Me.imlDevIcons.Images.SetKeyName(6, "dev_91")
        Me.imlDevIcons.Images.SetKeyName(7, "dev_92")
        Me.imlDevIcons.Images.SetKeyName(8, "dev_93")
        Me.imlDevIcons.Images.SetKeyName(9, "dev_94")
        Me.imlDevIcons.Images.SetKeyName(10, "dev_96")
        Me.imlDevIcons.Images.SetKeyName(11, "dev_a0")
        Me.imlDevIcons.Images.SetKeyName(12, "dev_a1")
        Me.imlDevIcons.Images.SetKeyName(13, "dev_a2")
        Me.imlDevIcons.Images.SetKeyName(14, "dev_b2")
        Me.imlDevIcons.Images.SetKeyName(15, "dev_b3")
        Me.imlDevIcons.Images.SetKeyName(16, "dev_b4")
        Me.imlDevIcons.Images.SetKeyName(17, "dev_c0")
        Me.imlDevIcons.Images.SetKeyName(18, "dev_c1")
        Me.imlDevIcons.Images.SetKeyName(19, "folder")
        Me.imlDevIcons.Images.SetKeyName(20, "deve_80")
        Me.imlDevIcons.Images.SetKeyName(21, "deve_82")
        Me.imlDevIcons.Images.SetKeyName(22, "deve_83")
        Me.imlDevIcons.Images.SetKeyName(23, "deve_84")
        Me.imlDevIcons.Images.SetKeyName(24, "deve_88")
        Me.imlDevIcons.Images.SetKeyName(25, "deve_91")
        Me.imlDevIcons.Images.SetKeyName(26, "deve_92")
        Me.imlDevIcons.Images.SetKeyName(27, "deve_93")
        Me.imlDevIcons.Images.SetKeyName(28, "deve_94")
        Me.imlDevIcons.Images.SetKeyName(29, "deve_a2")
        Me.imlDevIcons.Images.SetKeyName(30, "deve_b4")
        Me.imlDevIcons.Images.SetKeyName(31, "dev_b5")
        Me.imlDevIcons.Images.SetKeyName(32, "dev_b6")
        Me.imlDevIcons.Images.SetKeyName(33, "dev_b1")
        Me.imlDevIcons.Images.SetKeyName(34, "dev_b7")
        Me.imlDevIcons.Images.SetKeyName(35, "deve_95")
        Me.imlDevIcons.Images.SetKeyName(36, "dev_95")
        Me.imlDevIcons.Images.SetKeyName(37, "dev_89")
        Me.imlDevIcons.Images.SetKeyName(38, "dev_9a")
        Me.imlDevIcons.Images.SetKeyName(39, "deve_9a")
        Me.imlDevIcons.Images.SetKeyName(40, "dev_9b")
        Me.imlDevIcons.Images.SetKeyName(41, "deve_9b")
        Me.imlDevIcons.Images.SetKeyName(42, "dev_9d")
        Me.imlDevIcons.Images.SetKeyName(43, "dev_9c")
        Me.imlDevIcons.Images.SetKeyName(44, "dev_9e")
        Me.imlDevIcons.Images.SetKeyName(45, "dev_98")
        Me.imlDevIcons.Images.SetKeyName(46, "dev_81")
        '
        'imlValueIcons
        '
        Me.imlValueIcons.ImageStream = CType(resources.GetObject("imlValueIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlValueIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlValueIcons.Images.SetKeyName(0, "rssi")
        Me.imlValueIcons.Images.SetKeyName(1, "batt")
        Me.imlValueIcons.Images.SetKeyName(2, "temp1")
        Me.imlValueIcons.Images.SetKeyName(3, "temp2")
        Me.imlValueIcons.Images.SetKeyName(4, "xyz1")
        Me.imlValueIcons.Images.SetKeyName(5, "xyz2")
        Me.imlValueIcons.Images.SetKeyName(6, "bed")
        Me.imlValueIcons.Images.SetKeyName(7, "timer")
        Me.imlValueIcons.Images.SetKeyName(8, "higro2")
        Me.imlValueIcons.Images.SetKeyName(9, "higro1")
        Me.imlValueIcons.Images.SetKeyName(10, "inp1")
        Me.imlValueIcons.Images.SetKeyName(11, "inp2")
        Me.imlValueIcons.Images.SetKeyName(12, "mag1")
        Me.imlValueIcons.Images.SetKeyName(13, "mag3")
        Me.imlValueIcons.Images.SetKeyName(14, "mag2")
        Me.imlValueIcons.Images.SetKeyName(15, "out.png")
        Me.imlValueIcons.Images.SetKeyName(16, "counter")
        Me.imlValueIcons.Images.SetKeyName(17, "power")
        Me.imlValueIcons.Images.SetKeyName(18, "watering")
        Me.imlValueIcons.Images.SetKeyName(19, "chip")
        Me.imlValueIcons.Images.SetKeyName(20, "car")
        Me.imlValueIcons.Images.SetKeyName(21, "thermocoupe1")
        Me.imlValueIcons.Images.SetKeyName(22, "thermocoupe2")
        Me.imlValueIcons.Images.SetKeyName(23, "pressure1")
        Me.imlValueIcons.Images.SetKeyName(24, "pressure2")
        '
        'picDevIcon
        '
        Me.picDevIcon.Location = New System.Drawing.Point(4, 4)
        Me.picDevIcon.Name = "picDevIcon"
        Me.picDevIcon.Size = New System.Drawing.Size(48, 48)
        Me.picDevIcon.TabIndex = 4
        Me.picDevIcon.TabStop = False
        '
        'iml25x24
        '
        Me.iml25x24.ImageStream = CType(resources.GetObject("iml25x24.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.iml25x24.TransparentColor = System.Drawing.Color.Transparent
        Me.iml25x24.Images.SetKeyName(0, "counter")
        Me.iml25x24.Images.SetKeyName(1, "in1")
        Me.iml25x24.Images.SetKeyName(2, "in2")
        Me.iml25x24.Images.SetKeyName(3, "out")
        Me.iml25x24.Images.SetKeyName(4, "xyz1")
        Me.iml25x24.Images.SetKeyName(5, "xyz2")
        '
        'ucDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlLine)
        Me.Controls.Add(Me.lblAddr)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.picDevIcon)
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Name = "ucDevice"
        Me.Size = New System.Drawing.Size(600, 56)
        CType(Me.picDevIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picDevIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblAddr As System.Windows.Forms.Label
    Friend WithEvents lblRssi As System.Windows.Forms.Label
    Friend WithEvents pnlLine As System.Windows.Forms.Panel
    Friend WithEvents imlDevIcons As System.Windows.Forms.ImageList
    Friend WithEvents imlValueIcons As System.Windows.Forms.ImageList
    Friend WithEvents iml25x24 As System.Windows.Forms.ImageList

End Class
