<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSensorAlarm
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
        Me.gbAcc2 = New System.Windows.Forms.GroupBox
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.rbPort = New System.Windows.Forms.RadioButton
        Me.chkGroupF = New System.Windows.Forms.CheckBox
        Me.chkGroupI = New System.Windows.Forms.CheckBox
        Me.chkGroupC = New System.Windows.Forms.CheckBox
        Me.chkGroupK = New System.Windows.Forms.CheckBox
        Me.chkGroupJ = New System.Windows.Forms.CheckBox
        Me.chkGroupH = New System.Windows.Forms.CheckBox
        Me.chkGroupB = New System.Windows.Forms.CheckBox
        Me.chkGroupG = New System.Windows.Forms.CheckBox
        Me.chkGroupE = New System.Windows.Forms.CheckBox
        Me.chkGroupD = New System.Windows.Forms.CheckBox
        Me.chkGroupA = New System.Windows.Forms.CheckBox
        Me.rbGroup = New System.Windows.Forms.RadioButton
        Me.btnWrite = New System.Windows.Forms.Button
        Me.gbAcc2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbAcc2
        '
        Me.gbAcc2.Controls.Add(Me.txtPort)
        Me.gbAcc2.Controls.Add(Me.rbPort)
        Me.gbAcc2.Controls.Add(Me.chkGroupF)
        Me.gbAcc2.Controls.Add(Me.chkGroupI)
        Me.gbAcc2.Controls.Add(Me.chkGroupC)
        Me.gbAcc2.Controls.Add(Me.chkGroupK)
        Me.gbAcc2.Controls.Add(Me.chkGroupJ)
        Me.gbAcc2.Controls.Add(Me.chkGroupH)
        Me.gbAcc2.Controls.Add(Me.chkGroupB)
        Me.gbAcc2.Controls.Add(Me.chkGroupG)
        Me.gbAcc2.Controls.Add(Me.chkGroupE)
        Me.gbAcc2.Controls.Add(Me.chkGroupD)
        Me.gbAcc2.Controls.Add(Me.chkGroupA)
        Me.gbAcc2.Controls.Add(Me.rbGroup)
        Me.gbAcc2.Controls.Add(Me.btnWrite)
        Me.gbAcc2.Location = New System.Drawing.Point(0, 0)
        Me.gbAcc2.Name = "gbAcc2"
        Me.gbAcc2.Size = New System.Drawing.Size(302, 295)
        Me.gbAcc2.TabIndex = 42
        Me.gbAcc2.TabStop = False
        '
        'txtPort
        '
        Me.txtPort.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtPort.Location = New System.Drawing.Point(180, 161)
        Me.txtPort.MaxLength = 4
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(67, 20)
        Me.txtPort.TabIndex = 76
        '
        'rbPort
        '
        Me.rbPort.AutoSize = True
        Me.rbPort.Location = New System.Drawing.Point(33, 161)
        Me.rbPort.Name = "rbPort"
        Me.rbPort.Size = New System.Drawing.Size(141, 17)
        Me.rbPort.TabIndex = 75
        Me.rbPort.TabStop = True
        Me.rbPort.Text = "Wysyłaj alarmy do portu:"
        Me.rbPort.UseVisualStyleBackColor = True
        '
        'chkGroupF
        '
        Me.chkGroupF.AutoSize = True
        Me.chkGroupF.Location = New System.Drawing.Point(228, 79)
        Me.chkGroupF.Name = "chkGroupF"
        Me.chkGroupF.Size = New System.Drawing.Size(32, 17)
        Me.chkGroupF.TabIndex = 74
        Me.chkGroupF.Text = "F"
        Me.chkGroupF.UseVisualStyleBackColor = True
        '
        'chkGroupI
        '
        Me.chkGroupI.AutoSize = True
        Me.chkGroupI.Location = New System.Drawing.Point(111, 102)
        Me.chkGroupI.Name = "chkGroupI"
        Me.chkGroupI.Size = New System.Drawing.Size(29, 17)
        Me.chkGroupI.TabIndex = 73
        Me.chkGroupI.Text = "I"
        Me.chkGroupI.UseVisualStyleBackColor = True
        '
        'chkGroupC
        '
        Me.chkGroupC.AutoSize = True
        Me.chkGroupC.Location = New System.Drawing.Point(111, 79)
        Me.chkGroupC.Name = "chkGroupC"
        Me.chkGroupC.Size = New System.Drawing.Size(33, 17)
        Me.chkGroupC.TabIndex = 72
        Me.chkGroupC.Text = "C"
        Me.chkGroupC.UseVisualStyleBackColor = True
        '
        'chkGroupK
        '
        Me.chkGroupK.AutoSize = True
        Me.chkGroupK.Location = New System.Drawing.Point(189, 102)
        Me.chkGroupK.Name = "chkGroupK"
        Me.chkGroupK.Size = New System.Drawing.Size(33, 17)
        Me.chkGroupK.TabIndex = 71
        Me.chkGroupK.Text = "K"
        Me.chkGroupK.UseVisualStyleBackColor = True
        '
        'chkGroupJ
        '
        Me.chkGroupJ.AutoSize = True
        Me.chkGroupJ.Location = New System.Drawing.Point(150, 102)
        Me.chkGroupJ.Name = "chkGroupJ"
        Me.chkGroupJ.Size = New System.Drawing.Size(31, 17)
        Me.chkGroupJ.TabIndex = 70
        Me.chkGroupJ.Text = "J"
        Me.chkGroupJ.UseVisualStyleBackColor = True
        '
        'chkGroupH
        '
        Me.chkGroupH.AutoSize = True
        Me.chkGroupH.Location = New System.Drawing.Point(72, 102)
        Me.chkGroupH.Name = "chkGroupH"
        Me.chkGroupH.Size = New System.Drawing.Size(34, 17)
        Me.chkGroupH.TabIndex = 69
        Me.chkGroupH.Text = "H"
        Me.chkGroupH.UseVisualStyleBackColor = True
        '
        'chkGroupB
        '
        Me.chkGroupB.AutoSize = True
        Me.chkGroupB.Location = New System.Drawing.Point(72, 79)
        Me.chkGroupB.Name = "chkGroupB"
        Me.chkGroupB.Size = New System.Drawing.Size(33, 17)
        Me.chkGroupB.TabIndex = 68
        Me.chkGroupB.Text = "B"
        Me.chkGroupB.UseVisualStyleBackColor = True
        '
        'chkGroupG
        '
        Me.chkGroupG.AutoSize = True
        Me.chkGroupG.Location = New System.Drawing.Point(33, 102)
        Me.chkGroupG.Name = "chkGroupG"
        Me.chkGroupG.Size = New System.Drawing.Size(34, 17)
        Me.chkGroupG.TabIndex = 67
        Me.chkGroupG.Text = "G"
        Me.chkGroupG.UseVisualStyleBackColor = True
        '
        'chkGroupE
        '
        Me.chkGroupE.AutoSize = True
        Me.chkGroupE.Location = New System.Drawing.Point(189, 79)
        Me.chkGroupE.Name = "chkGroupE"
        Me.chkGroupE.Size = New System.Drawing.Size(33, 17)
        Me.chkGroupE.TabIndex = 66
        Me.chkGroupE.Text = "E"
        Me.chkGroupE.UseVisualStyleBackColor = True
        '
        'chkGroupD
        '
        Me.chkGroupD.AutoSize = True
        Me.chkGroupD.Location = New System.Drawing.Point(150, 79)
        Me.chkGroupD.Name = "chkGroupD"
        Me.chkGroupD.Size = New System.Drawing.Size(34, 17)
        Me.chkGroupD.TabIndex = 65
        Me.chkGroupD.Text = "D"
        Me.chkGroupD.UseVisualStyleBackColor = True
        '
        'chkGroupA
        '
        Me.chkGroupA.AutoSize = True
        Me.chkGroupA.Location = New System.Drawing.Point(33, 79)
        Me.chkGroupA.Name = "chkGroupA"
        Me.chkGroupA.Size = New System.Drawing.Size(33, 17)
        Me.chkGroupA.TabIndex = 64
        Me.chkGroupA.Text = "A"
        Me.chkGroupA.UseVisualStyleBackColor = True
        '
        'rbGroup
        '
        Me.rbGroup.AutoSize = True
        Me.rbGroup.Location = New System.Drawing.Point(33, 51)
        Me.rbGroup.Name = "rbGroup"
        Me.rbGroup.Size = New System.Drawing.Size(143, 17)
        Me.rbGroup.TabIndex = 63
        Me.rbGroup.TabStop = True
        Me.rbGroup.Text = "Wysyłaj alarmy do grupy:"
        Me.rbGroup.UseVisualStyleBackColor = True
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
        'ucSensorAlarm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbAcc2)
        Me.Name = "ucSensorAlarm"
        Me.Size = New System.Drawing.Size(302, 295)
        Me.gbAcc2.ResumeLayout(False)
        Me.gbAcc2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbAcc2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents rbPort As System.Windows.Forms.RadioButton
    Friend WithEvents chkGroupF As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupI As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupC As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupK As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupJ As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupH As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupB As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupG As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupE As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupD As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupA As System.Windows.Forms.CheckBox
    Friend WithEvents rbGroup As System.Windows.Forms.RadioButton

End Class
