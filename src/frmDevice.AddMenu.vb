' Builds one toolbox entry for a menuTab value and prepares the settings page that goes with it. A
' white 138×40 panel holding an icon and a caption is stacked under the existing entries in
' pnlToolbox, and both the toolbox and the form grow to fit. Panel, label and picture all carry
' the tab in Tag and share the onMenuClick handler, so a click anywhere on the entry reaches that
' handler with the same value. For most tabs the matching user control is created once, placed at
' UCL, given the current language (and for some tabs a settings value), and the form is made tall
' enough for it. A few tabs (Out2, Gsm, Sms, Http, Gprs) only size the form to an existing group
' box, and Led only gets its caption and icon.
Partial Public Class frmDevice
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------------------------------------------

    ' Menu Items

    '-------------------------------------------------------------------------------------------------------------------
    Private Sub AddMenu(ByVal mnu As menuTab)
        ' The label and picture box sit inside the panel, so the panel is the only control added
        ' to the toolbox, and it is added at the very end.
        Dim pnl As New Panel
        Dim lbl As New Label
        Dim pb As New PictureBox

        With pnl
            ' The position is read from the toolbox height before it grows below, so each entry
            ' lands directly under the previous one. With a toolbox height of 0 the first panel
            ' sits at y 0 and the toolbox becomes 42. The second panel then sits at y 42, leaving
            ' a 2-pixel gap under each 40-pixel panel.
            .Location = New Point(2, pnlToolbox.Height)
            .Visible = True
        End With
        pnlToolbox.Height = pnlToolbox.Height + (42)
        ' The form height only ever grows here and is kept at least 96 pixels taller than the
        ' toolbox. For example, with the toolbox at 210 the form becomes at least 306 high.
        If Me.Height < pnlToolbox.Height + 96 Then Me.Height = pnlToolbox.Height + 96

        ' The same tab value goes into the Tag of the panel, the label and the picture box, so
        ' whichever of them raises Click, the sender carries the tab that was clicked.
        pnl.Tag = mnu
        pnl.BackColor = Color.White
        pnl.Controls.Add(lbl)
        pnl.Controls.Add(pb)
        pnl.Width = 138
        pnl.Height = 40
        AddHandler pnl.Click, AddressOf Me.onMenuClick

        With lbl
            .AutoSize = True
            .Location = New Point(44, 13)
            .Font = New Font("Tahoma", 8.25!, FontStyle.Bold)
            .ForeColor = Color.FromArgb(&H40, &H40, &H40)
            ' The form name is only a fallback caption. Every Case below replaces it, so it shows
            ' only for a menuTab value that has no Case.
            .Text = Me.Name
            .Tag = mnu
            AddHandler .Click, AddressOf Me.onMenuClick
        End With
        With pb
            .Width = 24 : .Height = 24
            ' The 24×24 icon spans x 16 to 40, and the caption starts at x 44, leaving a 4-pixel
            ' gap. The icon spans y 12 to 36, which centres it in the 40-pixel panel.
            .Location = New Point(16, 12)
            .Tag = mnu
            AddHandler .Click, AddressOf Me.onMenuClick
        End With

        ' In most cases the caption is Polish when Lang is "PL" and English otherwise. The user
        ' control is created only if its field is still Nothing, so a repeated call for the same
        ' tab reuses that control and does not add it to Controls twice. The toolbox panel,
        ' however, is built on every call, so a repeated call does add a second entry. All pages
        ' are placed at the same point UCL, so they overlap one another.
        Select Case mnu

            Case menuTab.Bluetooth
                lbl.Text = "Bluetooth"
                pb.Image = imlIcon.Images("radio1")
                If IsNothing(ucBluetooth) Then
                    ucBluetooth = New ucBluetooth
                    Me.Controls.Add(ucBluetooth)
                End If
                ucBluetooth.Location = UCL
                ' Language is assigned even when the control already existed, so a reused page
                ' picks up the current Lang value.
                ucBluetooth.Language = Lang
                If Me.Height < ucBluetooth.Height + 96 Then Me.Height = ucBluetooth.Height + 96
            Case menuTab.Security
                If Lang = "PL" Then
                    lbl.Text = "Ochrona"
                Else
                    lbl.Text = "Security"
                End If
                If IsNothing(ucSecurity) Then
                    ucSecurity = New ucSecurity
                    Me.Controls.Add(ucSecurity)
                End If
                ucSecurity.Location = UCL
                ucSecurity.Language = Lang
                ' The security page is handed SecuritySettings1 on every call, not just when it is
                ' first created.
                ucSecurity.Settings = SecuritySettings1
                pb.Image = imlIcon.Images("key1")
                If Me.Height < ucSecurity.Height + 96 Then Me.Height = ucSecurity.Height + 96
            Case menuTab.Data
                If Lang = "PL" Then lbl.Text = "Dane" Else lbl.Text = "Data"
                If IsNothing(ucData) Then
                    ucData = New ucData
                    Me.Controls.Add(ucData)
                End If
                ucData.Location = UCL
                ucData.Language = Lang
                pb.Image = imlIcon.Images("data1")
                If Me.Height < ucData.Height + 96 Then Me.Height = ucData.Height + 96
            Case menuTab.Scanner2
                If Lang = "PL" Then lbl.Text = "Skaner" Else lbl.Text = "Scanner"
                If IsNothing(ucScanner2) Then
                    ucScanner2 = New ucScanner2
                    Me.Controls.Add(ucScanner2)
                End If
                ucScanner2.Location = UCL
                ucScanner2.Language = Lang
                pb.Image = imlIcon.Images("scan1")
                If Me.Height < ucScanner2.Height + 96 Then Me.Height = ucScanner2.Height + 96
            Case menuTab.Firmware
                lbl.Text = "Firmware"
                If IsNothing(ucFirmware) Then
                    ucFirmware = New ucFirmware
                    Me.Controls.Add(ucFirmware)
                End If
                ucFirmware.Location = UCL
                ucFirmware.Language = Lang
                ' The description is the firmware description and date joined by two spaces. For
                ' example, "Main" and "v2" give "Main  v2".
                ucFirmware.FileDesc = Settings.FirmwareDesc & "  " & Settings.FirmwareDate
                ucFirmware.FileName = imgName
                pb.Image = imlIcon.Images("firmware1")
                If Me.Height < ucFirmware.Height + 96 Then Me.Height = ucFirmware.Height + 96
            Case menuTab.Thermo
                If Lang = "PL" Then lbl.Text = "Termometr" Else lbl.Text = "Thermometer"
                If IsNothing(ucThermo) Then
                    ucThermo = New ucThermo
                    Me.Controls.Add(ucThermo)
                End If
                ucThermo.Location = UCL
                ucThermo.Language = Lang
                pb.Image = imlIcon.Images("thermo1")
                If Me.Height < ucThermo.Height + 96 Then Me.Height = ucThermo.Height + 96
            Case menuTab.Thermocouple
                If Lang = "PL" Then lbl.Text = "Termopara" Else lbl.Text = "Thermocouple"
                If IsNothing(ucThermocouple) Then
                    ucThermocouple = New ucThermocouple
                    Me.Controls.Add(ucThermocouple)
                End If
                ucThermocouple.Location = UCL
                ucThermocouple.Language = Lang
                pb.Image = imlIcon.Images("thermocoupe1")
                If Me.Height < ucThermocouple.Height + 96 Then Me.Height = ucThermocouple.Height + 96
            Case menuTab.Acc
                If Lang = "PL" Then lbl.Text = "Akcelerometr" Else lbl.Text = "Accelerometer"
                If IsNothing(ucAcc) Then
                    ucAcc = New ucAcc
                    Me.Controls.Add(ucAcc)
                End If
                ucAcc.Location = UCL
                ucAcc.Language = Lang
                pb.Image = imlIcon.Images("acc1")
                If Me.Height < ucAcc.Height + 96 Then Me.Height = ucAcc.Height + 96
            Case menuTab.AccMag
                ' AccMag uses the same caption and icon as Acc, so the two tabs look identical in
                ' the toolbox. Only the page behind the entry differs, and this one also receives
                ' MagSettings.
                If Lang = "PL" Then lbl.Text = "Akcelerometr" Else lbl.Text = "Accelerometer"
                pb.Image = imlIcon.Images("acc1")
                If IsNothing(ucAccMag) Then
                    ucAccMag = New ucAccMag
                    Me.Controls.Add(ucAccMag)
                End If
                ucAccMag.Location = UCL
                ucAccMag.Language = Lang
                ucAccMag.Settings = MagSettings
                If Me.Height < ucAccMag.Height + 96 Then Me.Height = ucAccMag.Height + 96
            Case menuTab.Higro
                If Lang = "PL" Then lbl.Text = "Higrometr" Else lbl.Text = "Hygrometer"
                If IsNothing(ucHigro) Then
                    ucHigro = New ucHigro
                    Me.Controls.Add(ucHigro)
                End If
                ucHigro.Location = UCL
                ucHigro.Language = Lang
                pb.Image = imlIcon.Images("higro1")
                If Me.Height < ucHigro.Height + 96 Then Me.Height = ucHigro.Height + 96
            Case menuTab.Pressure
                If Lang = "PL" Then lbl.Text = "Barometr" Else lbl.Text = "Barometer"
                If IsNothing(ucPressure) Then
                    ucPressure = New ucPressure
                    Me.Controls.Add(ucPressure)
                End If
                ucPressure.Location = UCL
                ucPressure.Language = Lang
                pb.Image = imlIcon.Images("press1")
                If Me.Height < ucPressure.Height + 96 Then Me.Height = ucPressure.Height + 96
            Case menuTab.SensorAlarm
                If Lang = "PL" Then lbl.Text = "Alarm" Else lbl.Text = "Alert"
                If IsNothing(ucSensorAlarm) Then
                    ucSensorAlarm = New ucSensorAlarm
                    Me.Controls.Add(ucSensorAlarm)
                End If
                ucSensorAlarm.Location = UCL
                ucSensorAlarm.Language = Lang
                pb.Image = imlIcon.Images("alarm1")
                If Me.Height < ucSensorAlarm.Height + 96 Then Me.Height = ucSensorAlarm.Height + 96
            Case menuTab.ScannerAlarm
                If Lang = "PL" Then lbl.Text = "Alarm" Else lbl.Text = "Alert"
                If IsNothing(ucScannerAlarm) Then
                    ucScannerAlarm = New ucScannerAlarm
                    Me.Controls.Add(ucScannerAlarm)
                End If
                ucScannerAlarm.Location = UCL
                ucScannerAlarm.Language = Lang
                pb.Image = imlIcon.Images("alarm1")
                If Me.Height < ucScannerAlarm.Height + 96 Then Me.Height = ucScannerAlarm.Height + 96
            Case menuTab.Out
                If Lang = "PL" Then lbl.Text = "Wyjście" Else lbl.Text = "Output"
                If IsNothing(ucOut) Then
                    ucOut = New ucOut
                    Me.Controls.Add(ucOut)
                End If
                ucOut.Location = UCL
                ucOut.Language = Lang
                pb.Image = imlIcon.Images("out1")
                If Me.Height < ucOut.Height + 96 Then Me.Height = ucOut.Height + 96
            ' Out2, like Gsm, Sms, Http and Gprs further down, creates no user control. The form
            ' is only sized to a group box that already exists, and that group box is neither
            ' created nor positioned here.
            Case menuTab.Out2
                If Lang = "PL" Then lbl.Text = "Wyjście" Else lbl.Text = "Output"
                pb.Image = imlIcon.Images("out1")
                If Me.Height < gbOut2.Height + 96 Then Me.Height = gbOut2.Height + 96
            ' Led sets only a caption and an icon and leaves the form height as it is.
            Case menuTab.Led
                lbl.Text = "LED"
                pb.Image = imlIcon.Images("out1")
            Case menuTab.Scanner1
                If Lang = "PL" Then lbl.Text = "Skaner" Else lbl.Text = "Scanner"
                If IsNothing(ucScanner1) Then
                    ucScanner1 = New ucScanner1
                    Me.Controls.Add(ucScanner1)
                End If
                ucScanner1.Location = UCL
                ucScanner1.Language = Lang
                ' Bit 15 of OutputType decides the scanner mode. When the bit is set (e.g.
                ' &H8003), Settings.ScannerMode is passed on after CUShort, which throws
                ' OverflowException for values outside 0 to 65535. When the bit is clear (e.g.
                ' &H0003), the page gets &HFFFF (65535) instead.
                If (Settings.OutputType And &H8000) <> 0 Then ucScanner1.ScannerMode = CUShort(Settings.ScannerMode) Else ucScanner1.ScannerMode = &HFFFF
                ' Converting to UInt16 also throws OverflowException when ScannerRssi is below 0
                ' or above 65535.
                ucScanner1.ScannerRssi = CType(Settings.ScannerRssi, UInt16)
                ucScanner1.ScannerActive = Settings.ScannerActive
                pb.Image = imlIcon.Images("scan1")
                If Me.Height < ucScanner1.Height + 96 Then Me.Height = ucScanner1.Height + 96
            Case menuTab.Hall
                ' The Hall sensor reuses the "kont1" icon that Mag also uses.
                If Lang = "PL" Then lbl.Text = "Czujnik Halla" Else lbl.Text = "Hall sensor"
                pb.Image = imlIcon.Images("kont1")
                If IsNothing(ucHall) Then
                    ucHall = New ucHall
                    Me.Controls.Add(ucHall)
                End If
                ucHall.Location = UCL
                ucHall.Language = Lang
                If Me.Height < ucHall.Height + 96 Then Me.Height = ucHall.Height + 96
            Case menuTab.Input
                If Lang = "PL" Then lbl.Text = "Wejście" Else lbl.Text = "Input"
                pb.Image = imlIcon.Images("input1")
                If IsNothing(ucInput) Then
                    ucInput = New ucInput
                    Me.Controls.Add(ucInput)
                End If
                ucInput.Location = UCL
                ucInput.Language = Lang
                If Me.Height < ucInput.Height + 96 Then Me.Height = ucInput.Height + 96
            Case menuTab.Uart
                ' The Uart control must exist before the caption is set, because the caption is
                ' read from its MenuName rather than chosen by Lang here. Language is assigned
                ' first, so MenuName is read after the language has been set.
                If IsNothing(ucUart) Then
                    ucUart = New ucUart
                    Me.Controls.Add(ucUart)
                End If
                ucUart.Location = UCL
                ucUart.Language = Lang
                lbl.Text = ucUart.MenuName
                pb.Image = imlIcon.Images("link1")
                If Me.Height < ucUart.Height + 96 Then Me.Height = ucUart.Height + 96
            Case menuTab.Energy
                If Lang = "PL" Then lbl.Text = "Licznik" Else lbl.Text = "Counter"
                pb.Image = imlIcon.Images("energy1")
                If IsNothing(ucEnergy) Then
                    ucEnergy = New ucEnergy
                    Me.Controls.Add(ucEnergy)
                End If
                ucEnergy.Location = UCL
                ucEnergy.Language = Lang
                ' The energy page is handed EnergySettings on every call.
                ucEnergy.Settings = EnergySettings
                If Me.Height < ucEnergy.Height + 96 Then Me.Height = ucEnergy.Height + 96
            Case menuTab.Gsm
                lbl.Text = "GSM"
                pb.Image = imlIcon.Images("gsm1")
                ' Gsm has no page of its own here; only the gbGsm group box height is used to size
                ' the form.
                If Me.Height < gbGsm.Height + 96 Then Me.Height = gbGsm.Height + 96
            Case menuTab.Alarm
                If Lang = "PL" Then lbl.Text = "Alarm" Else lbl.Text = "Alert"
                ' This case is for menuTab.Alarm and uses the ucGsmAlarm control. SensorAlarm and
                ' ScannerAlarm above show the same "Alarm"/"Alert" caption and icon but use their
                ' own controls.
                If IsNothing(ucGsmAlarm) Then
                    ucGsmAlarm = New ucGsmAlarm
                    Me.Controls.Add(ucGsmAlarm)
                End If
                ucGsmAlarm.Location = UCL
                ucGsmAlarm.Language = Lang
                pb.Image = imlIcon.Images("alarm1")
                If Me.Height < ucGsmAlarm.Height + 96 Then Me.Height = ucGsmAlarm.Height + 96
            Case menuTab.Sms
                lbl.Text = "SMS/CLIP"
                pb.Image = imlIcon.Images("clip1")
                If Me.Height < gbSms.Height + 96 Then Me.Height = gbSms.Height + 96
            Case menuTab.Http
                lbl.Text = "HTTP"
                pb.Image = imlIcon.Images("http1")
                If Me.Height < gbHttp.Height + 96 Then Me.Height = gbHttp.Height + 96
            Case menuTab.Gprs
                lbl.Text = "GPRS"
                pb.Image = imlIcon.Images("link1")
                If Me.Height < gbGprs.Height + 96 Then Me.Height = gbGprs.Height + 96
            Case menuTab.Mag
                If Lang = "PL" Then lbl.Text = "Magnetometr" Else lbl.Text = "Magnetometer"
                pb.Image = imlIcon.Images("kont1")
                ' Mag is created only if missing, like the other pages, and receives no settings
                ' value here.
                If IsNothing(ucMag) Then
                    ucMag = New ucMag
                    Me.Controls.Add(ucMag)
                End If
                ucMag.Location = UCL
                ucMag.Language = Lang
                If Me.Height < ucMag.Height + 96 Then Me.Height = ucMag.Height + 96
            Case menuTab.Beacon
                If Lang = "PL" Then lbl.Text = "Beacon" Else lbl.Text = "Beacon"
                If IsNothing(ucBeacon) Then
                    ucBeacon = New ucBeacon
                    Me.Controls.Add(ucBeacon)
                End If
                ucBeacon.Location = UCL
                ucBeacon.Language = Lang
                ' Both beacon frames are passed on every call, and En comes from bit 0 of
                ' BeaconSettings. For example, a value of 3 gives True and a value of 2 gives
                ' False.
                ucBeacon.Frame1 = BeaconFrame1
                ucBeacon.Frame2 = BeaconFrame2
                ucBeacon.En = (BeaconSettings And &H1) <> 0
                pb.Image = imlIcon.Images("beacon1")
                If Me.Height < ucBeacon.Height + 96 Then Me.Height = ucBeacon.Height + 96
            Case menuTab.Terminal
                ' As with Uart, the Terminal control is created and given its language before its
                ' MenuName becomes the caption, so this order must be kept.
                If IsNothing(ucTerminal) Then
                    ucTerminal = New ucTerminal
                    Me.Controls.Add(ucTerminal)
                End If
                ucTerminal.Location = UCL
                ucTerminal.Language = Lang
                lbl.Text = ucTerminal.MenuName
                pb.Image = imlIcon.Images("terminal1")
                If Me.Height < ucTerminal.Height + 96 Then Me.Height = ucTerminal.Height + 96
            Case menuTab.DemoNav
                If IsNothing(ucDemoNav) Then
                    ucDemoNav = New ucDemoNav
                    Me.Controls.Add(ucDemoNav)
                End If
                ucDemoNav.Location = UCL
                ucDemoNav.Language = Lang
                ' The demo pages use the fixed caption "Demo" in every language.
                lbl.Text = "Demo"
                pb.Image = imlIcon.Images("demo1")
                If Me.Height < ucDemoNav.Height + 96 Then Me.Height = ucDemoNav.Height + 96
            Case menuTab.Voltage
                ' Both branches give the same text, so the Voltage caption does not depend on
                ' Lang.
                If Lang = "PL" Then lbl.Text = "Adc" Else lbl.Text = "Adc"
                If IsNothing(ucVoltage) Then
                    ucVoltage = New ucVoltage
                    Me.Controls.Add(ucVoltage)
                End If
                ucVoltage.Location = UCL
                ucVoltage.Language = Lang
                pb.Image = imlIcon.Images("adc1")
                If Me.Height < ucVoltage.Height + 96 Then Me.Height = ucVoltage.Height + 96
            Case menuTab.DemoVoltage
                If IsNothing(ucDemoVoltage) Then
                    ucDemoVoltage = New ucDemoVoltage
                    Me.Controls.Add(ucDemoVoltage)
                End If
                ucDemoVoltage.Location = UCL
                ucDemoVoltage.Language = Lang
                lbl.Text = "Demo"
                pb.Image = imlIcon.Images("demo1")
                ' DemoVoltage follows the same pattern as DemoNav, with the same caption and icon.
                If Me.Height < ucDemoVoltage.Height + 96 Then Me.Height = ucDemoVoltage.Height + 96
        End Select
        ' The panel is added only after its caption and icon are set. Because its location was
        ' fixed before the toolbox grew, the new entry lands in the 42 pixels just added at the
        ' bottom.
        pnlToolbox.Controls.Add(pnl)
    End Sub
End Class
