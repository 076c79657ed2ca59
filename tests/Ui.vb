Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user does, against the stand-in gateway started in-process.
''' Message boxes and the device window are modal: a timer on the window's thread answers them.
''' </summary>
Public Module Ui

    Private gw As DongleStub.Gateway
    ' The texts of the message boxes shown, in order.
    Public Messages As New List(Of String)
    ' Runs for a modal window other than a message box, once it is shown; the window is closed after.
    Public OnDialog As Action(Of Form)
    ' Runs for a modal window that opens over the device window (the pilot list); it is closed after.
    Public OnInnerDialog As Action(Of Form)
    ' What the stand-in printed, a line for each request it served.
    Public ReadOnly GatewayLog As New IO.StringWriter
    Private failure As Exception
    ' Two timers, since a timer's tick does not come again while an earlier one waits: one answers
    ' message boxes, the other the device window.
    Private WithEvents watcher As Timer
    Private WithEvents boxWatcher As Timer

    Public ReadOnly Property Gateway As DongleStub.Gateway
        Get
            If IsNothing(gw) Then
                gw = New DongleStub.Gateway(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "devices.txt"), GatewayLog)
                gw.Start()
            End If
            Return gw
        End Get
    End Property

    ''' <summary>
    ''' Starts the scan window as the program does (its default instance), in the culture's
    ''' language, with the SSDP search sent to this machine.
    ''' </summary>
    Public Function OpenScanWindow(Optional ByVal culture As String = "en-US") As frmScan
        Dim g = Gateway
        ' The link's subscribers belong to the windows of earlier tests.
        For Each name As String In {"NewNameEvent", "EvnNotifyEvent", "EvnDisconnectEvent", "EvnFirmwarePercentEvent", "EvnFirmwareProgramingEvent"}
            GetType(modMireza).GetField(name, BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
        Next
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(culture)
        UseProgramConfig()
        Global.calriTix.My.MySettings.Default("ssdp_addr") = "127.0.0.1"
        Messages.Clear()
        OnDialog = Nothing
        ' The timer runs on the thread that makes it, which is this test's.
        If Not IsNothing(watcher) Then
            watcher.Dispose()
            boxWatcher.Dispose()
        End If
        watcher = New Timer With {.Interval = 50}
        watcher.Start()
        boxWatcher = New Timer With {.Interval = 50}
        boxWatcher.Start()
        Dim f As frmScan = Global.calriTix.My.MyProject.Forms.frmScan
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Mono's settings provider reads its defaults from the entry assembly's config, which here is the
    ''' test host's: it is pointed at the program's own calriTix.exe.config, as when the program runs,
    ''' and at a user file of the tests' own, which a run starts without.
    ''' </summary>
    Private Sub UseProgramConfig()
        Dim settings = Global.calriTix.My.MySettings.Default
        Dim port As String = settings.port ' Reading a setting makes the provider's file map.
        Dim provider As Object = settings.Providers("LocalFileSettingsProvider")
        Dim impl As Object = provider.GetType.GetField("impl", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(provider)
        Dim map As Configuration.ExeConfigurationFileMap = impl.GetType.GetField("exeMapCurrent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(impl)
        Dim programConfig As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "calriTix.exe.config")
        If map.ExeConfigFilename = programConfig Then Return
        map.ExeConfigFilename = programConfig
        map.LocalUserConfigFilename = Path.Combine(Path.GetTempPath(), "calriTix.Tests.user.config")
        File.Delete(map.LocalUserConfigFilename)
    End Sub

    Public Sub CloseScanWindow(ByVal f As frmScan)
        f.Close()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Lets the window's thread handle its messages until the condition holds.
    ''' </summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(20)
        Loop While Date.Now < until
        Return False
    End Function

    Public Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Types the text into the box a key at a time, as the keyboard does.
    ''' </summary>
    Public Sub Type(ByVal box As TextBox, ByVal text As String)
        Dim wndProc As MethodInfo = GetType(TextBox).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each c As Char In text
            wndProc.Invoke(box, {Message.Create(box.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
        Next
    End Sub

    ''' <summary>
    ''' Chooses the gateway the SSDP search found, as clicking the port name does.
    ''' </summary>
    Public Sub ChooseGateway(ByVal f As frmScan)
        Assert.True(WaitFor(Function() f.lblPort.Text = DongleStub.Gateway.GatewayName OrElse PortCount(f) > 1))
        While f.lblPort.Text <> DongleStub.Gateway.GatewayName
            Click(f.lblPort)
        End While
    End Sub

    Public Function PortCount(ByVal f As frmScan) As Integer
        Return PortNames(f).Count
    End Function

    Public Function PortNames(ByVal f As frmScan) As List(Of String)
        Return CType(GetType(frmScan).GetField("collPort", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Collection).Cast(Of String).ToList
    End Function

    ''' <summary>
    ''' Scans through the gateway and returns the device rows, top to bottom.
    ''' </summary>
    Public Function Scan(ByVal f As frmScan) As List(Of ucDevice)
        ChooseGateway(f)
        Click(f.picScan)
        Assert.True(WaitFor(Function() f.picScan.Enabled AndAlso Not f.timScan.Enabled, 15))
        Return f.pnlDevices.Controls.Cast(Of ucDevice).OrderBy(Function(d) d.Top).ToList
    End Function

    ''' <summary>
    ''' Opens the scan window, scans, lets use work in it and closes it.
    ''' </summary>
    Public Sub AfterScan(ByVal use As Action(Of frmScan))
        Dim f As frmScan = OpenScanWindow()
        Try
            Scan(f)
            use(f)
        Finally
            CloseScanWindow(f)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicks the device's row; check runs on the device window once it is shown.
    ''' Returns whether the device window opened.
    ''' </summary>
    Public Function OpenDevice(ByVal f As frmScan, ByVal addr As String, ByVal check As Action(Of frmDevice)) As Boolean
        Dim opened As Boolean
        OnDialog = Sub(d)
                       If TypeOf d Is frmDevice Then
                           opened = True
                           check(CType(d, frmDevice))
                       End If
                   End Sub
        failure = Nothing
        f.Dev_DoubleClick(addr, Nothing)
        OnDialog = Nothing
        If Not IsNothing(failure) Then Throw New Exception("In the device window", failure)
        Return opened
    End Function

    ''' <summary>
    ''' Clicks the device window's menu entry and returns the panel it shows.
    ''' </summary>
    Public Function ShowTab(Of T As Control)(ByVal d As frmDevice, ByVal caption As String) As T
        Dim entry As Control = d.pnlToolbox.Controls.Cast(Of Control).First(Function(p) p.Controls.OfType(Of Label).First.Text = caption)
        Click(entry)
        Return d.Controls.OfType(Of T).Single(Function(c) c.Visible AndAlso c.Location = New Drawing.Point(148, 58))
    End Function

    ''' <summary>
    ''' Opens the device, shows the tab and lets change set it and press its write button; then,
    ''' after a new scan, opens the device again and lets check see what it reads back.
    ''' </summary>
    Public Sub WriteAndReadBack(Of T As Control)(ByVal addr As String, ByVal tab As String, ByVal change As Action(Of T), ByVal check As Action(Of T))
        AfterScan(
            Sub(f)
                Assert.True(OpenDevice(f, addr, Sub(d) change(ShowTab(Of T)(d, tab))))
                Assert.DoesNotContain(GetStringMsg("write_error"), Messages)
                Scan(f)
                Assert.True(OpenDevice(f, addr, Sub(d) check(ShowTab(Of T)(d, tab))))
            End Sub)
    End Sub

    Private Sub boxWatcher_Tick(sender As Object, e As EventArgs) Handles boxWatcher.Tick
        For Each w As Form In Application.OpenForms.Cast(Of Form).ToList
            If w.Visible AndAlso w.GetType.Name = "MessageBoxForm" Then
                Messages.Add(w.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(w))
                ' Answered on the thread that shows it, which for the lost link's box is the link's.
                w.Invoke(New MethodInvoker(AddressOf w.Close))
            ElseIf w.Visible AndAlso TypeOf w Is frmPilot AndAlso Not IsNothing(OnInnerDialog) Then
                Dim act As Action(Of Form) = OnInnerDialog
                OnInnerDialog = Nothing
                Try
                    act(w)
                Catch ex As Exception
                    failure = ex
                End Try
                w.Close()
            End If
        Next
    End Sub

    Private Sub watcher_Tick(sender As Object, e As EventArgs) Handles watcher.Tick
        ' A message box shown while the window loads is answered first.
        If Application.OpenForms.Cast(Of Form).Any(Function(x) x.GetType.Name = "MessageBoxForm") Then Exit Sub
        For Each w As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not w.Visible OrElse Not w.Modal OrElse w.GetType.Name = "MessageBoxForm" Then Continue For
            If Not IsNothing(OnDialog) Then
                Dim act As Action(Of Form) = OnDialog
                OnDialog = Nothing
                Try
                    act(w)
                Catch ex As Exception
                    failure = ex
                End Try
            Else
                Continue For
            End If
            ' A box from another thread may still be closing, and a disabled window does not close.
            WaitFor(Function() w.Enabled, 5)
            w.Close()
        Next
    End Sub

End Module
