<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucEnergy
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
        Me.gbEnergy = New System.Windows.Forms.GroupBox()
        Me.txtConstans = New System.Windows.Forms.TextBox()
        Me.cmbUnits = New System.Windows.Forms.ComboBox()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.lblConstans = New System.Windows.Forms.Label()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.txtCounter = New System.Windows.Forms.TextBox()
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.lblCouterUnit = New System.Windows.Forms.Label()
        Me.gbEnergy.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbEnergy
        '
        Me.gbEnergy.Controls.Add(Me.lblCouterUnit)
        Me.gbEnergy.Controls.Add(Me.txtCounter)
        Me.gbEnergy.Controls.Add(Me.lblCounter)
        Me.gbEnergy.Controls.Add(Me.txtConstans)
        Me.gbEnergy.Controls.Add(Me.cmbUnits)
        Me.gbEnergy.Controls.Add(Me.lblUnit)
        Me.gbEnergy.Controls.Add(Me.lblConstans)
        Me.gbEnergy.Controls.Add(Me.btnWrite)
        Me.gbEnergy.Location = New System.Drawing.Point(0, 0)
        Me.gbEnergy.Name = "gbEnergy"
        Me.gbEnergy.Size = New System.Drawing.Size(302, 195)
        Me.gbEnergy.TabIndex = 31
        Me.gbEnergy.TabStop = False
        '
        'txtConstans
        '
        Me.txtConstans.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtConstans.Location = New System.Drawing.Point(128, 32)
        Me.txtConstans.MaxLength = 5
        Me.txtConstans.Name = "txtConstans"
        Me.txtConstans.Size = New System.Drawing.Size(81, 20)
        Me.txtConstans.TabIndex = 28
        Me.txtConstans.Text = "12345"
        '
        'cmbUnits
        '
        Me.cmbUnits.FormattingEnabled = True
        Me.cmbUnits.Items.AddRange(New Object() {"imp/kWh", "imp/m³", "imp"})
        Me.cmbUnits.Location = New System.Drawing.Point(128, 67)
        Me.cmbUnits.Name = "cmbUnits"
        Me.cmbUnits.Size = New System.Drawing.Size(81, 21)
        Me.cmbUnits.TabIndex = 27
        '
        'lblUnit
        '
        Me.lblUnit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblUnit.ForeColor = System.Drawing.Color.Black
        Me.lblUnit.Location = New System.Drawing.Point(56, 70)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(72, 13)
        Me.lblUnit.TabIndex = 26
        Me.lblUnit.Text = "Jednostki:"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblConstans
        '
        Me.lblConstans.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblConstans.ForeColor = System.Drawing.Color.Black
        Me.lblConstans.Location = New System.Drawing.Point(8, 34)
        Me.lblConstans.Name = "lblConstans"
        Me.lblConstans.Size = New System.Drawing.Size(120, 13)
        Me.lblConstans.TabIndex = 25
        Me.lblConstans.Text = "Stała licznika:"
        Me.lblConstans.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnWrite
        '
        Me.btnWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnWrite.Location = New System.Drawing.Point(20, 154)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnWrite.TabIndex = 23
        Me.btnWrite.Text = "Zapisz"
        Me.btnWrite.UseVisualStyleBackColor = True
        '
        'txtCounter
        '
        Me.txtCounter.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtCounter.Location = New System.Drawing.Point(128, 103)
        Me.txtCounter.MaxLength = 10
        Me.txtCounter.Name = "txtCounter"
        Me.txtCounter.Size = New System.Drawing.Size(81, 20)
        Me.txtCounter.TabIndex = 30
        Me.txtCounter.Text = "12345"
        '
        'lblCounter
        '
        Me.lblCounter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCounter.ForeColor = System.Drawing.Color.Black
        Me.lblCounter.Location = New System.Drawing.Point(8, 106)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Size = New System.Drawing.Size(120, 13)
        Me.lblCounter.TabIndex = 29
        Me.lblCounter.Text = "Stan licznika:"
        Me.lblCounter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCouterUnit
        '
        Me.lblCouterUnit.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblCouterUnit.ForeColor = System.Drawing.Color.Black
        Me.lblCouterUnit.Location = New System.Drawing.Point(210, 106)
        Me.lblCouterUnit.Name = "lblCouterUnit"
        Me.lblCouterUnit.Size = New System.Drawing.Size(72, 13)
        Me.lblCouterUnit.TabIndex = 31
        Me.lblCouterUnit.Text = "kWh"
        Me.lblCouterUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ucEnergy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbEnergy)
        Me.Name = "ucEnergy"
        Me.Size = New System.Drawing.Size(308, 201)
        Me.gbEnergy.ResumeLayout(False)
        Me.gbEnergy.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbEnergy As System.Windows.Forms.GroupBox
    Friend WithEvents lblConstans As System.Windows.Forms.Label
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents cmbUnits As System.Windows.Forms.ComboBox
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents txtConstans As System.Windows.Forms.TextBox
    Friend WithEvents txtCounter As System.Windows.Forms.TextBox
    Friend WithEvents lblCounter As System.Windows.Forms.Label
    Friend WithEvents lblCouterUnit As System.Windows.Forms.Label

End Class
