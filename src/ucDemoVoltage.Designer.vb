<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDemoVoltage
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
        Me.lblName2 = New System.Windows.Forms.Label()
        Me.lblVal2 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbNotify = New System.Windows.Forms.ComboBox()
        Me.lblDataNane = New System.Windows.Forms.Label()
        Me.lblData = New System.Windows.Forms.Label()
        Me.lblName1 = New System.Windows.Forms.Label()
        Me.lblVal1 = New System.Windows.Forms.Label()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.gbOut.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbOut
        '
        Me.gbOut.Controls.Add(Me.lblName2)
        Me.gbOut.Controls.Add(Me.lblVal2)
        Me.gbOut.Controls.Add(Me.Label2)
        Me.gbOut.Controls.Add(Me.cmbNotify)
        Me.gbOut.Controls.Add(Me.lblDataNane)
        Me.gbOut.Controls.Add(Me.lblData)
        Me.gbOut.Controls.Add(Me.lblName1)
        Me.gbOut.Controls.Add(Me.lblVal1)
        Me.gbOut.Controls.Add(Me.btnStart)
        Me.gbOut.Location = New System.Drawing.Point(0, 0)
        Me.gbOut.Name = "gbOut"
        Me.gbOut.Size = New System.Drawing.Size(302, 295)
        Me.gbOut.TabIndex = 16
        Me.gbOut.TabStop = False
        '
        'lblName2
        '
        Me.lblName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblName2.Location = New System.Drawing.Point(34, 117)
        Me.lblName2.Name = "lblName2"
        Me.lblName2.Size = New System.Drawing.Size(124, 18)
        Me.lblName2.TabIndex = 36
        Me.lblName2.Text = "Cold Junction:"
        Me.lblName2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVal2
        '
        Me.lblVal2.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblVal2.Location = New System.Drawing.Point(160, 117)
        Me.lblVal2.Name = "lblVal2"
        Me.lblVal2.Size = New System.Drawing.Size(122, 23)
        Me.lblVal2.TabIndex = 35
        Me.lblVal2.Text = "- -"
        Me.lblVal2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(42, 159)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Notyfikacje co:"
        '
        'cmbNotify
        '
        Me.cmbNotify.FormattingEnabled = True
        Me.cmbNotify.Items.AddRange(New Object() {"0.1 sek.", "0.2 sek.", "0.5 sek.", "1 sek", "2. sek", "5 sek.", "10 sek.", "15 sek.", "30 sek.", "60 sek."})
        Me.cmbNotify.Location = New System.Drawing.Point(37, 175)
        Me.cmbNotify.Name = "cmbNotify"
        Me.cmbNotify.Size = New System.Drawing.Size(121, 21)
        Me.cmbNotify.TabIndex = 33
        '
        'lblDataNane
        '
        Me.lblDataNane.AutoSize = True
        Me.lblDataNane.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblDataNane.Location = New System.Drawing.Point(34, 33)
        Me.lblDataNane.Name = "lblDataNane"
        Me.lblDataNane.Size = New System.Drawing.Size(45, 16)
        Me.lblDataNane.TabIndex = 32
        Me.lblDataNane.Text = "Data:"
        '
        'lblData
        '
        Me.lblData.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblData.Location = New System.Drawing.Point(34, 49)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(239, 17)
        Me.lblData.TabIndex = 31
        Me.lblData.Text = "00"
        '
        'lblName1
        '
        Me.lblName1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblName1.Location = New System.Drawing.Point(34, 86)
        Me.lblName1.Name = "lblName1"
        Me.lblName1.Size = New System.Drawing.Size(129, 18)
        Me.lblName1.TabIndex = 26
        Me.lblName1.Text = "Hot Junction:"
        Me.lblName1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVal1
        '
        Me.lblVal1.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblVal1.Location = New System.Drawing.Point(160, 85)
        Me.lblVal1.Name = "lblVal1"
        Me.lblVal1.Size = New System.Drawing.Size(122, 23)
        Me.lblVal1.TabIndex = 20
        Me.lblVal1.Text = "- -"
        Me.lblVal1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'ucDemoVoltage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbOut)
        Me.Name = "ucDemoVoltage"
        Me.Size = New System.Drawing.Size(302, 298)
        Me.gbOut.ResumeLayout(False)
        Me.gbOut.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbOut As System.Windows.Forms.GroupBox
    Friend WithEvents lblDataNane As System.Windows.Forms.Label
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents lblName1 As System.Windows.Forms.Label
    Friend WithEvents lblVal1 As System.Windows.Forms.Label
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbNotify As System.Windows.Forms.ComboBox
    Friend WithEvents lblName2 As System.Windows.Forms.Label
    Friend WithEvents lblVal2 As System.Windows.Forms.Label

End Class
