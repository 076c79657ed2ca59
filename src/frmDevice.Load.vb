' Sets up the device window when it loads, using the connected device's manufacturer code
' (CurrDevice.Manuf) and the shared Settings and settings byte arrays to fill labels, choose tabs
' and preset controls. The high byte of the code, masked together with bit 3, picks which tabs
' AddMenu adds, which ucBluetooth view mode is used and which tab SetMenu opens first.
' MakeSecurity runs on every load before the tabs are built, while MakeMenuScanner, MakeMenuAcc
' and the other MakeMenu helpers run only for the device types that call them. Handlers for
' modMireza events and for the Write and ReadList events of child controls are attached during
' load.
Partial Public Class frmDevice
    Inherits System.Windows.Forms.Form

    Private Sub frmDevice_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The timer runs only when the top three bits of Manuf are 101, which is a high byte from
        ' &HA0 to &HBF, and the high byte is not &HB5. For example, &HA100 And &HE000 = &HA000
        ' enables it, &H9100 gives &H8000 and disables it, and &HB500 is excluded by the second
        ' test.
        If (CurrDevice.Manuf And &HE000) = &HA000 And (CurrDevice.Manuf And &HFF00) <> &HB500 Then
            timAct.Enabled = True
        Else
            timAct.Enabled = False
        End If

        ' Only devices with high byte &HB5 subscribe to the disconnect event. That high byte is
        ' also the one case the timer test above leaves out.
        If (CurrDevice.Manuf And &HFF00) = &HB500 Then
            AddHandler modMireza.EvnDisconnect, AddressOf DisconnetEvent
        End If


        Me.Height = 50
        imgName = My.Settings.img_file

        ' Firmware progress events from modMireza are routed to this form whatever the device
        ' type.
        AddHandler modMireza.EvnFirmwarePercent, AddressOf ShowPiercent
        AddHandler modMireza.EvnFirmwarePrograming, AddressOf ShowPrograming

        ' Counts down from the last index, so each RemoveAt leaves the lower indices that remain
        ' still valid.
        For i As Integer = (pnlToolbox.Controls.Count - 1) To 0 Step -1
            pnlToolbox.Controls.RemoveAt(i)
        Next

        pnlToolbox.Height = 2

        pnlTitle.BackColor = Color.FromArgb(51, 56, 60)
        picDevice.Image = DeviceImage
        lblBatt.Text = Settings.Batt.ToString + "%"

        ' Maps the raw signal value to a 0–100 percentage. Values of -91 or less give 0. Otherwise
        ' the offset is scaled by 1.6666, and the Double result is converted back into the
        ' Integer. For example, Rssi -61 gives 30, then 49.998, which becomes 50. Rssi -30 gives
        ' 61, then about 101.66, which becomes 102 and is capped at 100.
        Dim f As Integer = Settings.Rssi + 91
        If f < 0 Then f = 0
        f = f * 1.6666
        If f > 100 Then f = 100

        lblSignal.Text = f.ToString + "%"
        lblName.Text = CurrDevice.Name
        ' Addr must hold at least 12 characters, or Substring throws. For example, "a1b2c3d4e5f6"
        ' becomes "A1:B2:C3:D4:E5:F6" after the ToUpper below.
        lblAddr.Text = CurrDevice.Addr.Substring(0, 2) & ":" & _
                       CurrDevice.Addr.Substring(2, 2) & ":" & _
                       CurrDevice.Addr.Substring(4, 2) & ":" & _
                        CurrDevice.Addr.Substring(6, 2) & ":" & _
                       CurrDevice.Addr.Substring(8, 2) & ":" & _
                       CurrDevice.Addr.Substring(10, 2)
        lblAddr.Text = lblAddr.Text.ToUpper
        lblName.Text = modMireza.DeviceDescription(CurrDevice.Manuf)

        txtSecuriryPswd.MaxLength = 16
        Me.Text = CurrDevice.Name

        ' Presets the password and MAC controls from Settings.Security before any tab is added.
        MakeSecurity()

        ' The mask keeps the high byte plus bit 3. A code with bit 3 set, such as &H9108, yields
        ' &H9108, matches none of the cases below and falls to Case Else with the basic tab set.
        Select Case CurrDevice.Manuf And &HFF08

            Case &H8000 'node7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.mini
                AddMenu(menuTab.Security)

                ' The Beacon tab is added only when BeaconSettings differs from &HFF.
                If BeaconSettings <> &HFF Then
                    AddMenu(menuTab.Beacon)
                End If

                AddMenu(menuTab.Firmware)
                SetMenu(menuTab.Bluetooth)

            Case &H8100 'node temperature 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.temp
                AddMenu(menuTab.Security)
                AddMenu(menuTab.SensorAlarm)
                AddMenu(menuTab.Thermo)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                ' MakeMenuAcc loads the alarm, time and sensitivity controls from the acc and temp
                ' settings arrays. It runs only after the tabs for this type have been added.
                MakeMenuAcc()
                SetMenu(menuTab.Bluetooth)


            Case &H8900 'node accmag 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.lite
                AddMenu(menuTab.Security)
                AddMenu(menuTab.AccMag)
                AddMenu(menuTab.Firmware)
                AddMenu(menuTab.DemoNav)
                SetMenu(menuTab.Bluetooth)

            Case &H8300 'node door

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.lite
                AddMenu(menuTab.Security)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                SetMenu(menuTab.Bluetooth)

            Case &H8400 'node relativ memory

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.lite
                AddMenu(menuTab.Security)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                SetMenu(menuTab.Bluetooth)

            Case &H8200 'node Energy

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.lite
                AddMenu(menuTab.Security)
                AddMenu(menuTab.Energy)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                SetMenu(menuTab.Bluetooth)

            Case &H8800 'node uni 7


                AddMenu(menuTab.Bluetooth)
                AddMenu(menuTab.Security)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.mini
                SetMenu(menuTab.Bluetooth)

            Case &HB200 'node scanner 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.lite
                AddMenu(menuTab.Security)
                AddMenu(menuTab.Scanner2)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                ' MakeMenuScanner enables the scan-time combo and the break checkbox. These two
                ' lines run after it, so for this device type both end up disabled, while type
                ' &HA200 leaves them enabled.
                MakeMenuScanner()
                cmbScannerTime.Enabled = False
                chkScannerBreak.Enabled = False
                SetMenu(menuTab.Bluetooth)

            Case &H9100 'node acc 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.temp
                AddMenu(menuTab.Security)
                AddMenu(menuTab.SensorAlarm)
                AddMenu(menuTab.Acc)
                AddMenu(menuTab.Thermo)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                MakeMenuAcc()
                SetMenu(menuTab.Bluetooth)

            Case &H9200 'node actuator 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.temp
                AddMenu(menuTab.Security)
                AddMenu(menuTab.SensorAlarm)
                AddMenu(menuTab.Acc)
                AddMenu(menuTab.Thermo)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                MakeMenuAcc()
                SetMenu(menuTab.Bluetooth)

            Case &H9A00

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.meter
                AddMenu(menuTab.Security)
                AddMenu(menuTab.SensorAlarm)
                AddMenu(menuTab.Thermo)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                SetMenu(menuTab.Bluetooth)

            Case &H9800 'node Vmeter 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.meter
                AddMenu(menuTab.Security)
                AddMenu(menuTab.SensorAlarm)
                AddMenu(menuTab.Thermo)
                AddMenu(menuTab.Voltage)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                AddMenu(menuTab.DemoVoltage)
                SetMenu(menuTab.Bluetooth)

            Case &H9E00 'node Thermometer 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.meter
                AddMenu(menuTab.Security)
                AddMenu(menuTab.SensorAlarm)
                AddMenu(menuTab.Thermo)
                AddMenu(menuTab.Thermocouple)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                AddMenu(menuTab.DemoVoltage)
                SetMenu(menuTab.Bluetooth)


            Case &H9C00 'node Pmeter 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.meter
                AddMenu(menuTab.Security)
                AddMenu(menuTab.SensorAlarm)
                AddMenu(menuTab.Thermo)
                AddMenu(menuTab.Pressure)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                AddMenu(menuTab.DemoVoltage)
                SetMenu(menuTab.Bluetooth)

            Case &H9300 'node Imeter 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.temp
                AddMenu(menuTab.Security)
                AddMenu(menuTab.SensorAlarm)
                AddMenu(menuTab.Acc)
                AddMenu(menuTab.Thermo)
                AddMenu(menuTab.Higro)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                MakeMenuAcc()
                SetMenu(menuTab.Bluetooth)

            Case &H9B00 'node Imeter 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.meter
                Dim t As Byte
                AddMenu(menuTab.Security)
                AddMenu(menuTab.SensorAlarm)
                AddMenu(menuTab.Thermo)
                ' Bits 4–7 of the low byte decide whether the Higro tab appears. For example,
                ' Manuf &H9BA0 gives t = &HA0 and no Higro tab, while &H9B10 gives &H10 and adds
                ' it.
                t = CurrDevice.Manuf And &HF0
                If t = &HA0 Or t = &HB0 Or t = &HC0 Or t = &HD0 Or t = &HE0 Then
                Else
                    AddMenu(menuTab.Higro)
                End If

                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)

                SetMenu(menuTab.Bluetooth)


            Case &H9D00 'node Pmeter 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.meter
                AddMenu(menuTab.Security)
                AddMenu(menuTab.SensorAlarm)
                AddMenu(menuTab.Thermo)
                AddMenu(menuTab.Higro)
                AddMenu(menuTab.Pressure)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                AddMenu(menuTab.DemoVoltage)
                SetMenu(menuTab.Bluetooth)


            Case &H9400 'node sport 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.temp
                AddMenu(menuTab.Security)
                AddMenu(menuTab.SensorAlarm)
                AddMenu(menuTab.Acc)
                AddMenu(menuTab.Thermo)
                AddMenu(menuTab.Hall)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                MakeMenuAcc()
                SetMenu(menuTab.Bluetooth)

            Case &H9500 'node univ 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.temp
                AddMenu(menuTab.Security)
                AddMenu(menuTab.SensorAlarm)
                AddMenu(menuTab.Acc)
                AddMenu(menuTab.Thermo)
                AddMenu(menuTab.Mag)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                MakeMenuAcc()
                SetMenu(menuTab.Bluetooth)

            Case &H9600 'node univ 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.temp
                AddMenu(menuTab.Security)
                AddMenu(menuTab.SensorAlarm)
                AddMenu(menuTab.Thermo)
                AddMenu(menuTab.Input)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                SetMenu(menuTab.Bluetooth)

            ' This type adds no tabs and never calls SetMenu, so the window opens with an empty
            ' toolbox.
            Case &HA000 'node uart2 5

            Case &HA100 'node nav 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.lite
                AddMenu(menuTab.Security)
                AddMenu(menuTab.Firmware)
                SetMenu(menuTab.Bluetooth)

            Case &HA200

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.lite
                AddMenu(menuTab.Security)
                AddMenu(menuTab.Scanner2)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                MakeMenuScanner()
                SetMenu(menuTab.Bluetooth)

            Case &HB600 'node uart 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.lite
                AddMenu(menuTab.Security)
                AddMenu(menuTab.Uart)
                AddMenu(menuTab.Firmware)
                SetMenu(menuTab.Bluetooth)

            Case &HB500 'node term 7

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.lite
                AddMenu(menuTab.Security)
                AddMenu(menuTab.Uart)
                AddMenu(menuTab.Terminal)
                AddMenu(menuTab.Firmware)
                SetMenu(menuTab.Bluetooth)

            ' This is the only type with no Bluetooth tab. It builds its GSM, GPRS, SMS and HTTP
            ' panels and opens on the Security tab instead.
            Case &HB700 'node ping ping 5

                AddMenu(menuTab.Security)
                AddMenu(menuTab.Gsm)
                AddMenu(menuTab.Gprs)
                AddMenu(menuTab.ScannerAlarm)
                AddMenu(menuTab.Sms)
                AddMenu(menuTab.Http)
                AddMenu(menuTab.Firmware)
                MakeMenuGsm()
                MakeMenuGprs()
                MakeMenuSms()
                MakeMenuHttp()
                SetMenu(menuTab.Security)

            Case &HB100 'node scanner 2 10

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.lite
                AddMenu(menuTab.Security)
                AddMenu(menuTab.Scanner1)
                AddMenu(menuTab.Out2)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                ' MakeMenuOut2 presets the Out2 controls after the tab is added, and SetMenu then
                ' opens the Bluetooth tab.
                MakeMenuOut2()
                SetMenu(menuTab.Bluetooth)

            Case &HB300 'node scanner 2 10

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.lite
                AddMenu(menuTab.Security)
                AddMenu(menuTab.Scanner1)
                AddMenu(menuTab.Out)
                AddMenu(menuTab.ScannerAlarm)
                AddMenu(menuTab.Data)
                AddMenu(menuTab.Firmware)
                SetMenu(menuTab.Bluetooth)

            Case &HB400 'node scanner 2 10

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.lite
                AddMenu(menuTab.Security)
                AddMenu(menuTab.Scanner1)
                AddMenu(menuTab.Led)
                AddMenu(menuTab.Firmware)
                MakeMenuLed()
                SetMenu(menuTab.Bluetooth)

            Case Else

                AddMenu(menuTab.Bluetooth)
                Me.ucBluetooth.ViewMode = ucBluetooth.eBluetoothMode.lite
                AddMenu(menuTab.Security)
                AddMenu(menuTab.Firmware)
                SetMenu(menuTab.Bluetooth)

        End Select

        ' All of these group boxes are moved to the same point UCL, so they occupy one shared area
        ' of the window.
        gbSecurity.Location = UCL
        gbScanner.Location = UCL
        gbAcc.Location = UCL
        gbOut2.Location = UCL
        gbLed.Location = UCL
        gbGsm.Location = UCL
        gbSms.Location = UCL
        gbAlarm.Location = UCL
        gbHttp.Location = UCL
        gbGprs.Location = UCL
        Me.Width = 466
        ' Each child-control handler is attached only when that control exists. These
        ' subscriptions are made on every load of the form.
        If Not IsNothing(Me.ucAccMag) Then AddHandler Me.ucAccMag.Write, AddressOf Me.ucAccMag_Write
        If Not IsNothing(Me.ucBeacon) Then AddHandler ucBeacon.Write, AddressOf ucBeacon_Write

        If Not IsNothing(Me.ucFirmware) Then AddHandler Me.ucFirmware.Write, AddressOf Me.ucFirmware_Write

        If Not IsNothing(Me.ucOut) Then AddHandler Me.ucOut.ReadList, AddressOf Me.ucOut_ReadList
        If Not IsNothing(Me.ucScanner1) Then AddHandler Me.ucScanner1.Write, AddressOf Me.ucScanner1_Write
        If Not IsNothing(Me.ucSecurity) Then AddHandler Me.ucSecurity.Write, AddressOf Me.ucSecurity_Write


    End Sub

    Private Sub MakeSecurity()

        ' Bit 0 of Settings.Security turns on the password controls. The stored DevicePswd is
        ' copied into the box only in that case, so otherwise the box keeps whatever text it had
        ' and is just disabled.
        If (Settings.Security And 1) <> 0 Then

            txtSecuriryPswd.Enabled = True
            txtSecuriryPswd.Text = DevicePswd
            chkSecurityPswd.Checked = True

        Else

            chkSecurityPswd.Checked = False
            txtSecuriryPswd.Enabled = False

        End If

        ' Bit 1 drives the MAC checkbox. The masked value 0 or 2 is converted to Boolean, so any
        ' nonzero result checks it.
        chkSecurityMac.Checked = Settings.Security And 2

    End Sub


    Private Sub MakeMenuScanner()

        txtScannerUuid.MaxLength = 16

        Me.cmbScannerManuf.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbScannerRssi.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbScannerTime.DropDownStyle = ComboBoxStyle.DropDownList

        cmbScannerTime.Enabled = True
        chkScannerBreak.Enabled = True

        ' The thresholds rise step by step and the first match wins. The equality test for &HFF80
        ' must come first, because that value would also satisfy <= &HFFA7. For example, &HFFB0
        ' passes neither &HFFA7 nor &HFFAD, passes &HFFB5 and selects index 3. Anything below
        ' &HFF80 selects index 5. A value above &HFFC9 matches no branch and leaves the previous
        ' selection unchanged. The combo needs at least 7 items.
        If Settings.ScannerRssi = &HFF80 Then cmbScannerRssi.SelectedIndex = 6 _
        Else If Settings.ScannerRssi <= &HFFA7 Then cmbScannerRssi.SelectedIndex = 5 _
        Else If Settings.ScannerRssi <= &HFFAD Then cmbScannerRssi.SelectedIndex = 4 _
        Else If Settings.ScannerRssi <= &HFFB5 Then cmbScannerRssi.SelectedIndex = 3 _
        Else If Settings.ScannerRssi <= &HFFBB Then cmbScannerRssi.SelectedIndex = 2 _
        Else If Settings.ScannerRssi <= &HFFC1 Then cmbScannerRssi.SelectedIndex = 1 _
        Else If Settings.ScannerRssi <= &HFFC9 Then cmbScannerRssi.SelectedIndex = 0

        ' Sets the scan-time selection from the stored value. For example, 2000 selects index 1,
        ' exactly 3000 also selects 1, and 1500 or less selects 0.
        If Settings.ScannerTime > 3000 Then cmbScannerTime.SelectedIndex = 2 _
        Else If Settings.ScannerTime > 1500 Then cmbScannerTime.SelectedIndex = 1 _
        Else cmbScannerTime.SelectedIndex = 0

        txtScannerUuid.Text = Settings.ScannerUuid

        If Settings.ScannerMode = 2 Then chkScannerBreak.Checked = True _
        Else chkScannerBreak.Checked = False

        ' The list is rebuilt on every call, so index 0 is the first entry and index 1 is the
        ' single type-specific entry added below. Any nonzero ScannerManuf selects index 1.
        cmbScannerManuf.Items.Clear()
        cmbScannerManuf.Items.Add("wszystkie")

        Select Case CurrDevice.Manuf And &HFF00

            Case &HB200
                cmbScannerManuf.Items.Add("mireZa Control ID")

            Case &HA200
                cmbScannerManuf.Items.Add("mireZa Nav")

            Case Else
                cmbScannerManuf.Items.Add("inne nieznane")

        End Select

        If Settings.ScannerManuf = 0 Then cmbScannerManuf.SelectedIndex = 0 Else cmbScannerManuf.SelectedIndex = 1

    End Sub

    Private Sub MakeMenuAcc()

        ' Reads bytes 14 and 15 of AccSensorSettings as one UInt16 in the machine's byte order.
        ' The array must hold at least 16 bytes, or BitConverter throws.
        Dim time As UInt16 = BitConverter.ToUInt16(modMain.AccSensorSettings, 14)

        ' The alarm flags come from byte 16 of TempSensorSettings: bit 4 sets item 0, bit 5 sets
        ' item 1 and bit 6 sets item 5. For example, &H52 checks items 0 and 5 and leaves item 1
        ' unchecked. clbAccAlarm needs at least 6 items.
        If modMain.TempSensorSettings(16) And &H10 Then clbAccAlarm.SetItemChecked(0, True) _
        Else clbAccAlarm.SetItemChecked(0, False)

        If modMain.TempSensorSettings(16) And &H20 Then clbAccAlarm.SetItemChecked(1, True) _
        Else clbAccAlarm.SetItemChecked(1, False)

        If modMain.TempSensorSettings(16) And &H40 Then clbAccAlarm.SetItemChecked(5, True) _
        Else clbAccAlarm.SetItemChecked(5, False)

        ' The low nibble selects exactly one of items 2–4 (values 1, 2 and 3). Any other value,
        ' including 0, clears all three, so the three items act as a single choice.
        Select Case modMain.TempSensorSettings(16) And &HF

            Case 1

                clbAccAlarm.SetItemChecked(2, True)
                clbAccAlarm.SetItemChecked(3, False)
                clbAccAlarm.SetItemChecked(4, False)

            Case 2

                clbAccAlarm.SetItemChecked(2, False)
                clbAccAlarm.SetItemChecked(3, True)
                clbAccAlarm.SetItemChecked(4, False)

            Case 3

                clbAccAlarm.SetItemChecked(2, False)
                clbAccAlarm.SetItemChecked(3, False)
                clbAccAlarm.SetItemChecked(4, True)

            Case Else

                clbAccAlarm.SetItemChecked(2, False)
                clbAccAlarm.SetItemChecked(3, False)
                clbAccAlarm.SetItemChecked(4, False)

        End Select

        ' The checkbox is checked when either of the two low bits of byte 17 is set. The masked
        ' value 1, 2 or 3 converts to True.
        chkAccEeprom.Checked = modMain.TempSensorSettings(17) And 3

        ' Buckets the UInt16 time into 9 combo indexes. 0 maps to index 0, 1–15 to index 1, and so
        ' on, with anything over 1800 going to index 8. For example, 45 falls into the <= 60 step
        ' and selects index 3.
        If time = 0 Then cmbAccTime.SelectedIndex = 0 _
        Else If time <= 15 Then cmbAccTime.SelectedIndex = 1 _
        Else If time <= 30 Then cmbAccTime.SelectedIndex = 2 _
        Else If time <= 60 Then cmbAccTime.SelectedIndex = 3 _
        Else If time <= 120 Then cmbAccTime.SelectedIndex = 4 _
        Else If time <= 300 Then cmbAccTime.SelectedIndex = 5 _
        Else If time <= 600 Then cmbAccTime.SelectedIndex = 6 _
        Else If time <= 1800 Then cmbAccTime.SelectedIndex = 7 _
        Else cmbAccTime.SelectedIndex = 8

        ' Byte 6 of AccSensorSettings sets the slider from 1 to 5, with a larger byte giving a
        ' lower slider position. For example, 6 passes the >= &H4 test and gives 3, 0 or 1 gives
        ' 5, and &H10 or more gives 1. The label text follows the slider value.
        If AccSensorSettings(6) >= &H10 Then
            tbAcc.Value = 1
            lblTbAcc.Text = "Czułość 6%"
        ElseIf AccSensorSettings(6) >= &H8 Then
            tbAcc.Value = 2
            lblTbAcc.Text = "Czułość 12%"
        ElseIf AccSensorSettings(6) >= &H4 Then
            tbAcc.Value = 3
            lblTbAcc.Text = "Czułość 25%"
        ElseIf AccSensorSettings(6) >= &H2 Then
            tbAcc.Value = 4
            lblTbAcc.Text = "Czułość 50%"
        Else
            tbAcc.Value = 5
            lblTbAcc.Text = "Czułość 100%"
        End If

    End Sub

End Class
