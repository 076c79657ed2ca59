<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucOut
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
Me.lblList = New System.Windows.Forms.Label()
Me.chkList = New System.Windows.Forms.CheckBox()
Me.lblTime = New System.Windows.Forms.Label()
Me.cmbTime = New System.Windows.Forms.ComboBox()
Me.cmbType2 = New System.Windows.Forms.ComboBox()
Me.lblOut = New System.Windows.Forms.Label()
Me.cmbType1 = New System.Windows.Forms.ComboBox()
Me.btnWrite = New System.Windows.Forms.Button()
Me.gbOut.SuspendLayout()
Me.SuspendLayout()
'
'gbOut
'
Me.gbOut.Controls.Add(Me.lblList)
Me.gbOut.Controls.Add(Me.chkList)
Me.gbOut.Controls.Add(Me.lblTime)
Me.gbOut.Controls.Add(Me.cmbTime)
Me.gbOut.Controls.Add(Me.cmbType2)
Me.gbOut.Controls.Add(Me.lblOut)
Me.gbOut.Controls.Add(Me.cmbType1)
Me.gbOut.Controls.Add(Me.btnWrite)
Me.gbOut.Location = New System.Drawing.Point(0, 0)
Me.gbOut.Name = "gbOut"
Me.gbOut.Size = New System.Drawing.Size(302, 295)
Me.gbOut.TabIndex = 14
Me.gbOut.TabStop = False
'
'lblList
'
Me.lblList.AutoSize = True
Me.lblList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
Me.lblList.ForeColor = System.Drawing.Color.Black
Me.lblList.Location = New System.Drawing.Point(209, 185)
Me.lblList.Name = "lblList"
Me.lblList.Size = New System.Drawing.Size(24, 13)
Me.lblList.TabIndex = 40
Me.lblList.Text = "listy"
'
'chkList
'
Me.chkList.AutoSize = True
Me.chkList.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
Me.chkList.Location = New System.Drawing.Point(41, 184)
Me.chkList.Name = "chkList"
Me.chkList.Size = New System.Drawing.Size(172, 17)
Me.chkList.TabIndex = 39
Me.chkList.Text = "Uwzględniaj tylko urządzenia z"
Me.chkList.UseVisualStyleBackColor = True
'
'lblTime
'
Me.lblTime.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
Me.lblTime.ForeColor = System.Drawing.Color.Black
Me.lblTime.Location = New System.Drawing.Point(26, 109)
Me.lblTime.Name = "lblTime"
Me.lblTime.Size = New System.Drawing.Size(100, 13)
Me.lblTime.TabIndex = 31
Me.lblTime.Text = "Czas załączenia:"
Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
'
'cmbTime
'
Me.cmbTime.FormattingEnabled = True
Me.cmbTime.Items.AddRange(New Object() {"0.1 sek.", "0.2 sek.", "0.5 sek.", "1 sek.", "2 sek.", "5 sek.", "10 sek.", "15 sek.", "30 sek.", "1 min.", "2 min", "5 min.", "10 min.", "15 min.", "30 min.", "60 min."})
Me.cmbTime.Location = New System.Drawing.Point(126, 106)
Me.cmbTime.Name = "cmbTime"
Me.cmbTime.Size = New System.Drawing.Size(152, 21)
Me.cmbTime.TabIndex = 30
'
'cmbType2
'
Me.cmbType2.FormattingEnabled = True
Me.cmbType2.Items.AddRange(New Object() {"Monostabilne", "Bistabilne"})
Me.cmbType2.Location = New System.Drawing.Point(178, 58)
Me.cmbType2.Name = "cmbType2"
Me.cmbType2.Size = New System.Drawing.Size(100, 21)
Me.cmbType2.TabIndex = 28
'
'lblOut
'
Me.lblOut.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
Me.lblOut.ForeColor = System.Drawing.Color.Black
Me.lblOut.Location = New System.Drawing.Point(26, 61)
Me.lblOut.Name = "lblOut"
Me.lblOut.Size = New System.Drawing.Size(100, 13)
Me.lblOut.TabIndex = 27
Me.lblOut.Text = "Typ wyjścia:"
Me.lblOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
'
'cmbType1
'
Me.cmbType1.FormattingEnabled = True
Me.cmbType1.Items.AddRange(New Object() {"NO", "NC"})
Me.cmbType1.Location = New System.Drawing.Point(126, 58)
Me.cmbType1.Name = "cmbType1"
Me.cmbType1.Size = New System.Drawing.Size(46, 21)
Me.cmbType1.TabIndex = 26
'
'btnWrite
'
Me.btnWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
Me.btnWrite.Location = New System.Drawing.Point(20, 254)
Me.btnWrite.Name = "btnWrite"
Me.btnWrite.Size = New System.Drawing.Size(262, 26)
Me.btnWrite.TabIndex = 19
Me.btnWrite.Text = "Zapisz"
Me.btnWrite.UseVisualStyleBackColor = True
'
'ucOut
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.Controls.Add(Me.gbOut)
Me.Name = "ucOut"
Me.Size = New System.Drawing.Size(302, 295)
Me.gbOut.ResumeLayout(False)
Me.gbOut.PerformLayout()
Me.ResumeLayout(False)

End Sub
    Friend WithEvents gbOut As System.Windows.Forms.GroupBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents cmbTime As System.Windows.Forms.ComboBox
    Friend WithEvents cmbType2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblOut As System.Windows.Forms.Label
    Friend WithEvents cmbType1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents lblList As System.Windows.Forms.Label
    Friend WithEvents chkList As System.Windows.Forms.CheckBox

End Class
