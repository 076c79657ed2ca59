<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucScanner1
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
        Me.gbScanner = New System.Windows.Forms.GroupBox()
        Me.lblRange = New System.Windows.Forms.Label()
        Me.cmbRange = New System.Windows.Forms.ComboBox()
        Me.chkMode = New System.Windows.Forms.CheckBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.gbScanner.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbScanner
        '
        Me.gbScanner.Controls.Add(Me.lblRange)
        Me.gbScanner.Controls.Add(Me.cmbRange)
        Me.gbScanner.Controls.Add(Me.chkMode)
        Me.gbScanner.Controls.Add(Me.chkActive)
        Me.gbScanner.Controls.Add(Me.btnWrite)
        Me.gbScanner.Location = New System.Drawing.Point(0, 0)
        Me.gbScanner.Name = "gbScanner"
        Me.gbScanner.Size = New System.Drawing.Size(302, 295)
        Me.gbScanner.TabIndex = 10
        Me.gbScanner.TabStop = False
        '
        'lblRange
        '
        Me.lblRange.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblRange.ForeColor = System.Drawing.Color.Black
        Me.lblRange.Location = New System.Drawing.Point(4, 33)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.Size = New System.Drawing.Size(120, 14)
        Me.lblRange.TabIndex = 24
        Me.lblRange.Text = "Zasięg skanowania:"
        Me.lblRange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbRange
        '
        Me.cmbRange.FormattingEnabled = True
        Me.cmbRange.Items.AddRange(New Object() {"~2m", "~5m", "~10m", "~20m", "~50m", "~100m", "~200m"})
        Me.cmbRange.Location = New System.Drawing.Point(124, 30)
        Me.cmbRange.Name = "cmbRange"
        Me.cmbRange.Size = New System.Drawing.Size(140, 21)
        Me.cmbRange.TabIndex = 13
        '
        'chkMode
        '
        Me.chkMode.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkMode.Location = New System.Drawing.Point(31, 70)
        Me.chkMode.Name = "chkMode"
        Me.chkMode.Size = New System.Drawing.Size(251, 24)
        Me.chkMode.TabIndex = 14
        Me.chkMode.Text = "Skanowanie aktywne"
        Me.chkMode.UseVisualStyleBackColor = True
        '
        'chkActive
        '
        Me.chkActive.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkActive.Location = New System.Drawing.Point(31, 100)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(251, 24)
        Me.chkActive.TabIndex = 15
        Me.chkActive.Text = "Aktywny"
        Me.chkActive.UseVisualStyleBackColor = True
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
        'ucScanner1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbScanner)
        Me.Name = "ucScanner1"
        Me.Size = New System.Drawing.Size(302, 301)
        Me.gbScanner.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbScanner As System.Windows.Forms.GroupBox
    Friend WithEvents lblRange As System.Windows.Forms.Label
    Friend WithEvents cmbRange As System.Windows.Forms.ComboBox
    Friend WithEvents chkMode As System.Windows.Forms.CheckBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents btnWrite As System.Windows.Forms.Button
End Class
