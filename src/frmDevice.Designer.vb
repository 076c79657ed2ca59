Partial Class frmDevice
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDevice))
        Me.pnlTitle = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblSignal = New System.Windows.Forms.Label
        Me.lblBatt = New System.Windows.Forms.Label
        Me.picSignal = New System.Windows.Forms.PictureBox
        Me.picBatt = New System.Windows.Forms.PictureBox
        Me.lblAddr = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.picDevice = New System.Windows.Forms.PictureBox
        Me.picWait = New System.Windows.Forms.PictureBox
        Me.lblWait = New System.Windows.Forms.Label
        Me.pnlToolbox = New System.Windows.Forms.Panel
        Me.gbScanner = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnScannerWrite = New System.Windows.Forms.Button
        Me.chkScannerBreak = New System.Windows.Forms.CheckBox
        Me.txtScannerUuid = New System.Windows.Forms.TextBox
        Me.cmbScannerManuf = New System.Windows.Forms.ComboBox
        Me.cmbScannerRssi = New System.Windows.Forms.ComboBox
        Me.cmbScannerTime = New System.Windows.Forms.ComboBox
        Me.imlIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.ofdFirmware = New System.Windows.Forms.OpenFileDialog
        Me.gbAcc = New System.Windows.Forms.GroupBox
        Me.cmbAccTime = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.clbAccAlarm = New System.Windows.Forms.CheckedListBox
        Me.lblTbAcc = New System.Windows.Forms.Label
        Me.tbAcc = New System.Windows.Forms.TrackBar
        Me.chkAccEeprom = New System.Windows.Forms.CheckBox
        Me.btnAccWrite = New System.Windows.Forms.Button
        Me.gbLed = New System.Windows.Forms.GroupBox
        Me.clbLedGroup = New System.Windows.Forms.CheckedListBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.clbLedSensor = New System.Windows.Forms.CheckedListBox
        Me.btnLedWrite = New System.Windows.Forms.Button
        Me.timAct = New System.Windows.Forms.Timer(Me.components)
        Me.gbOut2 = New System.Windows.Forms.GroupBox
        Me.chkOut2List = New System.Windows.Forms.CheckBox
        Me.chkOut2Ack = New System.Windows.Forms.CheckBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.clbOut2Sensor = New System.Windows.Forms.CheckedListBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmbOut2Time = New System.Windows.Forms.ComboBox
        Me.cmbOut2Type2 = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmbOut2Type1 = New System.Windows.Forms.ComboBox
        Me.btnOut2Write = New System.Windows.Forms.Button
        Me.gbAlarm = New System.Windows.Forms.GroupBox
        Me.chkAlarmSign = New System.Windows.Forms.CheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtAlarmPswd = New System.Windows.Forms.TextBox
        Me.clbAlarmGroup = New System.Windows.Forms.CheckedListBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.clbAlarmSensor = New System.Windows.Forms.CheckedListBox
        Me.btnAlarmWrite = New System.Windows.Forms.Button
        Me.gbGsm = New System.Windows.Forms.GroupBox
        Me.chkGsmRoaming = New System.Windows.Forms.CheckBox
        Me.lblGsmName = New System.Windows.Forms.Label
        Me.txtGsmName = New System.Windows.Forms.TextBox
        Me.txtGsmPin = New System.Windows.Forms.TextBox
        Me.lblGsmPin = New System.Windows.Forms.Label
        Me.btnWriteGsm = New System.Windows.Forms.Button
        Me.gbSms = New System.Windows.Forms.GroupBox
        Me.cmbSmsNotify2 = New System.Windows.Forms.ComboBox
        Me.cmbSmsNotify1 = New System.Windows.Forms.ComboBox
        Me.lblSmsNumber2 = New System.Windows.Forms.Label
        Me.txtSmsNumber2 = New System.Windows.Forms.TextBox
        Me.lblSmsNumber1 = New System.Windows.Forms.Label
        Me.txtSmsNumber1 = New System.Windows.Forms.TextBox
        Me.cmbSmsTest = New System.Windows.Forms.ComboBox
        Me.chkSmsTest = New System.Windows.Forms.CheckBox
        Me.chkSmsAlarmOff = New System.Windows.Forms.CheckBox
        Me.chkSmsAlarmOn = New System.Windows.Forms.CheckBox
        Me.btnSmsWrite = New System.Windows.Forms.Button
        Me.gbHttp = New System.Windows.Forms.GroupBox
        Me.lblHttpUrl = New System.Windows.Forms.Label
        Me.txtHttpUrl = New System.Windows.Forms.TextBox
        Me.cmbHttpTest = New System.Windows.Forms.ComboBox
        Me.chkHttpTest = New System.Windows.Forms.CheckBox
        Me.chkHttpAlarmOff = New System.Windows.Forms.CheckBox
        Me.chkHttpAlarmOn = New System.Windows.Forms.CheckBox
        Me.btnWriteHttp = New System.Windows.Forms.Button
        Me.gbGprs = New System.Windows.Forms.GroupBox
        Me.lblGprsPswd = New System.Windows.Forms.Label
        Me.txtGprsPswd = New System.Windows.Forms.TextBox
        Me.lblGprsApn = New System.Windows.Forms.Label
        Me.txtGprsApn = New System.Windows.Forms.TextBox
        Me.lblGprsUser = New System.Windows.Forms.Label
        Me.txtGprsUser = New System.Windows.Forms.TextBox
        Me.btnWriteGprs = New System.Windows.Forms.Button
        Me.btnSecurityWrite = New System.Windows.Forms.Button
        Me.txtSecuriryPswd = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkSecurityMac = New System.Windows.Forms.CheckBox
        Me.chkSecurityPswd = New System.Windows.Forms.CheckBox
        Me.gbSecurity = New System.Windows.Forms.GroupBox
        Me.pnlTitle.SuspendLayout()
        CType(Me.picSignal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBatt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDevice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbScanner.SuspendLayout()
        Me.gbAcc.SuspendLayout()
        CType(Me.tbAcc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbLed.SuspendLayout()
        Me.gbOut2.SuspendLayout()
        Me.gbAlarm.SuspendLayout()
        Me.gbGsm.SuspendLayout()
        Me.gbSms.SuspendLayout()
        Me.gbHttp.SuspendLayout()
        Me.gbGprs.SuspendLayout()
        Me.gbSecurity.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTitle
        '
        Me.pnlTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlTitle.Controls.Add(Me.Panel1)
        Me.pnlTitle.Controls.Add(Me.lblSignal)
        Me.pnlTitle.Controls.Add(Me.lblBatt)
        Me.pnlTitle.Controls.Add(Me.picSignal)
        Me.pnlTitle.Controls.Add(Me.picBatt)
        Me.pnlTitle.Controls.Add(Me.lblAddr)
        Me.pnlTitle.Controls.Add(Me.lblName)
        Me.pnlTitle.Controls.Add(Me.picDevice)
        Me.pnlTitle.Controls.Add(Me.picWait)
        Me.pnlTitle.Controls.Add(Me.lblWait)
        Me.pnlTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.pnlTitle.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(439, 58)
        Me.pnlTitle.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer), CType(CType(72, Byte), Integer))
        Me.Panel1.Location = New System.Drawing.Point(140, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(2, 58)
        Me.Panel1.TabIndex = 10
        '
        'lblSignal
        '
        Me.lblSignal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSignal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblSignal.Location = New System.Drawing.Point(211, 36)
        Me.lblSignal.Name = "lblSignal"
        Me.lblSignal.Size = New System.Drawing.Size(52, 13)
        Me.lblSignal.TabIndex = 9
        Me.lblSignal.Text = "100%"
        Me.lblSignal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBatt
        '
        Me.lblBatt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblBatt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblBatt.Location = New System.Drawing.Point(155, 36)
        Me.lblBatt.Name = "lblBatt"
        Me.lblBatt.Size = New System.Drawing.Size(40, 13)
        Me.lblBatt.TabIndex = 8
        Me.lblBatt.Text = "100%"
        Me.lblBatt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picSignal
        '
        Me.picSignal.Image = CType(resources.GetObject("picSignal.Image"), System.Drawing.Image)
        Me.picSignal.Location = New System.Drawing.Point(226, 15)
        Me.picSignal.Name = "picSignal"
        Me.picSignal.Size = New System.Drawing.Size(16, 16)
        Me.picSignal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picSignal.TabIndex = 7
        Me.picSignal.TabStop = False
        '
        'picBatt
        '
        Me.picBatt.Image = CType(resources.GetObject("picBatt.Image"), System.Drawing.Image)
        Me.picBatt.Location = New System.Drawing.Point(165, 16)
        Me.picBatt.Name = "picBatt"
        Me.picBatt.Size = New System.Drawing.Size(16, 16)
        Me.picBatt.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picBatt.TabIndex = 6
        Me.picBatt.TabStop = False
        '
        'lblAddr
        '
        Me.lblAddr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblAddr.ForeColor = System.Drawing.Color.Silver
        Me.lblAddr.Location = New System.Drawing.Point(38, 30)
        Me.lblAddr.Name = "lblAddr"
        Me.lblAddr.Size = New System.Drawing.Size(106, 16)
        Me.lblAddr.TabIndex = 5
        Me.lblAddr.Text = "01:02:03:04:05:06"
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblName.Location = New System.Drawing.Point(38, 16)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(126, 19)
        Me.lblName.TabIndex = 4
        Me.lblName.Text = "mireZa-010203"
        '
        'picDevice
        '
        Me.picDevice.Location = New System.Drawing.Point(10, 17)
        Me.picDevice.Name = "picDevice"
        Me.picDevice.Size = New System.Drawing.Size(24, 24)
        Me.picDevice.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDevice.TabIndex = 3
        Me.picDevice.TabStop = False
        '
        'picWait
        '
        Me.picWait.Image = CType(resources.GetObject("picWait.Image"), System.Drawing.Image)
        Me.picWait.Location = New System.Drawing.Point(367, 9)
        Me.picWait.Name = "picWait"
        Me.picWait.Size = New System.Drawing.Size(24, 24)
        Me.picWait.TabIndex = 2
        Me.picWait.TabStop = False
        Me.picWait.Visible = False
        '
        'lblWait
        '
        Me.lblWait.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblWait.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblWait.Location = New System.Drawing.Point(330, 36)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Size = New System.Drawing.Size(100, 13)
        Me.lblWait.TabIndex = 1
        Me.lblWait.Text = "Programowanie ..."
        Me.lblWait.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWait.Visible = False
        '
        'pnlToolbox
        '
        Me.pnlToolbox.BackColor = System.Drawing.Color.Silver
        Me.pnlToolbox.Location = New System.Drawing.Point(0, 58)
        Me.pnlToolbox.Name = "pnlToolbox"
        Me.pnlToolbox.Size = New System.Drawing.Size(142, 212)
        Me.pnlToolbox.TabIndex = 5
        '
        'gbScanner
        '
        Me.gbScanner.Controls.Add(Me.Label8)
        Me.gbScanner.Controls.Add(Me.Label7)
        Me.gbScanner.Controls.Add(Me.Label6)
        Me.gbScanner.Controls.Add(Me.Label5)
        Me.gbScanner.Controls.Add(Me.btnScannerWrite)
        Me.gbScanner.Controls.Add(Me.chkScannerBreak)
        Me.gbScanner.Controls.Add(Me.txtScannerUuid)
        Me.gbScanner.Controls.Add(Me.cmbScannerManuf)
        Me.gbScanner.Controls.Add(Me.cmbScannerRssi)
        Me.gbScanner.Controls.Add(Me.cmbScannerTime)
        Me.gbScanner.Location = New System.Drawing.Point(1106, 543)
        Me.gbScanner.Name = "gbScanner"
        Me.gbScanner.Size = New System.Drawing.Size(302, 254)
        Me.gbScanner.TabIndex = 9
        Me.gbScanner.TabStop = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(4, 137)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 13)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Identyfikator UUID:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(4, 101)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 13)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Wykrywaj urządzenia:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(4, 66)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Zasięg skanowania:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(4, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 14)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Czas skanowania:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnScannerWrite
        '
        Me.btnScannerWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnScannerWrite.Location = New System.Drawing.Point(20, 214)
        Me.btnScannerWrite.Name = "btnScannerWrite"
        Me.btnScannerWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnScannerWrite.TabIndex = 23
        Me.btnScannerWrite.Text = "Zapisz"
        Me.btnScannerWrite.UseVisualStyleBackColor = True
        '
        'chkScannerBreak
        '
        Me.chkScannerBreak.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkScannerBreak.Location = New System.Drawing.Point(31, 164)
        Me.chkScannerBreak.Name = "chkScannerBreak"
        Me.chkScannerBreak.Size = New System.Drawing.Size(251, 35)
        Me.chkScannerBreak.TabIndex = 22
        Me.chkScannerBreak.Text = "Przerwij skanowanie po pierwszym urządzeniu"
        Me.chkScannerBreak.UseVisualStyleBackColor = True
        '
        'txtScannerUuid
        '
        Me.txtScannerUuid.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtScannerUuid.Location = New System.Drawing.Point(124, 134)
        Me.txtScannerUuid.Name = "txtScannerUuid"
        Me.txtScannerUuid.Size = New System.Drawing.Size(140, 20)
        Me.txtScannerUuid.TabIndex = 16
        '
        'cmbScannerManuf
        '
        Me.cmbScannerManuf.FormattingEnabled = True
        Me.cmbScannerManuf.Items.AddRange(New Object() {"wszystkie"})
        Me.cmbScannerManuf.Location = New System.Drawing.Point(124, 97)
        Me.cmbScannerManuf.Name = "cmbScannerManuf"
        Me.cmbScannerManuf.Size = New System.Drawing.Size(140, 21)
        Me.cmbScannerManuf.TabIndex = 15
        '
        'cmbScannerRssi
        '
        Me.cmbScannerRssi.FormattingEnabled = True
        Me.cmbScannerRssi.Items.AddRange(New Object() {"~2m", "~5m", "~10m", "~20m", "~50m", "~100m", "~200m"})
        Me.cmbScannerRssi.Location = New System.Drawing.Point(124, 63)
        Me.cmbScannerRssi.Name = "cmbScannerRssi"
        Me.cmbScannerRssi.Size = New System.Drawing.Size(140, 21)
        Me.cmbScannerRssi.TabIndex = 14
        '
        'cmbScannerTime
        '
        Me.cmbScannerTime.FormattingEnabled = True
        Me.cmbScannerTime.Items.AddRange(New Object() {"1.5 sek.", "3 sek.", "4.5sek."})
        Me.cmbScannerTime.Location = New System.Drawing.Point(124, 30)
        Me.cmbScannerTime.Name = "cmbScannerTime"
        Me.cmbScannerTime.Size = New System.Drawing.Size(140, 21)
        Me.cmbScannerTime.TabIndex = 13
        '
        'imlIcon
        '
        Me.imlIcon.ImageStream = CType(resources.GetObject("imlIcon.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlIcon.TransparentColor = System.Drawing.Color.Transparent
        Me.imlIcon.Images.SetKeyName(0, "data1x")
        Me.imlIcon.Images.SetKeyName(1, "radio1")
        Me.imlIcon.Images.SetKeyName(2, "key1")
        Me.imlIcon.Images.SetKeyName(3, "firmware1")
        Me.imlIcon.Images.SetKeyName(4, "scan1")
        Me.imlIcon.Images.SetKeyName(5, "data2x")
        Me.imlIcon.Images.SetKeyName(6, "radio2")
        Me.imlIcon.Images.SetKeyName(7, "key2")
        Me.imlIcon.Images.SetKeyName(8, "scan2")
        Me.imlIcon.Images.SetKeyName(9, "firmware2")
        Me.imlIcon.Images.SetKeyName(10, "acc1")
        Me.imlIcon.Images.SetKeyName(11, "acc2")
        Me.imlIcon.Images.SetKeyName(12, "thermo1")
        Me.imlIcon.Images.SetKeyName(13, "thermo2")
        Me.imlIcon.Images.SetKeyName(14, "higro1")
        Me.imlIcon.Images.SetKeyName(15, "higro2")
        Me.imlIcon.Images.SetKeyName(16, "out1")
        Me.imlIcon.Images.SetKeyName(17, "out2")
        Me.imlIcon.Images.SetKeyName(18, "kont1")
        Me.imlIcon.Images.SetKeyName(19, "kont2")
        Me.imlIcon.Images.SetKeyName(20, "data1")
        Me.imlIcon.Images.SetKeyName(21, "data2")
        Me.imlIcon.Images.SetKeyName(22, "input1")
        Me.imlIcon.Images.SetKeyName(23, "input2")
        Me.imlIcon.Images.SetKeyName(24, "terminal1")
        Me.imlIcon.Images.SetKeyName(25, "terminal2")
        Me.imlIcon.Images.SetKeyName(26, "energy1")
        Me.imlIcon.Images.SetKeyName(27, "energy2")
        Me.imlIcon.Images.SetKeyName(28, "sms1")
        Me.imlIcon.Images.SetKeyName(29, "sms2")
        Me.imlIcon.Images.SetKeyName(30, "gsm1")
        Me.imlIcon.Images.SetKeyName(31, "gsm2")
        Me.imlIcon.Images.SetKeyName(32, "clip1")
        Me.imlIcon.Images.SetKeyName(33, "clip2")
        Me.imlIcon.Images.SetKeyName(34, "alarm1")
        Me.imlIcon.Images.SetKeyName(35, "alarm2")
        Me.imlIcon.Images.SetKeyName(36, "http1")
        Me.imlIcon.Images.SetKeyName(37, "http2")
        Me.imlIcon.Images.SetKeyName(38, "link1")
        Me.imlIcon.Images.SetKeyName(39, "link2")
        Me.imlIcon.Images.SetKeyName(40, "beacon1")
        Me.imlIcon.Images.SetKeyName(41, "beacon2")
        Me.imlIcon.Images.SetKeyName(42, "press1")
        Me.imlIcon.Images.SetKeyName(43, "press2")
        Me.imlIcon.Images.SetKeyName(44, "demo1")
        Me.imlIcon.Images.SetKeyName(45, "demo2")
        Me.imlIcon.Images.SetKeyName(46, "thermocoupe1")
        Me.imlIcon.Images.SetKeyName(47, "thermocoupe2")
        Me.imlIcon.Images.SetKeyName(48, "adc1")
        Me.imlIcon.Images.SetKeyName(49, "adc2")
        '
        'ofdFirmware
        '
        Me.ofdFirmware.FileName = "OpenFileDialog1"
        '
        'gbAcc
        '
        Me.gbAcc.Controls.Add(Me.cmbAccTime)
        Me.gbAcc.Controls.Add(Me.Label17)
        Me.gbAcc.Controls.Add(Me.clbAccAlarm)
        Me.gbAcc.Controls.Add(Me.lblTbAcc)
        Me.gbAcc.Controls.Add(Me.tbAcc)
        Me.gbAcc.Controls.Add(Me.chkAccEeprom)
        Me.gbAcc.Controls.Add(Me.btnAccWrite)
        Me.gbAcc.Location = New System.Drawing.Point(464, 15)
        Me.gbAcc.Name = "gbAcc"
        Me.gbAcc.Size = New System.Drawing.Size(302, 362)
        Me.gbAcc.TabIndex = 11
        Me.gbAcc.TabStop = False
        '
        'cmbAccTime
        '
        Me.cmbAccTime.FormattingEnabled = True
        Me.cmbAccTime.Items.AddRange(New Object() {"0 min.", "15 sek.", "30 sek.", "1 min.", "2 min.", "5 min.", "10 min", "30 min.", "60 min."})
        Me.cmbAccTime.Location = New System.Drawing.Point(172, 216)
        Me.cmbAccTime.Name = "cmbAccTime"
        Me.cmbAccTime.Size = New System.Drawing.Size(87, 21)
        Me.cmbAccTime.TabIndex = 35
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(21, 218)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(151, 14)
        Me.Label17.TabIndex = 34
        Me.Label17.Text = "Timer uruchamiany alarmem:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'clbAccAlarm
        '
        Me.clbAccAlarm.FormattingEnabled = True
        Me.clbAccAlarm.Items.AddRange(New Object() {"Alarm gdy urządzenie poruszono", "Alarm gdy urządzenie jest w spoczynku", "Alarm gdy urządzenie leży poziomo", "Alarm gdy urządzenie ustawiono pionowo", "Alarm gdy urządzenie obrócono", "Alarm gdy urządzenie zmieniło pozycję"})
        Me.clbAccAlarm.Location = New System.Drawing.Point(30, 95)
        Me.clbAccAlarm.Name = "clbAccAlarm"
        Me.clbAccAlarm.Size = New System.Drawing.Size(238, 94)
        Me.clbAccAlarm.TabIndex = 33
        '
        'lblTbAcc
        '
        Me.lblTbAcc.Location = New System.Drawing.Point(85, 33)
        Me.lblTbAcc.Name = "lblTbAcc"
        Me.lblTbAcc.Size = New System.Drawing.Size(120, 11)
        Me.lblTbAcc.TabIndex = 27
        Me.lblTbAcc.Text = "Czułość 5%"
        Me.lblTbAcc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbAcc
        '
        Me.tbAcc.Location = New System.Drawing.Point(19, 48)
        Me.tbAcc.Maximum = 5
        Me.tbAcc.Minimum = 1
        Me.tbAcc.Name = "tbAcc"
        Me.tbAcc.Size = New System.Drawing.Size(259, 45)
        Me.tbAcc.TabIndex = 26
        Me.tbAcc.Value = 1
        '
        'chkAccEeprom
        '
        Me.chkAccEeprom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkAccEeprom.Location = New System.Drawing.Point(32, 262)
        Me.chkAccEeprom.Name = "chkAccEeprom"
        Me.chkAccEeprom.Size = New System.Drawing.Size(249, 24)
        Me.chkAccEeprom.TabIndex = 24
        Me.chkAccEeprom.Text = "Zapisuj w pamięci  zdarzenia alarmowe"
        Me.chkAccEeprom.UseVisualStyleBackColor = True
        '
        'btnAccWrite
        '
        Me.btnAccWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnAccWrite.Location = New System.Drawing.Point(20, 321)
        Me.btnAccWrite.Name = "btnAccWrite"
        Me.btnAccWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnAccWrite.TabIndex = 18
        Me.btnAccWrite.Text = "Zapisz"
        Me.btnAccWrite.UseVisualStyleBackColor = True
        '
        'gbLed
        '
        Me.gbLed.Controls.Add(Me.clbLedGroup)
        Me.gbLed.Controls.Add(Me.Label9)
        Me.gbLed.Controls.Add(Me.clbLedSensor)
        Me.gbLed.Controls.Add(Me.btnLedWrite)
        Me.gbLed.Location = New System.Drawing.Point(1106, 328)
        Me.gbLed.Name = "gbLed"
        Me.gbLed.Size = New System.Drawing.Size(302, 195)
        Me.gbLed.TabIndex = 15
        Me.gbLed.TabStop = False
        Me.gbLed.Visible = False
        '
        'clbLedGroup
        '
        Me.clbLedGroup.FormattingEnabled = True
        Me.clbLedGroup.Items.AddRange(New Object() {"grupy A", "grupy B", "grupy C", "grupy D", "grupy E", "grupy F", "grupy G", "grupy H", "grupy I", "grupy J", "grupy K", "grupy L"})
        Me.clbLedGroup.Location = New System.Drawing.Point(31, 58)
        Me.clbLedGroup.Name = "clbLedGroup"
        Me.clbLedGroup.Size = New System.Drawing.Size(83, 64)
        Me.clbLedGroup.TabIndex = 35
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(28, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(218, 13)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "Sygnalizuj odebranie alarmu z:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'clbLedSensor
        '
        Me.clbLedSensor.FormattingEnabled = True
        Me.clbLedSensor.Items.AddRange(New Object() {"czujnika ruchu", "czujnika położenia", "czujnika temperatury", "czujnika wilgotności"})
        Me.clbLedSensor.Location = New System.Drawing.Point(135, 58)
        Me.clbLedSensor.Name = "clbLedSensor"
        Me.clbLedSensor.Size = New System.Drawing.Size(126, 64)
        Me.clbLedSensor.TabIndex = 32
        '
        'btnLedWrite
        '
        Me.btnLedWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnLedWrite.Location = New System.Drawing.Point(20, 154)
        Me.btnLedWrite.Name = "btnLedWrite"
        Me.btnLedWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnLedWrite.TabIndex = 19
        Me.btnLedWrite.Text = "Zapisz"
        Me.btnLedWrite.UseVisualStyleBackColor = True
        '
        'timAct
        '
        Me.timAct.Interval = 30000
        '
        'gbOut2
        '
        Me.gbOut2.Controls.Add(Me.chkOut2List)
        Me.gbOut2.Controls.Add(Me.chkOut2Ack)
        Me.gbOut2.Controls.Add(Me.Label19)
        Me.gbOut2.Controls.Add(Me.clbOut2Sensor)
        Me.gbOut2.Controls.Add(Me.Label20)
        Me.gbOut2.Controls.Add(Me.cmbOut2Time)
        Me.gbOut2.Controls.Add(Me.cmbOut2Type2)
        Me.gbOut2.Controls.Add(Me.Label21)
        Me.gbOut2.Controls.Add(Me.cmbOut2Type1)
        Me.gbOut2.Controls.Add(Me.btnOut2Write)
        Me.gbOut2.Location = New System.Drawing.Point(779, 17)
        Me.gbOut2.Name = "gbOut2"
        Me.gbOut2.Size = New System.Drawing.Size(302, 295)
        Me.gbOut2.TabIndex = 31
        Me.gbOut2.TabStop = False
        Me.gbOut2.Visible = False
        '
        'chkOut2List
        '
        Me.chkOut2List.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkOut2List.Location = New System.Drawing.Point(37, 181)
        Me.chkOut2List.Name = "chkOut2List"
        Me.chkOut2List.Size = New System.Drawing.Size(249, 24)
        Me.chkOut2List.TabIndex = 37
        Me.chkOut2List.Text = "Uwzgledniaj tylko piloty z listy"
        Me.chkOut2List.UseVisualStyleBackColor = True
        '
        'chkOut2Ack
        '
        Me.chkOut2Ack.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkOut2Ack.Location = New System.Drawing.Point(37, 211)
        Me.chkOut2Ack.Name = "chkOut2Ack"
        Me.chkOut2Ack.Size = New System.Drawing.Size(249, 24)
        Me.chkOut2Ack.TabIndex = 36
        Me.chkOut2Ack.Text = "Wysyłaj potwierdzenie"
        Me.chkOut2Ack.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(31, 118)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(218, 13)
        Me.Label19.TabIndex = 33
        Me.Label19.Text = "Zmień stan wyjścia gdy:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'clbOut2Sensor
        '
        Me.clbOut2Sensor.FormattingEnabled = True
        Me.clbOut2Sensor.Items.AddRange(New Object() {"naciśnięto przycisk A", "naciśnięto przycisk B"})
        Me.clbOut2Sensor.Location = New System.Drawing.Point(34, 134)
        Me.clbOut2Sensor.Name = "clbOut2Sensor"
        Me.clbOut2Sensor.Size = New System.Drawing.Size(133, 34)
        Me.clbOut2Sensor.TabIndex = 32
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(12, 69)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(100, 13)
        Me.Label20.TabIndex = 31
        Me.Label20.Text = "Czas załączenia:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbOut2Time
        '
        Me.cmbOut2Time.FormattingEnabled = True
        Me.cmbOut2Time.Items.AddRange(New Object() {"0.1 sek.", "0.2 sek.", "0.5 sek.", "1 sek.", "2 sek.", "5 sek.", "10 sek.", "15 sek.", "30 sek.", "1 min.", "2 min", "5 min.", "10 min.", "15 min.", "30 min.", "60 min."})
        Me.cmbOut2Time.Location = New System.Drawing.Point(112, 66)
        Me.cmbOut2Time.Name = "cmbOut2Time"
        Me.cmbOut2Time.Size = New System.Drawing.Size(152, 21)
        Me.cmbOut2Time.TabIndex = 30
        '
        'cmbOut2Type2
        '
        Me.cmbOut2Type2.FormattingEnabled = True
        Me.cmbOut2Type2.Items.AddRange(New Object() {"Monostabilne", "Bistabilne"})
        Me.cmbOut2Type2.Location = New System.Drawing.Point(164, 32)
        Me.cmbOut2Type2.Name = "cmbOut2Type2"
        Me.cmbOut2Type2.Size = New System.Drawing.Size(100, 21)
        Me.cmbOut2Type2.TabIndex = 28
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(12, 35)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(100, 13)
        Me.Label21.TabIndex = 27
        Me.Label21.Text = "Typ wyjścia:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbOut2Type1
        '
        Me.cmbOut2Type1.FormattingEnabled = True
        Me.cmbOut2Type1.Items.AddRange(New Object() {"NO", "NC"})
        Me.cmbOut2Type1.Location = New System.Drawing.Point(112, 32)
        Me.cmbOut2Type1.Name = "cmbOut2Type1"
        Me.cmbOut2Type1.Size = New System.Drawing.Size(46, 21)
        Me.cmbOut2Type1.TabIndex = 26
        '
        'btnOut2Write
        '
        Me.btnOut2Write.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnOut2Write.Location = New System.Drawing.Point(24, 254)
        Me.btnOut2Write.Name = "btnOut2Write"
        Me.btnOut2Write.Size = New System.Drawing.Size(262, 26)
        Me.btnOut2Write.TabIndex = 19
        Me.btnOut2Write.Text = "Zapisz"
        Me.btnOut2Write.UseVisualStyleBackColor = True
        '
        'gbAlarm
        '
        Me.gbAlarm.Controls.Add(Me.chkAlarmSign)
        Me.gbAlarm.Controls.Add(Me.Label23)
        Me.gbAlarm.Controls.Add(Me.txtAlarmPswd)
        Me.gbAlarm.Controls.Add(Me.clbAlarmGroup)
        Me.gbAlarm.Controls.Add(Me.Label26)
        Me.gbAlarm.Controls.Add(Me.clbAlarmSensor)
        Me.gbAlarm.Controls.Add(Me.btnAlarmWrite)
        Me.gbAlarm.Location = New System.Drawing.Point(464, 386)
        Me.gbAlarm.Name = "gbAlarm"
        Me.gbAlarm.Size = New System.Drawing.Size(302, 295)
        Me.gbAlarm.TabIndex = 34
        Me.gbAlarm.TabStop = False
        '
        'chkAlarmSign
        '
        Me.chkAlarmSign.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkAlarmSign.Location = New System.Drawing.Point(40, 175)
        Me.chkAlarmSign.Name = "chkAlarmSign"
        Me.chkAlarmSign.Size = New System.Drawing.Size(212, 24)
        Me.chkAlarmSign.TabIndex = 42
        Me.chkAlarmSign.Text = "Sprawdzaj cyfrowy podpis"
        Me.chkAlarmSign.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(10, 210)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(106, 20)
        Me.Label23.TabIndex = 41
        Me.Label23.Text = "Hasło podpisu:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAlarmPswd
        '
        Me.txtAlarmPswd.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtAlarmPswd.Location = New System.Drawing.Point(118, 212)
        Me.txtAlarmPswd.Name = "txtAlarmPswd"
        Me.txtAlarmPswd.Size = New System.Drawing.Size(148, 20)
        Me.txtAlarmPswd.TabIndex = 40
        '
        'clbAlarmGroup
        '
        Me.clbAlarmGroup.FormattingEnabled = True
        Me.clbAlarmGroup.Items.AddRange(New Object() {"grupy A", "grupy B", "grupy C", "grupy D", "grupy E", "grupy F", "grupy G", "grupy H", "grupy I", "grupy J", "grupy K", "grupy L"})
        Me.clbAlarmGroup.Location = New System.Drawing.Point(30, 51)
        Me.clbAlarmGroup.Name = "clbAlarmGroup"
        Me.clbAlarmGroup.Size = New System.Drawing.Size(83, 109)
        Me.clbAlarmGroup.TabIndex = 39
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(27, 35)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(218, 13)
        Me.Label26.TabIndex = 38
        Me.Label26.Text = "Powiadamiaj przez GSM o alarmach z:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'clbAlarmSensor
        '
        Me.clbAlarmSensor.FormattingEnabled = True
        Me.clbAlarmSensor.Items.AddRange(New Object() {"czujnika ruchu", "czujnika położenia", "czujnika temperatury", "czujnika wilgotności", "czujnika Halla/wejścia", "czujnika spoczynku", "timera", "czujnika zmiany poł.", "magnetometru"})
        Me.clbAlarmSensor.Location = New System.Drawing.Point(125, 51)
        Me.clbAlarmSensor.Name = "clbAlarmSensor"
        Me.clbAlarmSensor.Size = New System.Drawing.Size(153, 109)
        Me.clbAlarmSensor.TabIndex = 37
        '
        'btnAlarmWrite
        '
        Me.btnAlarmWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnAlarmWrite.Location = New System.Drawing.Point(20, 254)
        Me.btnAlarmWrite.Name = "btnAlarmWrite"
        Me.btnAlarmWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnAlarmWrite.TabIndex = 16
        Me.btnAlarmWrite.Text = "Zapisz"
        Me.btnAlarmWrite.UseVisualStyleBackColor = True
        '
        'gbGsm
        '
        Me.gbGsm.Controls.Add(Me.chkGsmRoaming)
        Me.gbGsm.Controls.Add(Me.lblGsmName)
        Me.gbGsm.Controls.Add(Me.txtGsmName)
        Me.gbGsm.Controls.Add(Me.txtGsmPin)
        Me.gbGsm.Controls.Add(Me.lblGsmPin)
        Me.gbGsm.Controls.Add(Me.btnWriteGsm)
        Me.gbGsm.Location = New System.Drawing.Point(1102, 25)
        Me.gbGsm.Name = "gbGsm"
        Me.gbGsm.Size = New System.Drawing.Size(302, 295)
        Me.gbGsm.TabIndex = 35
        Me.gbGsm.TabStop = False
        Me.gbGsm.Visible = False
        '
        'chkGsmRoaming
        '
        Me.chkGsmRoaming.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkGsmRoaming.Location = New System.Drawing.Point(34, 173)
        Me.chkGsmRoaming.Name = "chkGsmRoaming"
        Me.chkGsmRoaming.Size = New System.Drawing.Size(262, 24)
        Me.chkGsmRoaming.TabIndex = 49
        Me.chkGsmRoaming.Text = "Zezwalaj na roaming"
        Me.chkGsmRoaming.UseVisualStyleBackColor = True
        '
        'lblGsmName
        '
        Me.lblGsmName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblGsmName.ForeColor = System.Drawing.Color.Black
        Me.lblGsmName.Location = New System.Drawing.Point(31, 56)
        Me.lblGsmName.Name = "lblGsmName"
        Me.lblGsmName.Size = New System.Drawing.Size(103, 20)
        Me.lblGsmName.TabIndex = 46
        Me.lblGsmName.Text = "Nazwa urządzenia:"
        Me.lblGsmName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGsmName
        '
        Me.txtGsmName.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtGsmName.Location = New System.Drawing.Point(138, 57)
        Me.txtGsmName.MaxLength = 16
        Me.txtGsmName.Name = "txtGsmName"
        Me.txtGsmName.Size = New System.Drawing.Size(140, 20)
        Me.txtGsmName.TabIndex = 45
        '
        'txtGsmPin
        '
        Me.txtGsmPin.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtGsmPin.Location = New System.Drawing.Point(153, 117)
        Me.txtGsmPin.MaxLength = 4
        Me.txtGsmPin.Name = "txtGsmPin"
        Me.txtGsmPin.Size = New System.Drawing.Size(52, 21)
        Me.txtGsmPin.TabIndex = 44
        Me.txtGsmPin.Text = "0000"
        '
        'lblGsmPin
        '
        Me.lblGsmPin.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblGsmPin.ForeColor = System.Drawing.Color.Black
        Me.lblGsmPin.Location = New System.Drawing.Point(21, 119)
        Me.lblGsmPin.Name = "lblGsmPin"
        Me.lblGsmPin.Size = New System.Drawing.Size(130, 17)
        Me.lblGsmPin.TabIndex = 43
        Me.lblGsmPin.Text = "Kod PIN dla karty SIM:"
        Me.lblGsmPin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnWriteGsm
        '
        Me.btnWriteGsm.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnWriteGsm.Location = New System.Drawing.Point(20, 254)
        Me.btnWriteGsm.Name = "btnWriteGsm"
        Me.btnWriteGsm.Size = New System.Drawing.Size(262, 26)
        Me.btnWriteGsm.TabIndex = 19
        Me.btnWriteGsm.Text = "Zapisz"
        Me.btnWriteGsm.UseVisualStyleBackColor = True
        '
        'gbSms
        '
        Me.gbSms.Controls.Add(Me.cmbSmsNotify2)
        Me.gbSms.Controls.Add(Me.cmbSmsNotify1)
        Me.gbSms.Controls.Add(Me.lblSmsNumber2)
        Me.gbSms.Controls.Add(Me.txtSmsNumber2)
        Me.gbSms.Controls.Add(Me.lblSmsNumber1)
        Me.gbSms.Controls.Add(Me.txtSmsNumber1)
        Me.gbSms.Controls.Add(Me.cmbSmsTest)
        Me.gbSms.Controls.Add(Me.chkSmsTest)
        Me.gbSms.Controls.Add(Me.chkSmsAlarmOff)
        Me.gbSms.Controls.Add(Me.chkSmsAlarmOn)
        Me.gbSms.Controls.Add(Me.btnSmsWrite)
        Me.gbSms.Location = New System.Drawing.Point(29, 421)
        Me.gbSms.Name = "gbSms"
        Me.gbSms.Size = New System.Drawing.Size(302, 295)
        Me.gbSms.TabIndex = 36
        Me.gbSms.TabStop = False
        Me.gbSms.Visible = False
        '
        'cmbSmsNotify2
        '
        Me.cmbSmsNotify2.FormattingEnabled = True
        Me.cmbSmsNotify2.Items.AddRange(New Object() {"SMS", "CLIP"})
        Me.cmbSmsNotify2.Location = New System.Drawing.Point(70, 73)
        Me.cmbSmsNotify2.Name = "cmbSmsNotify2"
        Me.cmbSmsNotify2.Size = New System.Drawing.Size(52, 21)
        Me.cmbSmsNotify2.TabIndex = 35
        '
        'cmbSmsNotify1
        '
        Me.cmbSmsNotify1.FormattingEnabled = True
        Me.cmbSmsNotify1.Items.AddRange(New Object() {"SMS", "CLIP"})
        Me.cmbSmsNotify1.Location = New System.Drawing.Point(70, 34)
        Me.cmbSmsNotify1.Name = "cmbSmsNotify1"
        Me.cmbSmsNotify1.Size = New System.Drawing.Size(52, 21)
        Me.cmbSmsNotify1.TabIndex = 34
        '
        'lblSmsNumber2
        '
        Me.lblSmsNumber2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSmsNumber2.ForeColor = System.Drawing.Color.Black
        Me.lblSmsNumber2.Location = New System.Drawing.Point(6, 75)
        Me.lblSmsNumber2.Name = "lblSmsNumber2"
        Me.lblSmsNumber2.Size = New System.Drawing.Size(65, 16)
        Me.lblSmsNumber2.TabIndex = 33
        Me.lblSmsNumber2.Text = "Numer:"
        Me.lblSmsNumber2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSmsNumber2
        '
        Me.txtSmsNumber2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtSmsNumber2.Location = New System.Drawing.Point(134, 74)
        Me.txtSmsNumber2.Name = "txtSmsNumber2"
        Me.txtSmsNumber2.Size = New System.Drawing.Size(140, 20)
        Me.txtSmsNumber2.TabIndex = 32
        '
        'lblSmsNumber1
        '
        Me.lblSmsNumber1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSmsNumber1.ForeColor = System.Drawing.Color.Black
        Me.lblSmsNumber1.Location = New System.Drawing.Point(19, 34)
        Me.lblSmsNumber1.Name = "lblSmsNumber1"
        Me.lblSmsNumber1.Size = New System.Drawing.Size(52, 16)
        Me.lblSmsNumber1.TabIndex = 31
        Me.lblSmsNumber1.Text = "Numer:"
        Me.lblSmsNumber1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSmsNumber1
        '
        Me.txtSmsNumber1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtSmsNumber1.Location = New System.Drawing.Point(134, 35)
        Me.txtSmsNumber1.Name = "txtSmsNumber1"
        Me.txtSmsNumber1.Size = New System.Drawing.Size(140, 20)
        Me.txtSmsNumber1.TabIndex = 30
        '
        'cmbSmsTest
        '
        Me.cmbSmsTest.FormattingEnabled = True
        Me.cmbSmsTest.Items.AddRange(New Object() {"6h", "12h", "24h", "3 dni", "tydzień"})
        Me.cmbSmsTest.Location = New System.Drawing.Point(188, 199)
        Me.cmbSmsTest.Name = "cmbSmsTest"
        Me.cmbSmsTest.Size = New System.Drawing.Size(86, 21)
        Me.cmbSmsTest.TabIndex = 29
        '
        'chkSmsTest
        '
        Me.chkSmsTest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkSmsTest.Location = New System.Drawing.Point(32, 197)
        Me.chkSmsTest.Name = "chkSmsTest"
        Me.chkSmsTest.Size = New System.Drawing.Size(249, 24)
        Me.chkSmsTest.TabIndex = 24
        Me.chkSmsTest.Text = "Testowe powiadomienie co:"
        Me.chkSmsTest.UseVisualStyleBackColor = True
        '
        'chkSmsAlarmOff
        '
        Me.chkSmsAlarmOff.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkSmsAlarmOff.Location = New System.Drawing.Point(32, 157)
        Me.chkSmsAlarmOff.Name = "chkSmsAlarmOff"
        Me.chkSmsAlarmOff.Size = New System.Drawing.Size(264, 24)
        Me.chkSmsAlarmOff.TabIndex = 22
        Me.chkSmsAlarmOff.Text = "Powiadamiaj gdy alarm zaniknął"
        Me.chkSmsAlarmOff.UseVisualStyleBackColor = True
        '
        'chkSmsAlarmOn
        '
        Me.chkSmsAlarmOn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkSmsAlarmOn.Location = New System.Drawing.Point(32, 117)
        Me.chkSmsAlarmOn.Name = "chkSmsAlarmOn"
        Me.chkSmsAlarmOn.Size = New System.Drawing.Size(262, 24)
        Me.chkSmsAlarmOn.TabIndex = 21
        Me.chkSmsAlarmOn.Text = "Powiadamiaj gdy alarm się pojawił"
        Me.chkSmsAlarmOn.UseVisualStyleBackColor = True
        '
        'btnSmsWrite
        '
        Me.btnSmsWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSmsWrite.Location = New System.Drawing.Point(20, 254)
        Me.btnSmsWrite.Name = "btnSmsWrite"
        Me.btnSmsWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnSmsWrite.TabIndex = 18
        Me.btnSmsWrite.Text = "Zapisz"
        Me.btnSmsWrite.UseVisualStyleBackColor = True
        '
        'gbHttp
        '
        Me.gbHttp.Controls.Add(Me.lblHttpUrl)
        Me.gbHttp.Controls.Add(Me.txtHttpUrl)
        Me.gbHttp.Controls.Add(Me.cmbHttpTest)
        Me.gbHttp.Controls.Add(Me.chkHttpTest)
        Me.gbHttp.Controls.Add(Me.chkHttpAlarmOff)
        Me.gbHttp.Controls.Add(Me.chkHttpAlarmOn)
        Me.gbHttp.Controls.Add(Me.btnWriteHttp)
        Me.gbHttp.Location = New System.Drawing.Point(779, 327)
        Me.gbHttp.Name = "gbHttp"
        Me.gbHttp.Size = New System.Drawing.Size(302, 295)
        Me.gbHttp.TabIndex = 37
        Me.gbHttp.TabStop = False
        Me.gbHttp.Visible = False
        '
        'lblHttpUrl
        '
        Me.lblHttpUrl.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblHttpUrl.ForeColor = System.Drawing.Color.Black
        Me.lblHttpUrl.Location = New System.Drawing.Point(28, 35)
        Me.lblHttpUrl.Name = "lblHttpUrl"
        Me.lblHttpUrl.Size = New System.Drawing.Size(185, 16)
        Me.lblHttpUrl.TabIndex = 31
        Me.lblHttpUrl.Text = "Adres URL skryptu PHP:"
        Me.lblHttpUrl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHttpUrl
        '
        Me.txtHttpUrl.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtHttpUrl.Location = New System.Drawing.Point(29, 51)
        Me.txtHttpUrl.Multiline = True
        Me.txtHttpUrl.Name = "txtHttpUrl"
        Me.txtHttpUrl.Size = New System.Drawing.Size(245, 51)
        Me.txtHttpUrl.TabIndex = 30
        '
        'cmbHttpTest
        '
        Me.cmbHttpTest.FormattingEnabled = True
        Me.cmbHttpTest.Items.AddRange(New Object() {"30 sek.", "1 min.", "2 min.", "5 min.", "10 min.", "30 min.", "1 godz.", "2 godz.", "6 godz.", "12 godz.", "24 godz."})
        Me.cmbHttpTest.Location = New System.Drawing.Point(150, 199)
        Me.cmbHttpTest.Name = "cmbHttpTest"
        Me.cmbHttpTest.Size = New System.Drawing.Size(124, 21)
        Me.cmbHttpTest.TabIndex = 29
        '
        'chkHttpTest
        '
        Me.chkHttpTest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkHttpTest.Location = New System.Drawing.Point(32, 197)
        Me.chkHttpTest.Name = "chkHttpTest"
        Me.chkHttpTest.Size = New System.Drawing.Size(249, 24)
        Me.chkHttpTest.TabIndex = 24
        Me.chkHttpTest.Text = "Wywołuj skrypt co:"
        Me.chkHttpTest.UseVisualStyleBackColor = True
        '
        'chkHttpAlarmOff
        '
        Me.chkHttpAlarmOff.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkHttpAlarmOff.Location = New System.Drawing.Point(32, 157)
        Me.chkHttpAlarmOff.Name = "chkHttpAlarmOff"
        Me.chkHttpAlarmOff.Size = New System.Drawing.Size(264, 24)
        Me.chkHttpAlarmOff.TabIndex = 22
        Me.chkHttpAlarmOff.Text = "Wywołuj skrypt gdy alarm zaniknął"
        Me.chkHttpAlarmOff.UseVisualStyleBackColor = True
        '
        'chkHttpAlarmOn
        '
        Me.chkHttpAlarmOn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkHttpAlarmOn.Location = New System.Drawing.Point(32, 117)
        Me.chkHttpAlarmOn.Name = "chkHttpAlarmOn"
        Me.chkHttpAlarmOn.Size = New System.Drawing.Size(262, 24)
        Me.chkHttpAlarmOn.TabIndex = 21
        Me.chkHttpAlarmOn.Text = "Wywołuj skrypt gdy alarm się pojawił"
        Me.chkHttpAlarmOn.UseVisualStyleBackColor = True
        '
        'btnWriteHttp
        '
        Me.btnWriteHttp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnWriteHttp.Location = New System.Drawing.Point(20, 254)
        Me.btnWriteHttp.Name = "btnWriteHttp"
        Me.btnWriteHttp.Size = New System.Drawing.Size(262, 26)
        Me.btnWriteHttp.TabIndex = 18
        Me.btnWriteHttp.Text = "Zapisz"
        Me.btnWriteHttp.UseVisualStyleBackColor = True
        '
        'gbGprs
        '
        Me.gbGprs.Controls.Add(Me.lblGprsPswd)
        Me.gbGprs.Controls.Add(Me.txtGprsPswd)
        Me.gbGprs.Controls.Add(Me.lblGprsApn)
        Me.gbGprs.Controls.Add(Me.txtGprsApn)
        Me.gbGprs.Controls.Add(Me.lblGprsUser)
        Me.gbGprs.Controls.Add(Me.txtGprsUser)
        Me.gbGprs.Controls.Add(Me.btnWriteGprs)
        Me.gbGprs.Location = New System.Drawing.Point(120, 312)
        Me.gbGprs.Name = "gbGprs"
        Me.gbGprs.Size = New System.Drawing.Size(302, 295)
        Me.gbGprs.TabIndex = 38
        Me.gbGprs.TabStop = False
        Me.gbGprs.Visible = False
        '
        'lblGprsPswd
        '
        Me.lblGprsPswd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblGprsPswd.ForeColor = System.Drawing.Color.Black
        Me.lblGprsPswd.Location = New System.Drawing.Point(35, 172)
        Me.lblGprsPswd.Name = "lblGprsPswd"
        Me.lblGprsPswd.Size = New System.Drawing.Size(68, 20)
        Me.lblGprsPswd.TabIndex = 51
        Me.lblGprsPswd.Text = "Hasło :"
        Me.lblGprsPswd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGprsPswd
        '
        Me.txtGprsPswd.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtGprsPswd.Location = New System.Drawing.Point(106, 173)
        Me.txtGprsPswd.MaxLength = 15
        Me.txtGprsPswd.Name = "txtGprsPswd"
        Me.txtGprsPswd.Size = New System.Drawing.Size(165, 20)
        Me.txtGprsPswd.TabIndex = 50
        '
        'lblGprsApn
        '
        Me.lblGprsApn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblGprsApn.ForeColor = System.Drawing.Color.Black
        Me.lblGprsApn.Location = New System.Drawing.Point(6, 57)
        Me.lblGprsApn.Name = "lblGprsApn"
        Me.lblGprsApn.Size = New System.Drawing.Size(97, 20)
        Me.lblGprsApn.TabIndex = 48
        Me.lblGprsApn.Text = "Nazwa APN:"
        Me.lblGprsApn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGprsApn
        '
        Me.txtGprsApn.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtGprsApn.Location = New System.Drawing.Point(104, 58)
        Me.txtGprsApn.MaxLength = 19
        Me.txtGprsApn.Name = "txtGprsApn"
        Me.txtGprsApn.Size = New System.Drawing.Size(165, 20)
        Me.txtGprsApn.TabIndex = 47
        '
        'lblGprsUser
        '
        Me.lblGprsUser.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblGprsUser.ForeColor = System.Drawing.Color.Black
        Me.lblGprsUser.Location = New System.Drawing.Point(17, 116)
        Me.lblGprsUser.Name = "lblGprsUser"
        Me.lblGprsUser.Size = New System.Drawing.Size(83, 20)
        Me.lblGprsUser.TabIndex = 46
        Me.lblGprsUser.Text = "Użytkownik:"
        Me.lblGprsUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGprsUser
        '
        Me.txtGprsUser.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtGprsUser.Location = New System.Drawing.Point(106, 117)
        Me.txtGprsUser.MaxLength = 15
        Me.txtGprsUser.Name = "txtGprsUser"
        Me.txtGprsUser.Size = New System.Drawing.Size(163, 20)
        Me.txtGprsUser.TabIndex = 45
        '
        'btnWriteGprs
        '
        Me.btnWriteGprs.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnWriteGprs.Location = New System.Drawing.Point(20, 254)
        Me.btnWriteGprs.Name = "btnWriteGprs"
        Me.btnWriteGprs.Size = New System.Drawing.Size(262, 26)
        Me.btnWriteGprs.TabIndex = 19
        Me.btnWriteGprs.Text = "Zapisz"
        Me.btnWriteGprs.UseVisualStyleBackColor = True
        '
        'btnSecurityWrite
        '
        Me.btnSecurityWrite.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.btnSecurityWrite.Location = New System.Drawing.Point(20, 154)
        Me.btnSecurityWrite.Name = "btnSecurityWrite"
        Me.btnSecurityWrite.Size = New System.Drawing.Size(262, 26)
        Me.btnSecurityWrite.TabIndex = 17
        Me.btnSecurityWrite.Text = "Zapisz"
        Me.btnSecurityWrite.UseVisualStyleBackColor = True
        '
        'txtSecuriryPswd
        '
        Me.txtSecuriryPswd.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.txtSecuriryPswd.Location = New System.Drawing.Point(124, 102)
        Me.txtSecuriryPswd.Name = "txtSecuriryPswd"
        Me.txtSecuriryPswd.Size = New System.Drawing.Size(140, 20)
        Me.txtSecuriryPswd.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(4, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Hasło:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkSecurityMac
        '
        Me.chkSecurityMac.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkSecurityMac.Location = New System.Drawing.Point(20, 32)
        Me.chkSecurityMac.Name = "chkSecurityMac"
        Me.chkSecurityMac.Size = New System.Drawing.Size(207, 24)
        Me.chkSecurityMac.TabIndex = 20
        Me.chkSecurityMac.Text = "Połączenie tylko z tego komputera"
        Me.chkSecurityMac.UseVisualStyleBackColor = True
        '
        'chkSecurityPswd
        '
        Me.chkSecurityPswd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.chkSecurityPswd.Location = New System.Drawing.Point(20, 60)
        Me.chkSecurityPswd.Name = "chkSecurityPswd"
        Me.chkSecurityPswd.Size = New System.Drawing.Size(259, 24)
        Me.chkSecurityPswd.TabIndex = 21
        Me.chkSecurityPswd.Text = "Połącznie będzie wymagało podania hasła"
        Me.chkSecurityPswd.UseVisualStyleBackColor = True
        '
        'gbSecurity
        '
        Me.gbSecurity.Controls.Add(Me.chkSecurityPswd)
        Me.gbSecurity.Controls.Add(Me.chkSecurityMac)
        Me.gbSecurity.Controls.Add(Me.Label4)
        Me.gbSecurity.Controls.Add(Me.txtSecuriryPswd)
        Me.gbSecurity.Controls.Add(Me.btnSecurityWrite)
        Me.gbSecurity.Location = New System.Drawing.Point(148, 75)
        Me.gbSecurity.Name = "gbSecurity"
        Me.gbSecurity.Size = New System.Drawing.Size(302, 195)
        Me.gbSecurity.TabIndex = 8
        Me.gbSecurity.TabStop = False
        '
        'frmDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1370, 746)
        Me.Controls.Add(Me.gbGprs)
        Me.Controls.Add(Me.gbHttp)
        Me.Controls.Add(Me.gbSms)
        Me.Controls.Add(Me.gbSecurity)
        Me.Controls.Add(Me.gbGsm)
        Me.Controls.Add(Me.gbAlarm)
        Me.Controls.Add(Me.gbOut2)
        Me.Controls.Add(Me.gbLed)
        Me.Controls.Add(Me.gbScanner)
        Me.Controls.Add(Me.gbAcc)
        Me.Controls.Add(Me.pnlToolbox)
        Me.Controls.Add(Me.pnlTitle)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDevice"
        Me.Text = "Form1"
        Me.pnlTitle.ResumeLayout(False)
        CType(Me.picSignal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBatt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDevice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picWait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbScanner.ResumeLayout(False)
        Me.gbScanner.PerformLayout()
        Me.gbAcc.ResumeLayout(False)
        Me.gbAcc.PerformLayout()
        CType(Me.tbAcc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbLed.ResumeLayout(False)
        Me.gbOut2.ResumeLayout(False)
        Me.gbAlarm.ResumeLayout(False)
        Me.gbAlarm.PerformLayout()
        Me.gbGsm.ResumeLayout(False)
        Me.gbGsm.PerformLayout()
        Me.gbSms.ResumeLayout(False)
        Me.gbSms.PerformLayout()
        Me.gbHttp.ResumeLayout(False)
        Me.gbHttp.PerformLayout()
        Me.gbGprs.ResumeLayout(False)
        Me.gbGprs.PerformLayout()
        Me.gbSecurity.ResumeLayout(False)
        Me.gbSecurity.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
