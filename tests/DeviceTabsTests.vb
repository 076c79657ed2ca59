''' <summary>
''' Each settings tab of the device window writes to the stand-in's device, and the values read
''' back when the device is opened again.
''' </summary>
Public Class DeviceTabsTests

    ''' <summary>
    ''' Clicks every entry in the toolbox of each plain device's window. It expects the clicked
    ''' entry to take the highlight colour, and exactly one visible control to sit at the panel
    ''' position.
    ''' </summary>
    <Fact>
    Public Sub EveryMenuEntryShowsItsPanel()
        AfterScan(
            Sub(f)
                ' Only devices whose Flags is zero are visited. 00A050000014 is skipped because
                ' the security test below opens it only after a login password has been entered.
                For Each dev In Gateway.Devices.Where(Function(x) x.Flags = 0 AndAlso x.Addr <> "00A050000014")
                    ' OpenDevice returns whether the window opened. The device name is passed as
                    ' the assertion message, so a failure names the device that did not open.
                    Assert.True(OpenDevice(f, dev.Addr,
                        Sub(d)
                            For Each entry As Panel In d.pnlToolbox.Controls
                                Click(entry)
                                Assert.Equal(Color.FromArgb(27, 198, 180), entry.BackColor)
                                ' Assert.Single fails if showing one panel leaves the previous one
                                ' visible at (148, 58), or if no panel lands there.
                                Assert.Single(d.Controls.Cast(Of Control).Where(Function(c) c.Visible AndAlso c.Location = New Point(148, 58)))
                            Next
                        End Sub), dev.Name)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub BluetoothTab()
        WriteAndReadBack(Of ucBluetooth)("00A050000001", "Bluetooth",
            Sub(p)
                p.txtName.Text = "Beacon2"
                p.cmbPower.SelectedIndex = 5
                p.txtUuid.Text = "mireZa-uuid-0002"
                p.chkLed.Checked = False
                p.cmbAdv.SelectedIndex = 4
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal("Beacon2", p.txtName.Text)
                Assert.Equal(5, p.cmbPower.SelectedIndex)
                ' The UUID read back can end in NUL characters, so they are trimmed before the
                ' text is compared.
                Assert.Equal("mireZa-uuid-0002", p.txtUuid.Text.TrimEnd(ChrW(0)))
                Assert.False(p.chkLed.Checked)
                Assert.Equal(4, p.cmbAdv.SelectedIndex)
            End Sub)
    End Sub

    <Fact>
    Public Sub SecurityTabSetsThePasswordThatTheNextLoginNeeds()
        AfterScan(
            Sub(f)
                ' 00A050000014 starts out protected, so this password has to be in the scan
                ' window's box before the first open. The first assertion inside confirms that the
                ' password box starts checked.
                f.txtAdvPswd.Text = "secret"
                Assert.True(OpenDevice(f, "00A050000014",
                    Sub(d)
                        Dim p = ShowTab(Of ucSecurity)(d, "Security")
                        Assert.True(p.chkPswd.Checked)
                        p.txtPswd.Text = "other"
                        p.chkMac.Checked = True
                        Click(p.btnWrite)
                    End Sub))
                ' After the write the device's password is "other", so opening it with the old
                ' "secret" is expected to fail.
                Assert.False(OpenDevice(f, "00A050000014", Sub(d) Return))
                f.txtAdvPswd.Text = "other"
                ' Opening with the new password succeeds, and it shows that both the MAC flag and
                ' the new password were stored.
                Assert.True(OpenDevice(f, "00A050000014",
                    Sub(d)
                        Dim p = ShowTab(Of ucSecurity)(d, "Security")
                        Assert.True(p.chkMac.Checked)
                        Assert.Equal("other", p.txtPswd.Text)
                        ' Clicking the checked box turns the password off. The write then stores
                        ' the device as unprotected.
                        Click(p.chkPswd)
                        Click(p.btnWrite)
                    End Sub))
                f.txtAdvPswd.Text = ""
                ' With protection off, an empty login password opens the device, and the box reads
                ' back unchecked.
                Assert.True(OpenDevice(f, "00A050000014", Sub(d) Assert.False(ShowTab(Of ucSecurity)(d, "Security").chkPswd.Checked)))
                f.txtAdvPswd.Text = "x"
                Assert.True(OpenDevice(f, "00A050000014",
                    Sub(d)
                        Dim p = ShowTab(Of ucSecurity)(d, "Security")
                        Click(p.chkPswd)
                        p.txtPswd.Text = "secret"
                        p.chkMac.Checked = False
                        Click(p.btnWrite)
                    End Sub))
                ' No message box may have been raised by any of the writes or failed logins above.
                Assert.Empty(Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub BeaconTab()
        WriteAndReadBack(Of ucBeacon)("00A050000001", "Beacon",
            Sub(p)
                ' Pasted text out of pairs is refused.
                p.txtFrame1.Text = "020106"
                ' "020106" has no spaces between its pairs, so the write is refused with exactly
                ' one message and nothing is sent.
                Click(p.btnWrite)
                Assert.Equal({"Data has an incorrect format !"}, Messages)
                ' The same bytes written as space-separated pairs are accepted. The second frame
                ' and the on flag go out in the same write.
                p.txtFrame1.Text = "02 01 06"
                p.txtFrame2.Text = "03 03 AA FE"
                p.chkOn.Checked = False
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal("02 01 06", p.txtFrame1.Text)
                Assert.Equal("03 03 AA FE", p.txtFrame2.Text)
                Assert.False(p.chkOn.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub EnergyTab()
        ' The energy panel sits under the "Counter" entry of device 00A050000002.
        WriteAndReadBack(Of ucEnergy)("00A050000002", "Counter",
            Sub(p)
                p.txtConstans.Text = "2000"
                p.cmbUnits.SelectedIndex = 1
                p.txtCounter.Text = "7"
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal("2000", p.txtConstans.Text)
                Assert.Equal(1, p.cmbUnits.SelectedIndex)
                Assert.Equal("7", p.txtCounter.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AccMagTab()
        ' Device 00A050000003 gets the combined ucAccMag panel under "Accelerometer". Device
        ' 00A050000005 below gets ucAcc under the same caption.
        WriteAndReadBack(Of ucAccMag)("00A050000003", "Accelerometer",
            Sub(p)
                p.cmbFreq.SelectedIndex = 1
                p.tbSensitivity.Value = 3
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal(1, p.cmbFreq.SelectedIndex)
                Assert.Equal(3, p.tbSensitivity.Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub AccelerometerTab()
        WriteAndReadBack(Of ucAcc)("00A050000005", "Accelerometer",
            Sub(p)
                p.cmbTime.SelectedIndex = 4
                p.tbSensitivity.Value = 2
                ' Only items 0 and 3 are checked. The read-back asserts just these two items.
                p.clbAlarm.SetItemChecked(0, True)
                p.clbAlarm.SetItemChecked(3, True)
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal(4, p.cmbTime.SelectedIndex)
                Assert.Equal(2, p.tbSensitivity.Value)
                Assert.True(p.clbAlarm.GetItemChecked(0))
                Assert.True(p.clbAlarm.GetItemChecked(3))
                ' The Hall alarm in the same byte, which the stand-in (or HallTab) set, stays on.
                Dim hall As ucHall = ShowTab(Of ucHall)(p.FindForm, "Hall sensor")
                Assert.True(hall.chkAlarm1.Checked OrElse hall.chkAlarm2.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub ThermometerTab()
        WriteAndReadBack(Of ucThermo)("00A050000009", "Thermometer",
            Sub(p)
                p.cmbAlarm.SelectedIndex = 1
                p.nudUp.Value = 3
                ' The lower level takes a fractional value to show that half steps survive the
                ' round trip.
                p.nudDown.Value = 5.5D
                p.chkThermo3.Checked = True
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal(1, p.cmbAlarm.SelectedIndex)
                Assert.Equal(3D, p.nudUp.Value)
                Assert.Equal(5.5D, p.nudDown.Value)
                Assert.True(p.chkThermo3.Checked)
            End Sub)
    End Sub

    ' Each family keeps its thresholds and correction in its own scale.
    <Theory>
    <InlineData("00A050000004")>
    <InlineData("00A05000000A")>
    <InlineData("00A05000000B")>
    <InlineData("00A050000005")>
    Public Sub ThermometerScalesReadBackPerFamily(addr As String)
        ' The same values are written to four device families. Each family keeps them in its own
        ' scale, so the read-back is compared only to one decimal place.
        WriteAndReadBack(Of ucThermo)(addr, "Thermometer",
            Sub(p)
                p.cmbAlarm.SelectedIndex = 1
                p.nudUp.Value = 25
                p.nudDown.Value = 5
                p.nudCorrection.Value = 1D
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal(1, p.cmbAlarm.SelectedIndex)
                Assert.Equal(25.0, p.nudUp.Value, 1)
                Assert.Equal(5.0, p.nudDown.Value, 1)
                Assert.Equal(1.0, p.nudCorrection.Value, 1)
            End Sub)
    End Sub

    ' Stored values that the tab cannot choose still load: an older thermometer (Manuf bit 7
    ' clear) offers no range modes, and a correction beyond the box's bounds shows the bound.
    <Fact>
    Public Sub ThermometerLoadsStoredValuesBeyondItsChoices()
        ' Every thermometer family's settings are read from this one record key.
        Const Sensor As String = "D3D48371BB0411E3A5E20800200C9A66#00"
        Dim older = Gateway.Devices.First(Function(x) x.Addr = "00A050000004")
        ' The original mode byte is kept so the Finally block can restore it.
        Dim mode As Byte = older.Values(Sensor)(5)
        ' &H9300 is the stored &H9380 with bit 7 cleared, which makes 00A050000004 an older
        ' thermometer for this test.
        older.Manuf = &H9300
        ' The top five bits are kept and the low three are set to 3. For example, a stored &H45
        ' becomes &H40 Or 3 = &H43.
        older.Values(Sensor)(5) = (mode And &HF8) Or 3
        ' 3 °C, in sixteenths.
        Dim correction() As Byte = Gateway.Devices.First(Function(x) x.Addr = "00A05000000B").Values(Sensor)
        ' Low byte 48 and high byte 0 form the little-endian word 48. That is 48 / 16 = 3 °C,
        ' above what the correction box allows.
        correction(2) = 48
        correction(3) = 0
        ' The Finally block puts back the older device's Manuf and mode byte so later tests see
        ' the usual device.
        Try
            AfterScan(
                Sub(f)
                    Assert.True(OpenDevice(f, "00A050000004",
                        Sub(d)
                            Dim p = ShowTab(Of ucThermo)(d, "Thermometer")
                            ' The older model's list has three entries. The stored mode 3 is not
                            ' among them, and the test expects the box to fall back to index 0.
                            Assert.Equal(3, p.cmbAlarm.Items.Count)
                            Assert.Equal(0, p.cmbAlarm.SelectedIndex)
                        End Sub))
                    ' The stored 3 °C is shown as 2, the box's upper bound.
                    Assert.True(OpenDevice(f, "00A05000000B", Sub(d) Assert.Equal(2D, ShowTab(Of ucThermo)(d, "Thermometer").nudCorrection.Value)))
                End Sub)
        Finally
            older.Manuf = &H9380
            older.Values(Sensor)(5) = mode
        End Try
    End Sub

    <Fact>
    Public Sub AdcFamilyReadsItsOwnThermometerSettings()
        AfterScan(
            Sub(f)
                ' 00A050000004's thermometer tab is shown first. A panel that kept that device's
                ' values instead of reading 00A050000008's own would then fail the next compare.
                Assert.True(OpenDevice(f, "00A050000004", Sub(d) ShowTab(Of ucThermo)(d, "Thermometer")))
                Assert.True(OpenDevice(f, "00A050000008",
                    Sub(d)
                        Dim p = ShowTab(Of ucThermo)(d, "Thermometer")
                        ' Byte 6 of 00A050000008's stored record is compared directly with the
                        ' upper level the panel shows.
                        Assert.Equal(Gateway.Devices.First(Function(x) x.Addr = "00A050000008").Values("D3D48371BB0411E3A5E20800200C9A66#00")(6), CByte(p.nudUp.Value))
                    End Sub))
            End Sub)
    End Sub

    <Fact>
    Public Sub SecurityOfTheGsmFamilyGoesInTheGsmBlock()
        AfterScan(
            Sub(f)
                Assert.True(OpenDevice(f, "00A050000012",
                    Sub(d)
                        Dim p = ShowTab(Of ucSecurity)(d, "Security")
                        ' The GSM device starts unprotected here. Clicking the box turns the
                        ' password on, and the write stores "gsm1".
                        Click(p.chkPswd)
                        p.txtPswd.Text = "gsm1"
                        Click(p.btnWrite)
                    End Sub))
                ' The scan window's password box is still empty at this point, so the next login
                ' is expected to be refused.
                Assert.False(OpenDevice(f, "00A050000012", Sub(d) Return))
                f.txtAdvPswd.Text = "gsm1"
                ' With "gsm1" the login succeeds. The password is then switched off again so that
                ' the final empty-password open works.
                Assert.True(OpenDevice(f, "00A050000012",
                    Sub(d)
                        Dim p = ShowTab(Of ucSecurity)(d, "Security")
                        Assert.True(p.chkPswd.Checked)
                        Click(p.chkPswd)
                        Click(p.btnWrite)
                    End Sub))
                f.txtAdvPswd.Text = ""
                Assert.True(OpenDevice(f, "00A050000012", Sub(d) Return))
                ' None of these writes may have produced the write error message.
                Assert.DoesNotContain(GetStringMsg("write_error"), Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub WriteOnALostLinkShowsWriteError()
        AfterScan(
            Sub(f)
                Assert.True(OpenDevice(f, "00A05000000F",
                    Sub(d)
                        ' The LED tab is shown before the link is dropped, so the button click is
                        ' the first thing that meets the dead link.
                        ShowTab(Of GroupBox)(d, "LED")
                        Gateway.Drop()
                        Click(d.btnLedWrite)
                    End Sub))
                ' The failed write is reported through the write_error message, while OpenDevice
                ' itself still returned true.
                Assert.Contains(GetStringMsg("write_error"), Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub HygrometerTab()
        WriteAndReadBack(Of ucHigro)("00A050000004", "Hygrometer",
            Sub(p)
                ' Index 3 uses both levels, so both are written. They are rounded on read-back
                ' because the device's scale does not give exact whole numbers back.
                p.cmbAlarm.SelectedIndex = 3
                p.nudUp.Value = 55
                p.nudDown.Value = 20
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal(3, p.cmbAlarm.SelectedIndex)
                Assert.Equal(55D, Math.Round(p.nudUp.Value))
                Assert.Equal(20D, Math.Round(p.nudDown.Value))
            End Sub)
        ' The lower level, unused by "greater than", is still loaded, since it is written back.
        WriteAndReadBack(Of ucHigro)("00A050000004", "Hygrometer",
            Sub(p)
                ' Only the alarm mode changes in this second round, and the lower level of 20 from
                ' the first round must still be loaded.
                p.cmbAlarm.SelectedIndex = 1
                Click(p.btnWrite)
            End Sub,
            Sub(p) Assert.Equal(20D, Math.Round(p.nudDown.Value)))
    End Sub

    <Fact>
    Public Sub HallTab()
        WriteAndReadBack(Of ucHall)("00A050000005", "Hall sensor",
            Sub(p)
                p.chkAlarm2.Checked = True
                p.chkEeprom.Checked = True
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.True(p.chkAlarm2.Checked)
                Assert.True(p.chkEeprom.Checked)
                ' Switching to the other alarm keeps the archive box.
                p.chkAlarm1.Checked = True
                Assert.True(p.chkEeprom.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub MagnetometerTab()
        WriteAndReadBack(Of ucMag)("00A050000006", "Magnetometer",
            Sub(p)
                p.chkMag2.Checked = True
                p.cmbVal.SelectedIndex = 3
                p.cmbTime.SelectedIndex = 2
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.True(p.chkMag2.Checked)
                Assert.Equal(3, p.cmbVal.SelectedIndex)
                Assert.Equal(2, p.cmbTime.SelectedIndex)
            End Sub)
    End Sub

    <Fact>
    Public Sub InputTab()
        WriteAndReadBack(Of ucInput)("00A050000007", "Input",
            Sub(p)
                ' The input group box has to be visible before its boxes can be set.
                Assert.True(p.gbInput.Visible)
                ' The alarm boxes are switched from 1 to 2 and back to 1 after the archive box is
                ' set. The read-back expects alarm 1 to win and the archive box to survive the
                ' switches.
                p.chkAlarm1.Checked = True
                p.chkEeprom.Checked = True
                p.chkAlarm2.Checked = True
                p.chkAlarm1.Checked = True
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.True(p.chkAlarm1.Checked)
                Assert.True(p.chkEeprom.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub SensorAlarmTab()
        Dim adc = Gateway.Devices.First(Function(x) x.Addr = "00A050000008")
        ' The upper nibble of byte 1 is seeded with 5 before the write, so a write that cleared or
        ' replaced it shows up in the final assertion.
        adc.Values("D3D48371BB0411E3A5E20800200C9A66#00")(1) = &H50
        WriteAndReadBack(Of ucSensorAlarm)("00A050000008", "Alert",
            Sub(p)
                p.rbPort.Checked = True
                p.txtPort.Text = "1500"
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.True(p.rbPort.Checked)
                Assert.Equal("1500", p.txtPort.Text)
            End Sub)
        ' The upper nibble of byte 1 is not the panel's.
        Assert.Equal(&H50, adc.Values("D3D48371BB0411E3A5E20800200C9A66#00")(1) And &HF0)
    End Sub

    <Fact>
    Public Sub VoltageTab()
        WriteAndReadBack(Of ucVoltage)("00A050000008", "Adc",
            Sub(p)
                Assert.Equal(3, p.cmbAlarm.SelectedIndex)
                p.cmbAlarm.SelectedIndex = 1
                p.nudUp.Value = 0.5D
                p.nudDown.Value = 0.8D
                p.nudPower.Value = 2000
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal(1, p.cmbAlarm.SelectedIndex)
                Assert.Equal(0.5D, p.nudUp.Value)
                Assert.Equal(0.8D, p.nudDown.Value)
                Assert.Equal(2000D, p.nudPower.Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub BarometerTab()
        WriteAndReadBack(Of ucPressure)("00A05000000A", "Barometer",
            Sub(p)
                ' The barometer also starts at alarm index 3.
                Assert.Equal(3, p.cmbAlarm.SelectedIndex)
                p.cmbAlarm.SelectedIndex = 1
                p.nudUp.Value = 1020
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal(1, p.cmbAlarm.SelectedIndex)
                Assert.Equal(1020D, p.nudUp.Value)
                ' The lower level is never set in this test, yet 1025 is expected after reopening.
                Assert.Equal(1025D, p.nudDown.Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub ThermocoupleTab()
        Dim thermocouple = Gateway.Devices.First(Function(x) x.Addr = "00A05000000B")
        ' Byte 4 of the #04 record is seeded with 1 in its low two bits. The final assertion
        ' checks that the panel's write kept them.
        thermocouple.Values("D3D48371BB0411E3A5E20800200C9A66#04")(4) = 1
        WriteAndReadBack(Of ucThermocouple)("00A05000000B", "Thermocouple",
            Sub(p)
                p.cmbType.SelectedIndex = 2
                p.cmbAlarm.SelectedIndex = 1
                p.txtUp.Text = "400"
                p.txtDown.Text = "100"
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal(2, p.cmbType.SelectedIndex)
                Assert.Equal(1, p.cmbAlarm.SelectedIndex)
                Assert.Equal("400", p.txtUp.Text)
                Assert.Equal("100", p.txtDown.Text)
            End Sub)
        ' Bits 0-1 of byte 4 are not the panel's.
        Assert.Equal(1, thermocouple.Values("D3D48371BB0411E3A5E20800200C9A66#04")(4) And 3)
    End Sub

    <Fact>
    Public Sub Scanner2Tab()
        WriteAndReadBack(Of ucScanner2)("00A05000000C", "Scanner",
            Sub(p)
                p.cmbRange.SelectedIndex = 6
                p.cmbTime.SelectedIndex = 2
                p.chkBreak.Checked = True
                p.txtUuid.Text = "NAV-0002"
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal(6, p.cmbRange.SelectedIndex)
                Assert.Equal(2, p.cmbTime.SelectedIndex)
                Assert.True(p.chkBreak.Checked)
                Assert.Equal("NAV-0002", p.txtUuid.Text.TrimEnd(ChrW(0)))
                ' After the reload the range label reads "Scan range:", as the test expects for
                ' this scanner.
                Assert.Equal("Scan range:", p.lblRange.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Scanner1Tab()
        WriteAndReadBack(Of ucScanner1)("00A05000000D", "Scanner",
            Sub(p)
                ' On 00A05000000D the mode box is shown, and it is set together with the range.
                Assert.True(p.chkMode.Visible)
                p.cmbRange.SelectedIndex = 3
                p.chkMode.Checked = True
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal(3, p.cmbRange.SelectedIndex)
                Assert.True(p.chkMode.Checked)
                ' The active flag is not set by this test but is expected to read back checked.
                Assert.True(p.chkActive.Checked)
            End Sub)
        ' The Led family reads its active flag in a branch of its own.
        Dim active As Boolean
        WriteAndReadBack(Of ucScanner1)("00A05000000F", "Scanner",
            Sub(p)
                ' The current state is inverted before writing, so the read-back proves the write
                ' whatever state the Led family device started in.
                active = Not p.chkActive.Checked
                p.chkActive.Checked = active
                Click(p.btnWrite)
            End Sub,
            Sub(p) Assert.Equal(active, p.chkActive.Checked))
    End Sub

    <Fact>
    Public Sub OldScannerOutputTab()
        ' The old scanner's output controls sit directly on frmDevice inside a GroupBox, so both
        ' lambdas reach them through FindForm.
        WriteAndReadBack(Of GroupBox)("00A05000000D", "Output",
            Sub(p)
                Dim d As frmDevice = p.FindForm
                d.cmbOut2Type2.SelectedIndex = 1
                d.cmbOut2Time.SelectedIndex = 5
                d.chkOut2Ack.Checked = True
                d.clbOut2Sensor.SetItemChecked(1, True)
                Click(d.btnOut2Write)
            End Sub,
            Sub(p)
                Dim d As frmDevice = p.FindForm
                Assert.Equal(1, d.cmbOut2Type2.SelectedIndex)
                Assert.Equal(5, d.cmbOut2Time.SelectedIndex)
                Assert.True(d.chkOut2Ack.Checked)
                Assert.True(d.clbOut2Sensor.GetItemChecked(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub OutputTab()
        ' Both output types and the time are written in one write.
        WriteAndReadBack(Of ucOut)("00A05000000E", "Output",
            Sub(p)
                p.cmbType1.SelectedIndex = 1
                p.cmbType2.SelectedIndex = 1
                p.cmbTime.SelectedIndex = 4
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal(1, p.cmbType1.SelectedIndex)
                Assert.Equal(1, p.cmbType2.SelectedIndex)
                Assert.Equal(4, p.cmbTime.SelectedIndex)
            End Sub)
    End Sub

    <Fact>
    Public Sub ScannerAlarmTab()
        WriteAndReadBack(Of ucScannerAlarm)("00A05000000E", "Alert",
            Sub(p)
                p.rbPort.Checked = True
                p.txtPort.Text = "1500"
                ' The alarm panel also takes the AND-alarm choice along with the port.
                p.cmbAndAlarm.SelectedIndex = 1
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.True(p.rbPort.Checked)
                Assert.Equal("1500", p.txtPort.Text)
                Assert.Equal(1, p.cmbAndAlarm.SelectedIndex)
            End Sub)
    End Sub

    <Fact>
    Public Sub LedTab()
        ' The LED controls are likewise on the device window itself. Group item 2 and sensor item
        ' 1 are checked and written with btnLedWrite.
        WriteAndReadBack(Of GroupBox)("00A05000000F", "LED",
            Sub(p)
                Dim d As frmDevice = p.FindForm
                d.clbLedGroup.SetItemChecked(2, True)
                d.clbLedSensor.SetItemChecked(1, True)
                Click(d.btnLedWrite)
            End Sub,
            Sub(p)
                Dim d As frmDevice = p.FindForm
                Assert.True(d.clbLedGroup.GetItemChecked(2))
                Assert.True(d.clbLedSensor.GetItemChecked(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub UartTab()
        WriteAndReadBack(Of ucUart)("00A050000011", "UART",
            Sub(p)
                Assert.Equal("115200 bps", p.cmbSpeed.Text)
                p.cmbSpeed.SelectedIndex = 2
                p.cmbFrame.SelectedIndex = 1
                p.cmbMode.SelectedIndex = 1
                Click(p.btnWrite)
            End Sub,
            Sub(p)
                Assert.Equal(2, p.cmbSpeed.SelectedIndex)
                Assert.Equal(1, p.cmbFrame.SelectedIndex)
                Assert.Equal(1, p.cmbMode.SelectedIndex)
            End Sub)
    End Sub

    <Fact>
    Public Sub GsmTabs()
        WriteAndReadBack(Of GroupBox)("00A050000012", "GSM",
            Sub(p)
                Dim d As frmDevice = p.FindForm
                ' A two-digit PIN is refused, which raises the single message asserted next.
                d.txtGsmPin.Text = "12"
                Click(d.btnWriteGsm)
                Assert.Single(Messages)
                d.txtGsmPin.Text = "4321"
                d.txtGsmName.Text = ""
                ' The name is typed rather than assigned. The read-back keeps only the first 16 of
                ' its 20 characters.
                Type(d.txtGsmName, "GarageDoorNorthSide1")
                d.chkGsmRoaming.Checked = True
                Click(d.btnWriteGsm)
                ShowTab(Of GroupBox)(d, "GPRS")
                d.txtGprsApn.Text = "internet.example.com"
                Click(d.btnWriteGprs)
                ShowTab(Of GroupBox)(d, "SMS/CLIP")
                d.txtSmsNumber1.Text = "+481234567890123"
                d.txtSmsNumber2.Text = "0048987654321098"
                Click(d.btnSmsWrite)
                ShowTab(Of GroupBox)(d, "HTTP")
                ' A 97-character URL is refused, which raises the second message. The shorter URL
                ' is then written.
                d.txtHttpUrl.Text = New String("u"c, 97)
                Click(d.btnWriteHttp)
                Assert.Equal(2, Messages.Count)
                d.txtHttpUrl.Text = "http://example.org/alarm"
                Click(d.btnWriteHttp)
            End Sub,
            Sub(p)
                Dim d As frmDevice = p.FindForm
                Assert.Equal("4321", d.txtGsmPin.Text)
                Assert.Equal("GarageDoorNorthS", d.txtGsmName.Text)
                Assert.True(d.chkGsmRoaming.Checked)
                Assert.Equal("internet.example.com", d.txtGprsApn.Text)
                Assert.Equal("http://example.org/alarm", d.txtHttpUrl.Text)
                ' Both SMS numbers come back in full: one has 16 characters with a leading plus,
                ' the other 16 digits.
                Assert.Equal("+481234567890123", d.txtSmsNumber1.Text)
                Assert.Equal("0048987654321098", d.txtSmsNumber2.Text)
                ' A long alarm password stays in its 16 bytes, before the login password's.
                Dim alert = ShowTab(Of ucScannerAlarm)(d, "Alert")
                Assert.Equal("", alert.txtAlarmPswd.Text)
                ' The 19-character alarm password is typed into the Alert tab of the GSM device.
                ' Byte 80 of the GSM record must stay zero afterwards.
                Type(alert.txtAlarmPswd, "AlarmPasswordIsLong")
                Click(alert.btnWrite)
                Assert.Equal(CByte(0), Gateway.Devices.First(Function(x) x.Addr = "00A050000012").Values("GSM")(80))
            End Sub)
    End Sub

    <Fact>
    Public Sub DataTabPeriod()
        WriteAndReadBack(Of ucData)("00A050000007", "Data",
            Sub(p)
                Assert.True(p.cmbPeriod.Enabled)
                p.cmbPeriod.SelectedIndex = 2
                ' The test clicks btnClear, not a write button, and still expects period index 2
                ' when the device is reopened.
                Click(p.btnClear)
            End Sub,
            Sub(p) Assert.Equal(2, p.cmbPeriod.SelectedIndex))
    End Sub

End Class
