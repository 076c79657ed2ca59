<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucData))
        Me.gbData = New System.Windows.Forms.GroupBox()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.cmbPeriod = New System.Windows.Forms.ComboBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.gbData.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbData
        '
        Me.gbData.Controls.Add(Me.lblPeriod)
        Me.gbData.Controls.Add(Me.cmbPeriod)
        Me.gbData.Controls.Add(Me.lblInfo)
        Me.gbData.Controls.Add(Me.btnClear)
        Me.gbData.Location = New System.Drawing.Point(0, 0)
        Me.gbData.Name = "gbData"
        Me.gbData.Size = New System.Drawing.Size(302, 295)
        Me.gbData.TabIndex = 11
        Me.gbData.TabStop = False
        '
        'lblPeriod
        '
        Me.lblPeriod.Location = New System.Drawing.Point(17, 202)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(195, 21)
        Me.lblPeriod.TabIndex = 29
        Me.lblPeriod.Text = "Gdy nie ma alarmu zapisuj dane co"
        Me.lblPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbPeriod
        '
        Me.cmbPeriod.FormattingEnabled = True
        Me.cmbPeriod.Items.AddRange(New Object() {"1 min.", "15 min.", "30 min.", "60 min."})
        Me.cmbPeriod.Location = New System.Drawing.Point(216, 203)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.Size = New System.Drawing.Size(66, 21)
        Me.cmbPeriod.TabIndex = 28
        Me.cmbPeriod.Text = "15 min."
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(34, 25)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(233, 160)
        Me.lblInfo.TabIndex = 19
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnClear.Location = New System.Drawing.Point(20, 254)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(262, 26)
        Me.btnClear.TabIndex = 18
        Me.btnClear.Text = "Skasuj dane"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'ucData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gbData)
        Me.Name = "ucData"
        Me.Size = New System.Drawing.Size(302, 298)
        Me.gbData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbData As System.Windows.Forms.GroupBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox

End Class
