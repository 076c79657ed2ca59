<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDemoNav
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
        Me.gbOut = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblData = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMagZ = New System.Windows.Forms.Label()
        Me.lblMagY = New System.Windows.Forms.Label()
        Me.lblMagX = New System.Windows.Forms.Label()
        Me.lblAccZ = New System.Windows.Forms.Label()
        Me.lblAccY = New System.Windows.Forms.Label()
        Me.lblAccX = New System.Windows.Forms.Label()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.gbOut.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbOut
        '
        Me.gbOut.Controls.Add(Me.Label7)
        Me.gbOut.Controls.Add(Me.Label6)
        Me.gbOut.Controls.Add(Me.lblData)
        Me.gbOut.Controls.Add(Me.Label5)
        Me.gbOut.Controls.Add(Me.Label4)
        Me.gbOut.Controls.Add(Me.Label3)
        Me.gbOut.Controls.Add(Me.Label2)
        Me.gbOut.Controls.Add(Me.Label1)
        Me.gbOut.Controls.Add(Me.lblMagZ)
        Me.gbOut.Controls.Add(Me.lblMagY)
        Me.gbOut.Controls.Add(Me.lblMagX)
        Me.gbOut.Controls.Add(Me.lblAccZ)
        Me.gbOut.Controls.Add(Me.lblAccY)
        Me.gbOut.Controls.Add(Me.lblAccX)
        Me.gbOut.Controls.Add(Me.btnStart)
        Me.gbOut.Location = New System.Drawing.Point(0, 2)
        Me.gbOut.Name = "gbOut"
        Me.gbOut.Size = New System.Drawing.Size(302, 295)
        Me.gbOut.TabIndex = 15
        Me.gbOut.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(34, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 16)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "Data:"
        '
        'lblData
        '
        Me.lblData.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblData.Location = New System.Drawing.Point(34, 49)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(239, 17)
        Me.lblData.TabIndex = 31
        Me.lblData.Text = "00"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(86, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 18)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Acc [g]"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(172, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 18)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Mag [mT]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(47, 183)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 18)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Z:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(46, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 18)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Y:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(46, 115)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 18)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "X:"
        '
        'lblMagZ
        '
        Me.lblMagZ.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMagZ.Location = New System.Drawing.Point(172, 182)
        Me.lblMagZ.Name = "lblMagZ"
        Me.lblMagZ.Size = New System.Drawing.Size(92, 23)
        Me.lblMagZ.TabIndex = 25
        Me.lblMagZ.Text = "0"
        Me.lblMagZ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMagY
        '
        Me.lblMagY.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMagY.Location = New System.Drawing.Point(172, 147)
        Me.lblMagY.Name = "lblMagY"
        Me.lblMagY.Size = New System.Drawing.Size(92, 23)
        Me.lblMagY.TabIndex = 24
        Me.lblMagY.Text = "0"
        Me.lblMagY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMagX
        '
        Me.lblMagX.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMagX.Location = New System.Drawing.Point(172, 115)
        Me.lblMagX.Name = "lblMagX"
        Me.lblMagX.Size = New System.Drawing.Size(92, 23)
        Me.lblMagX.TabIndex = 23
        Me.lblMagX.Text = "0"
        Me.lblMagX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAccZ
        '
        Me.lblAccZ.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAccZ.Location = New System.Drawing.Point(86, 182)
        Me.lblAccZ.Name = "lblAccZ"
        Me.lblAccZ.Size = New System.Drawing.Size(66, 23)
        Me.lblAccZ.TabIndex = 22
        Me.lblAccZ.Text = "0"
        Me.lblAccZ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAccY
        '
        Me.lblAccY.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAccY.Location = New System.Drawing.Point(86, 147)
        Me.lblAccY.Name = "lblAccY"
        Me.lblAccY.Size = New System.Drawing.Size(66, 23)
        Me.lblAccY.TabIndex = 21
        Me.lblAccY.Text = "0"
        Me.lblAccY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAccX
        '
        Me.lblAccX.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAccX.Location = New System.Drawing.Point(86, 115)
        Me.lblAccX.Name = "lblAccX"
        Me.lblAccX.Size = New System.Drawing.Size(66, 23)
        Me.lblAccX.TabIndex = 20
        Me.lblAccX.Text = "0"
        Me.lblAccX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnStart
        '
        Me.btnStart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnStart.Location = New System.Drawing.Point(20, 254)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(262, 26)
        Me.btnStart.TabIndex = 19
        Me.btnStart.Text = "Start"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(40, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "Label7"
        '
        'ucDemoNav
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbOut)
        Me.Name = "ucDemoNav"
        Me.Size = New System.Drawing.Size(302, 298)
        Me.gbOut.ResumeLayout(False)
        Me.gbOut.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbOut As System.Windows.Forms.GroupBox
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents lblAccX As System.Windows.Forms.Label
    Friend WithEvents lblMagZ As System.Windows.Forms.Label
    Friend WithEvents lblMagY As System.Windows.Forms.Label
    Friend WithEvents lblMagX As System.Windows.Forms.Label
    Friend WithEvents lblAccZ As System.Windows.Forms.Label
    Friend WithEvents lblAccY As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label

End Class
