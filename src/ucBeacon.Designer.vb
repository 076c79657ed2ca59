<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucBeacon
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
        Me.gbBeacon = New System.Windows.Forms.GroupBox()
        Me.lblInfo2 = New System.Windows.Forms.Label()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.chkOn = New System.Windows.Forms.CheckBox()
        Me.txtFrame2 = New System.Windows.Forms.TextBox()
        Me.txtFrame1 = New System.Windows.Forms.TextBox()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.gbBeacon.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbBeacon
        '
        Me.gbBeacon.Controls.Add(Me.lblInfo2)
        Me.gbBeacon.Controls.Add(Me.lblInfo1)
        Me.gbBeacon.Controls.Add(Me.chkOn)
        Me.gbBeacon.Controls.Add(Me.txtFrame2)
        Me.gbBeacon.Controls.Add(Me.txtFrame1)
        Me.gbBeacon.Controls.Add(Me.btnWrite)
        Me.gbBeacon.Location = New System.Drawing.Point(0, 3)
        Me.gbBeacon.Name = "gbBeacon"
        Me.gbBeacon.Size = New System.Drawing.Size(302, 295)
        Me.gbBeacon.TabIndex = 9
        Me.gbBeacon.TabStop = False
        '
        'lblInfo2
        '
        Me.lblInfo2.AutoSize = True
        Me.lblInfo2.Location = New System.Drawing.Point(51, 156)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(181, 13)
        Me.lblInfo2.TabIndex = 21
        Me.lblInfo2.Text = "Odpowiedź na skanowanie aktywne:"
        '
        'lblInfo1
        '
        Me.lblInfo1.AutoSize = True
        Me.lblInfo1.Location = New System.Drawing.Point(54, 61)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(121, 13)
        Me.lblInfo1.TabIndex = 20
        Me.lblInfo1.Text = "Ramka rozgłoszeniowa:"
        '
        'chkOn
        '
        Me.chkOn.AutoSize = True
        Me.chkOn.Location = New System.Drawing.Point(57, 32)
        Me.chkOn.Name = "chkOn"
        Me.chkOn.Size = New System.Drawing.Size(139, 17)
        Me.chkOn.TabIndex = 19
        Me.chkOn.Text = "Udawaj inne urządzenie"
        Me.chkOn.UseVisualStyleBackColor = True
        '
        'txtFrame2
        '
        Me.txtFrame2.BackColor = System.Drawing.Color.White
        Me.txtFrame2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtFrame2.Location = New System.Drawing.Point(57, 172)
        Me.txtFrame2.Multiline = True
        Me.txtFrame2.Name = "txtFrame2"
        Me.txtFrame2.ReadOnly = True
        Me.txtFrame2.Size = New System.Drawing.Size(175, 67)
        Me.txtFrame2.TabIndex = 18
        '
        'txtFrame1
        '
        Me.txtFrame1.BackColor = System.Drawing.Color.White
        Me.txtFrame1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtFrame1.Location = New System.Drawing.Point(57, 77)
        Me.txtFrame1.Multiline = True
        Me.txtFrame1.Name = "txtFrame1"
        Me.txtFrame1.ReadOnly = True
        Me.txtFrame1.Size = New System.Drawing.Size(175, 67)
        Me.txtFrame1.TabIndex = 17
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
        'ucBeacon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbBeacon)
        Me.Name = "ucBeacon"
        Me.Size = New System.Drawing.Size(302, 301)
        Me.gbBeacon.ResumeLayout(False)
        Me.gbBeacon.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbBeacon As System.Windows.Forms.GroupBox
    Friend WithEvents chkOn As System.Windows.Forms.CheckBox
    Friend WithEvents txtFrame2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFrame1 As System.Windows.Forms.TextBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents lblInfo2 As System.Windows.Forms.Label
    Friend WithEvents lblInfo1 As System.Windows.Forms.Label

End Class
