Imports System.IO

''' <summary>
''' Firmware update, pilot list, data log, live demos, terminal, lost link and keep-alive, run
''' through the device window against the stand-in.
''' </summary>
Public Class DeviceJobsTests

    ''' <summary>
    ''' Both firmware tests and the image-file rules read this image, so it must sit in the base
    ''' directory the tests run from.
    ''' </summary>
    Private Shared ReadOnly ExampleImg As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "example.img")

    ' Runs action in the device window of addr, after a scan.
    Private Shared Sub InDevice(ByVal addr As String, ByVal action As Action(Of frmDevice))
        ' OpenDevice's result is asserted, so a window that fails to open fails the test even when
        ' action asserts nothing.
        AfterScan(Sub(f) Assert.True(OpenDevice(f, addr, action)))
    End Sub

    Private Shared Function Memory(ByVal addr As String) As Byte()
        ' First throws if no device in Gateway has this address, so a mistyped address fails
        ' loudly instead of comparing against empty memory.
        Return Gateway.Devices.First(Function(x) x.Addr = addr).Memory
    End Function

    <Fact>
    Public Sub FirmwareUpdateSendsTheKeptFileAndTheDeviceProgramsIt()
        ' The setting is written before the window opens, and the firmware tab is expected to show
        ' only the file name, "example.img", not the full path.
        Global.calriTix.My.MySettings.Default.img_file = ExampleImg
        Dim shown As String = ""
        Dim drawn As New List(Of String)
        InDevice("00A050000007",
            Sub(d)
                Dim p = ShowTab(Of ucFirmware)(d, "Firmware")
                shown = p.txtFile.Text
                ' The label is overwritten as the job goes on, so each painted text is recorded to
                ' catch intermediate values such as 25% that are gone by the end.
                AddHandler d.lblWait.Paint, Sub() drawn.Add(d.lblWait.Text)
                Click(p.btnWrite)
            End Sub)
        Assert.Equal("example.img", shown)
        ' The progress is drawn while the image is sent.
        Assert.Contains("25%", drawn)
        Assert.Contains("Programowanie ...", drawn)
        ' Exactly one message is allowed, the success text, so any extra error or warning dialog
        ' fails the test.
        Assert.Equal({GetStringMsg("success")}, Messages)
        Dim image(65535) As Byte
        Assert.True(ReadImgFile(ExampleImg, image))
        ' The device is checked at 0x10000 onward for the parsed image, which shows the image was
        ' both sent and programmed.
        Assert.Equal(image.Take(62), Memory("00A050000007").Skip(&H10000).Take(62))
        Assert.Contains("firmware image programmed", GatewayLog.ToString)
    End Sub

    <Fact>
    Public Sub FirmwareFilesThatFailShowTheirMessagesAndSendNothing()
        Dim bad As String = Path.Combine(Path.GetTempPath(), "bad.img")
        Dim broken As String = Path.Combine(Path.GetTempPath(), "broken.img")
        ' Changing one word keeps the file parseable but breaks its CRC, while the second file
        ' already fails to parse.
        File.WriteAllText(bad, File.ReadAllText(ExampleImg).Replace("@0002 261F", "@0002 2620"))
        File.WriteAllText(broken, "@0000 zz")
        InDevice("00A050000002",
            Sub(d)
                Dim p = ShowTab(Of ucFirmware)(d, "Firmware")
                p.FileName = bad
                Click(p.btnWrite)
                p.FileName = broken
                Click(p.btnWrite)
            End Sub)
        ' Messages keep the order of the clicks, so the CRC failure and the format failure are
        ' told apart by their place.
        Assert.Equal({"File has incorrect CRC!", "File is not correct !"}, Messages)
        ' Memory still reads 0xFF from 0x10000, so neither rejected file reached the device.
        Assert.All(Memory("00A050000002").Skip(&H10000).Take(64), Sub(b) Assert.Equal(&HFF, b))
    End Sub

    <Fact>
    Public Sub PilotListShowsTheDeviceListAndWritesTheCheckedOnes()
        Dim items As New List(Of String)
        Dim checkedCount As Integer
        ' readList opens the pilot dialog from the Output tab; pick decides whether unit 04 is
        ' checked and confirmed or the dialog is only read.
        Dim readList = Sub(d As frmDevice, pick As Boolean)
                           Dim p = ShowTab(Of ucOut)(d, "Output")
                           p.chkList.Checked = True
                           ' The dialog handler is set before the click that opens the dialog.
                           OnInnerDialog = Sub(w)
                                               Dim pl As frmPilot = w
                                               items = pl.chbDevices.Items.Cast(Of Object).Select(Function(x) x.ToString).ToList
                                               checkedCount = pl.chbDevices.CheckedItems.Count
                                               If pick Then
                                                   ' FindIndex gives -1 when unit 04 is not listed, and
                                                   ' SetItemChecked then throws, so its presence is
                                                   ' asserted implicitly.
                                                   pl.chbDevices.SetItemChecked(items.FindIndex(Function(x) x.StartsWith("00:A0:50:00:00:04")), True)
                                                   Click(pl.btnOk)
                                               End If
                                           End Sub
                           Click(p.lblList)
                       End Sub
        InDevice("00A05000000E", Sub(d) readList(d, True))
        ' Addresses take 17 characters, so Substring cuts off whatever the item shows after them.
        Assert.Equal("00:A0:50:00:00:01", items(0).Substring(0, 17))
        Assert.Equal("00:A0:50:00:00:05", items(1).Substring(0, 17))
        Assert.Equal(2, checkedCount)
        Assert.Contains(items, Function(x) x.StartsWith("00:A0:50:00:00:04"))
        ' The second read sees three checked units with 04 third, which shows the first pass wrote
        ' it to the device.
        InDevice("00A05000000E", Sub(d) readList(d, False))
        Assert.Equal(3, checkedCount)
        Assert.StartsWith("00:A0:50:00:00:04", items(2))
    End Sub

    <Fact>
    Public Sub PilotListWithAFullTableSavesItsUnits()
        Dim mem() As Byte = Memory("00A05000000E")
        ' The 0x1000 bytes of the list are saved and put back in Finally, so later tests using
        ' this device see the original list.
        Dim kept(&HFFF) As Byte
        Array.Copy(mem, &HE000, kept, 0, &H1000)
        For l As Integer = 0 To 511
            ' 512 entries of 8 bytes fill 0xE000 to 0xEFFF; entry l starts with l in two bytes,
            ' low first, so l=300 gives 0x2C, 0x01, then 0x51.
            Array.Copy(New Byte() {CByte(l And &HFF), CByte(l >> 8), &H51, 0, &HA0, 0, 0, 0}, 0, mem, &HE000 + 8 * l, 8)
        Next
        Try
            InDevice("00A05000000E",
                Sub(d)
                    Dim p = ShowTab(Of ucOut)(d, "Output")
                    p.chkList.Checked = True
                    OnInnerDialog = Sub(w)
                                        Dim pl As frmPilot = w
                                        ' A unit found nearby is checked too, with no room left for it.
                                        pl.chbDevices.SetItemChecked(pl.chbDevices.Items.Cast(Of String).ToList.FindIndex(Function(x) x.StartsWith("00:A0:50:00:00:04")), True)
                                        Click(pl.btnOk)
                                    End Sub
                    Click(p.lblList)
                End Sub)
            ' Checking 04 with no free slot must not end in a write error.
            Assert.DoesNotContain(GetStringMsg("write_error"), Messages)
            ' Slot 511 is at 0xE000 + 0xFF8 + 2 = 0xEFFA; its 0x51 shows the last saved unit was
            ' kept.
            Assert.Equal(CByte(&H51), mem(&HE000 + 8 * 511 + 2))
        Finally
            Array.Copy(kept, 0, mem, &HE000, &H1000)
        End Try
    End Sub

    <Fact>
    Public Sub ClearingTheDataLogSetsTheDeviceClock()
        InDevice("00A050000006", Sub(d) Click(ShowTab(Of ucData)(d, "Data").btnClear))
        ' The clock is checked only to the day, using the test machine's date.
        Assert.Contains("data log cleared, clock set to " & Date.Now.ToString("yyyy MM dd"), GatewayLog.ToString)
    End Sub

    <Fact>
    Public Sub ImuDemoFollowsNotificationsAndClosingDisconnects()
        InDevice("00A050000003",
            Sub(d)
                Dim p = ShowTab(Of ucDemoNav)(d, "Demo")
                Click(p.btnStart)
                ' "Label7" is the label's text before any notification; AndAlso keeps CInt from
                ' seeing it, and the wait ends once the count reaches 2.
                Assert.True(WaitFor(Function() p.Label7.Text <> "Label7" AndAlso CInt(p.Label7.Text) >= 2, 5))
                Assert.NotEqual("0", p.lblAccZ.Text)
            End Sub)
        Dim lines = GatewayLog.ToString.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Only the last CONN or DISC line counts, so closing the window must leave the link
        ' disconnected.
        Assert.StartsWith("DISC", lines.Last(Function(l) l.StartsWith("CONN") OrElse l.StartsWith("DISC")))
    End Sub

    <Theory>
    <InlineData("00A050000008", " mV")>
    <InlineData("00A050000009", " hPa")>
    <InlineData("00A05000000B", "°C")>
    Public Sub SensorDemoShowsValuesPerFamily(addr As String, unit As String)
        InDevice(addr,
            Sub(d)
                ' All three families use the same demo control; only the unit suffix differs.
                Dim p = ShowTab(Of ucDemoVoltage)(d, "Demo")
                Click(p.btnStart)
                Assert.True(WaitFor(Function() p.lblVal1.Text.EndsWith(unit), 6))
                ' A second click on Start stops the demo before the window closes.
                Click(p.btnStart)
            End Sub)
    End Sub

    <Fact>
    Public Sub TerminalSendsTypedTextAndShowsWhatComesBack()
        InDevice("00A050000010",
            Sub(d)
                Dim p = ShowTab(Of ucTerminal)(d, "Terminal")
                p.txtSend.Text = "AT+PING"
                Click(p.btnSend)
                ' The typed command must come back into the received box within the wait.
                Assert.True(WaitFor(Function() p.txtReceived.Text.Contains("AT+PING"), 5))
            End Sub)
    End Sub

    <Fact>
    Public Sub LostLinkShowsItsReason()
        InDevice("00A050000010",
            Sub(d)
                ' The link is cut while the window is open, and the reason has to reach Messages
                ' as "connection timeout".
                Gateway.Drop()
                Assert.True(WaitFor(Function() Messages.Contains("connection timeout"), 5))
            End Sub)
    End Sub

    <Fact>
    Public Sub KeepAliveReadsTheDeviceWhileTheWindowIsOpen()
        InDevice("00A05000000F",
            Sub(d)
                ' Splitting gives one more piece than there are matches, so counts compare
                ' directly.
                Dim before As Integer = GatewayLog.ToString.Split({"FIND 0000CB4D"}, StringSplitOptions.None).Length
                ' OnTick is called by reflection to raise Tick at once instead of waiting for the
                ' interval.
                GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d.timAct, {EventArgs.Empty})
                Assert.True(d.timAct.Enabled)
                ' A single tick must add exactly one FIND for this device.
                Assert.Equal(before + 1, GatewayLog.ToString.Split({"FIND 0000CB4D"}, StringSplitOptions.None).Length)
                Assert.Matches("FIND 0000CB4D\S* 0001 FFFF -> OK \S+ 00$", GatewayLog.ToString.TrimEnd)
            End Sub)
    End Sub

End Class

''' <summary>
''' The rules those jobs rest on: image files, their CRC, the memory commands and notifications.
''' </summary>
Public Class FirmwareRulesTests

    Private Shared ReadOnly ExampleImg As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "example.img")

    Private Shared Function Temp(ByVal name As String) As String
        Return Path.Combine(Path.GetTempPath(), name)
    End Function

    <Fact>
    Public Sub ImgFilesPlaceEachWordLittleEndianAndRejectBadOrLargeFiles()
        Dim data(65535) As Byte
        Assert.True(ReadImgFile(ExampleImg, data))
        ' Word 003C is stored as 3C 00 and word 1811 as 11 18, low byte first.
        Assert.Equal(New Byte() {&H3C, 0, &H11, &H18}, data.Take(4))
        File.WriteAllText(Temp("odd.img"), "@0001" & vbCrLf)
        ' An odd address is refused, as is an address past the buffer below.
        Assert.False(ReadImgFile(Temp("odd.img"), data))
        File.WriteAllText(Temp("large.img"), "@8000 1234" & vbCrLf)
        Assert.False(ReadImgFile(Temp("large.img"), data))
    End Sub

    <Fact>
    Public Sub FepFilesAreTheBytesAsTheyAreAndMustFit()
        Dim data(65535) As Byte
        File.WriteAllBytes(Temp("a.fep"), {1, 2, 3})
        Assert.True(ReadFepFile(Temp("a.fep"), data))
        ' The file's three bytes are copied unchanged and the next byte stays 0 in the fresh
        ' buffer.
        Assert.Equal(New Byte() {1, 2, 3, 0}, data.Take(4))
        ' New Byte(65536) holds 65537 bytes, one more than the buffer, so reading must fail.
        File.WriteAllBytes(Temp("large.fep"), New Byte(65536) {})
        Assert.False(ReadFepFile(Temp("large.fep"), data))
    End Sub

    <Fact>
    Public Sub CrcChecksTheImageItsLengthNames()
        Dim data(65535) As Byte
        ' A fresh buffer fails the check.
        Assert.False(ImgCheckCrc(data))
        ReadImgFile(ExampleImg, data)
        Assert.True(ImgCheckCrc(data))
        ' Flipping one bit of the loaded image makes the check fail again.
        data(10) = data(10) Xor 1
        Assert.False(ImgCheckCrc(data))
    End Sub

    <Fact>
    Public Sub MemoryCommandsAddressThreeBytesAndGoSixteenAtATime()
        Dim g = Gateway
        ' Init opens the TCP port and Deinit in Finally closes it even when an assertion fails
        ' first.
        Assert.True(modMireza.Init(PortType.PortTcp, "127.0.0.1"))
        Try
            Assert.True(Login("00A050000011", "", False))
            Dim data() As Byte = Enumerable.Range(1, 40).Select(Function(i) CByte(i)).ToArray
            Dim before As Integer = GatewayLog.ToString.Split({"WRITE"}, StringSplitOptions.None).Length
            ' 0x1F0F8 is above 0xFFFF, so the address needs its third byte.
            Assert.True(WriteEepromPilot(data, &H1F0F8, 40))
            ' 16 + 16 + 8 bytes.
            Assert.Equal(before + 3, GatewayLog.ToString.Split({"WRITE"}, StringSplitOptions.None).Length)
            Assert.Equal(data, g.Devices.First(Function(x) x.Addr = "00A050000011").Memory.Skip(&H1F0F8).Take(40))
            Dim back(39) As Byte
            ' ReadEepromPilot returns the number of bytes read, which must be all 40.
            Assert.Equal(40, ReadEepromPilot(back, &H1F0F8, 40))
            Assert.Equal(data, back)
            Disconnect()
        Finally
            Deinit()
        End Try
    End Sub

    <Fact>
    Public Sub GetNotifyGivesNothingWhenNoneComes()
        Dim g = Gateway
        Assert.True(modMireza.Init(PortType.PortTcp, "127.0.0.1"))
        Try
            Assert.True(Login("00A050000011", "", False))
            Dim started As Date = Date.Now
            Assert.Null(GetNotify(CUShort(&H30), 8, 300))
            ' The elapsed time shows GetNotify waited about its 300 ms timeout instead of
            ' returning at once, within a loose 2 s upper bound.
            Assert.InRange((Date.Now - started).TotalMilliseconds, 250, 2000)
            Disconnect()
        Finally
            Deinit()
        End Try
    End Sub

End Class
