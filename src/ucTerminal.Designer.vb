<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTerminal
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gbTerminal = New System.Windows.Forms.GroupBox()
        Me.lblReceived = New System.Windows.Forms.Label()
        Me.txtReceived = New System.Windows.Forms.TextBox()
        Me.txtSend = New System.Windows.Forms.TextBox()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.gbTerminal.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbTerminal
        '
        Me.gbTerminal.Controls.Add(Me.lblReceived)
        Me.gbTerminal.Controls.Add(Me.txtReceived)
        Me.gbTerminal.Controls.Add(Me.txtSend)
        Me.gbTerminal.Controls.Add(Me.btnSend)
        Me.gbTerminal.Location = New System.Drawing.Point(0, 0)
        Me.gbTerminal.Name = "gbTerminal"
        Me.gbTerminal.Size = New System.Drawing.Size(302, 295)
        Me.gbTerminal.TabIndex = 10
        Me.gbTerminal.TabStop = False
        '
        'lblReceived
        '
        Me.lblReceived.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblReceived.ForeColor = System.Drawing.Color.Black
        Me.lblReceived.Location = New System.Drawing.Point(10, 18)
        Me.lblReceived.Name = "lblReceived"
        Me.lblReceived.Size = New System.Drawing.Size(120, 14)
        Me.lblReceived.TabIndex = 11
        Me.lblReceived.Text = "Odebrane:"
        '
        'txtReceived
        '
        Me.txtReceived.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtReceived.Location = New System.Drawing.Point(10, 36)
        Me.txtReceived.Multiline = True
        Me.txtReceived.Name = "txtReceived"
        Me.txtReceived.ReadOnly = True
        Me.txtReceived.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReceived.Size = New System.Drawing.Size(282, 200)
        Me.txtReceived.TabIndex = 12
        '
        'txtSend
        '
        Me.txtSend.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtSend.Location = New System.Drawing.Point(10, 256)
        Me.txtSend.Name = "txtSend"
        Me.txtSend.Size = New System.Drawing.Size(200, 20)
        Me.txtSend.TabIndex = 13
        '
        'btnSend
        '
        Me.btnSend.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSend.Location = New System.Drawing.Point(216, 254)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(76, 24)
        Me.btnSend.TabIndex = 14
        Me.btnSend.Text = "Wyślij"
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'ucTerminal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbTerminal)
        Me.Name = "ucTerminal"
        Me.Size = New System.Drawing.Size(302, 301)
        Me.gbTerminal.ResumeLayout(False)
        Me.gbTerminal.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbTerminal As System.Windows.Forms.GroupBox
    Friend WithEvents lblReceived As System.Windows.Forms.Label
    Friend WithEvents txtReceived As System.Windows.Forms.TextBox
    Friend WithEvents txtSend As System.Windows.Forms.TextBox
    Friend WithEvents btnSend As System.Windows.Forms.Button
End Class
