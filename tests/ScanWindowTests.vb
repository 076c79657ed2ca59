''' <summary>
''' The jobs of the scan window, run as a user runs them against the stand-in.
''' </summary>
Public Class ScanWindowTests

    <Fact>
    Public Sub StartShowsTitleAfterCultureAndSelectsTheLastPort()
        ' Clearing the saved port means that whatever port is read after the scan can only have
        ' been stored by that scan.
        Global.calriTix.My.MySettings.Default.port = ""
        AfterScan(Sub(scanned) Return)
        ' The next start reads the settings that the scan saved.
        Global.calriTix.My.MySettings.Default.Reload()
        ' OpenScanWindow sets the culture on the test thread before the window is shown, so
        ' loading picks the Polish texts.
        Dim f As frmScan = OpenScanWindow("pl-PL")
        Try
            Assert.Equal("mireZa Setup 4.31 PL", f.Text)
            ' The gateway that the SSDP search finds is the port last used, so it is selected.
            Assert.True(WaitFor(Function() f.lblPort.Text = DongleStub.Gateway.GatewayName))
        Finally
            ' CloseScanWindow closes and disposes the default instance, so the next OpenScanWindow
            ' gets a fresh window from My.Forms.
            CloseScanWindow(f)
        End Try
    End Sub

    <Fact>
    Public Sub FlagsSwitchLanguage()
        Dim f As frmScan = OpenScanWindow()
        Try
            ' Click calls the protected OnClick through reflection, so the flag's handlers run at
            ' once, on this thread.
            Click(f.picFlagPl)
            Assert.Equal("mireZa Setup 4.31 PL", f.Text)
            Assert.Equal("Otwórz", f.cmsFile.Items(0).Text)
            ' The message table is checked as well as the form, since message boxes take their
            ' texts from it.
            Assert.Equal("Łączę ...", GetStringMsg("connecting"))
            Click(f.picFlagEn)
            Assert.Equal("mireZa Setup 4.31 EN", f.Text)
            Assert.Equal("Open", f.cmsFile.Items(0).Text)
            Assert.Equal("Connecting ...", GetStringMsg("connecting"))
        Finally
            CloseScanWindow(f)
        End Try
    End Sub

    <Fact>
    Public Sub PortLabelCyclesThroughTheDonglesAndGateways()
        Global.calriTix.My.MySettings.Default.port = ""
        Dim f As frmScan = OpenScanWindow()
        Try
            ' Before any gateway answers, the only port listed is the first, local one.
            Assert.Equal("CSR 0", f.lblPort.Text)
            Assert.True(WaitFor(Function() PortCount(f) = 2))
            Click(f.lblPort)
            Assert.Equal(DongleStub.Gateway.GatewayName, f.lblPort.Text)
            ' With two ports, the next step from the gateway wraps back to the first.
            Click(f.picPort)
            Assert.Equal("CSR 0", f.lblPort.Text)
        Finally
            CloseScanWindow(f)
        End Try
    End Sub

    <Fact>
    Public Sub InterfacesFileWithAnEmptyLineAddsItsGateway()
        ' The file beside the executable is read while the window loads, so it must exist before
        ' OpenScanWindow.
        Dim file As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "interfaces.txt")
        ' The leading empty line has to be passed over, while the next line still gives a gateway
        ' named lan.
        IO.File.WriteAllText(file, vbCrLf & "lan,127.0.0.1" & vbCrLf)
        Try
            Dim f As frmScan = OpenScanWindow()
            Try
                Assert.Contains("lan", PortNames(f))
            Finally
                CloseScanWindow(f)
            End Try
        Finally
            ' Deleted in Finally, so that later tests do not list lan.
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub EachGatewayIsListedOnceWhateverElseAnswers()
        Dim f As frmScan = OpenScanWindow()
        Try
            ' RndStr is private; replies count only when they echo it under their RE header.
            Dim nonce As String = GetType(frmScan).GetField("RndStr", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
            Dim second As String = "SERVER: mireZa-LAN" & vbCrLf & "MYNAME:second" & vbCrLf & "RE.mireZa.pl: " & nonce & vbCrLf
            ' A reply without a name, then another gateway that answers twice, before the stand-in.
            Using udp As New Net.Sockets.UdpClient
                ' The first reply has no MYNAME line, and the second is sent twice.
                For Each reply As String In {"SERVER: mireZa-LAN" & vbCrLf, second, second}
                    udp.Send(Text.Encoding.ASCII.GetBytes(reply), reply.Length, "127.0.0.1", 1500)
                Next
            End Using
            Assert.True(WaitFor(Function() PortNames(f).Contains(DongleStub.Gateway.GatewayName) AndAlso PortNames(f).Contains("second")))
            ' Gives a late reply or a repeat time to be added before counting.
            Threading.Thread.Sleep(200)
            Assert.Equal(3, PortCount(f))
        Finally
            CloseScanWindow(f)
        End Try
    End Sub

    <Fact>
    Public Sub ScanListsEveryDeviceStrongestFirstAndSavesThePort()
        Global.calriTix.My.MySettings.Default.port = ""
        Dim f As frmScan = OpenScanWindow()
        Try
            ' Scan waits up to 15 seconds for the timer to stop, then orders the rows by Top.
            Dim rows As List(Of ucDevice) = Scan(f)
            Assert.Equal(Gateway.Devices.Count, rows.Count)
            ' OrderByDescending is stable, so devices of equal Rssi keep the order of
            ' Gateway.Devices.
            Dim strongest = Gateway.Devices.OrderByDescending(Function(d) d.Rssi).ToList
            For i As Integer = 0 To rows.Count - 1
                Assert.Equal(strongest(i).Addr, rows(i).DevAddr)
                ' DevRssi is converted with CInt before comparing it to the device's integer Rssi.
                Assert.Equal(strongest(i).Rssi, CInt(rows(i).DevRssi))
                ' The name comes in a later report than the first one, and updates the row.
                Assert.Equal(strongest(i).Name, rows(i).DevName)
            Next
            Assert.Equal(DongleStub.Gateway.GatewayName, Global.calriTix.My.MySettings.Default.port)
            ' The row shows what the device advertises: the hygrometer's temperature and humidity.
            Dim higro As ucDevice = rows.First(Function(d) d.DevName = "Higro")
            ' Only the row's direct child controls are searched for the texts.
            Dim texts = higro.Controls.Cast(Of Control).Select(Function(c) c.Text).ToList
            Assert.Contains("22.5°C", texts)
            Assert.Contains("45.0%", texts)
        Finally
            CloseScanWindow(f)
        End Try
    End Sub

    <Fact>
    Public Sub NoDongleShowsMessageAndDoesNotScan()
        Global.calriTix.My.MySettings.Default.port = ""
        Dim f As frmScan = OpenScanWindow()
        Try
            Assert.Equal("CSR 0", f.lblPort.Text)
            Click(f.picScan)
            ' boxWatcher records each message box's text and closes it, so Click returns with the
            ' box already answered.
            Assert.Equal({GetStringMsg("dongle_no")}, Messages)
            Assert.False(f.timScan.Enabled)
            ' The timer never starts and the scan button stays usable.
            Assert.True(f.picScan.Enabled)
        Finally
            CloseScanWindow(f)
        End Try
    End Sub

    <Fact>
    Public Sub OpenDeviceReadsItsSettingsAndShowsItsTabs()
        AfterScan(
            Sub(f)
                Dim tabs As New List(Of String)
                Dim header As String = ""
                Dim panels As New List(Of UserControl)
                ' OpenDevice returns only after watcher has run the check on the modal window and
                ' closed it.
                Assert.True(OpenDevice(f, "00A050000004",
                                       Sub(d)
                                           ' Each toolbox entry is named by the first Label inside
                                           ' it.
                                           tabs = d.pnlToolbox.Controls.Cast(Of Control).Select(Function(p) p.Controls.OfType(Of Label).First.Text).ToList
                                           header = d.Text & " " & d.lblAddr.Text & " " & d.lblBatt.Text
                                           ' The values are copied out here because the window is
                                           ' closed once the check returns.
                                           panels = d.Controls.OfType(Of UserControl).ToList
                                       End Sub))
                ' Closing the window frees its panels.
                Assert.NotEmpty(panels)
                ' These are checked after OpenDevice returns, that is, after the window has
                ' closed.
                Assert.All(panels, Sub(p) Assert.True(p.IsDisposed))
                Assert.Equal({"Bluetooth", "Security", "Alert", "Accelerometer", "Thermometer", "Hygrometer", "Data", "Firmware"}, tabs)
                Assert.Equal("Higro 00:A0:50:00:00:04 90%", header)
                ' ReadNames loads the names again, so the lookup sees what is stored.
                ReadNames()
                Assert.Equal("Higro", Names("00:A0:50:00:00:04"))
            End Sub)
    End Sub

    <Fact>
    Public Sub NonConnectableAndProtectedDevicesOpenNothing()
        AfterScan(
            Sub(f)
                ' No frmDevice is shown, so OpenDevice returns False and the only box is the
                ' non-connectable message.
                Assert.False(OpenDevice(f, "00A050000013", Sub(d) Return))
                Assert.Equal({GetStringMsg("NonConn")}, Messages)
                ' The password box is set directly, without typing.
                f.txtAdvPswd.Text = "wrong"
                Assert.False(OpenDevice(f, "00A050000014", Sub(d) Return))
                f.txtAdvPswd.Text = "secret"
                Assert.True(OpenDevice(f, "00A050000014", Sub(d) Return))
            End Sub)
    End Sub

End Class
