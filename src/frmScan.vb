''' <summary>
''' Window that finds wireless sensor devices through a selectable port, shows each one as a panel
''' sorted by signal strength, connects to a device on double-click, and lists saved data folders.
''' The port list is built in frmScan_Load from USB serial ports and interfaces.txt, and ReceiveUDP
''' adds network gateways to it from SSDP replies; ChangePort cycles through that list.
''' picScan_Click opens the chosen port once, starts advertising and lets timScan run a timed scan,
''' during which the NewName event feeds NewDevice and NewDeviceName. Item indexes below
''' devicesCount count as devices and the rest as folders, and the list handlers rely on this split.
''' </summary>
Public Class frmScan
    ''' <summary>
    ''' True once modMireza.Init has succeeded for the port in collPortOld; it decides whether
    ''' Deinit must run before reopening or on close.
    ''' </summary>
    Private dongleFind As Boolean
    Private devicesCount As Integer

    ''' <summary>
    ''' One-based list of port names; entry 1 is always the USB dongle, followed by COM ports, file
    ''' entries and SSDP gateways in the order they are found.
    ''' </summary>
    Private collPort As New Collection
    ''' <summary>
    ''' Maps a gateway name in collPort to its IP address text; picScan_Click uses it for TCP ports
    ''' and ReceiveUDP checks it for duplicates.
    ''' </summary>
    Private collIpAddr As New Collection
    ''' <summary>
    ''' Index into collPort of the port shown in lblPort; 0 only while frmScan_Load is still
    ''' searching.
    ''' </summary>
    Private collPortIndex As Integer
    ''' <summary>
    ''' Port index that the open connection belongs to; picScan_Click compares it with collPortIndex
    ''' to see whether the port changed.
    ''' </summary>
    Private collPortOld As Integer
    ''' <summary>
    ''' Addresses that already have a panel in pnlDevices during the current scan, so repeated
    ''' adverts do not add a second panel.
    ''' </summary>
    Private devAddr As New List(Of String)

    'Define a UdpClient
    Private UDP As New System.Net.Sockets.UdpClient
    Dim ThreadReceiveUdp As System.Threading.Thread
    ''' <summary>
    ''' Socket bound to local port 1500 that ReceiveUDP blocks on; closing it ends that thread's
    ''' receive loop.
    ''' </summary>
    Private UDP_In As New System.Net.Sockets.UdpClient
    ''' <summary>
    ''' Hex text a gateway reply must echo; SsdpSend sets it to the sent nonce, then replaces it
    ''' with the expected reply value.
    ''' </summary>
    Private RndStr As String
    Private DeviceMenu As Boolean

    ''' <summary>
    ''' Releases the port only if one was opened, then closes the SSDP socket so the receive thread
    ''' leaves its loop.
    ''' </summary>
    Private Sub frmScan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If dongleFind Then
            Call Deinit()
        End If

        UDP_In.Close()
    End Sub

    Private Sub frmScan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Folder of the running executable; the logo is looked up there.
        Dim FilePath As String = (New System.IO.FileInfo(Application.ExecutablePath)).DirectoryName

        ' The first two letters of the culture name choose the language, e.g. "pl-PL" gives "PL";
        ' every other culture falls back to "EN".
        modMain.Lang = System.Globalization.CultureInfo.CurrentCulture.ToString.ToUpper.Substring(0, 2)
        If modMain.Lang <> "PL" Then
            modMain.Lang = "EN"
        End If

        Me.Text = AppName & " " & modMain.Lang
        modMireza.Lang = modMain.Lang

        modMain.Init()
        Call SetMenuLang()


        Control.CheckForIllegalCrossThreadCalls = False
        pnlTitle.BackColor = Color.FromArgb(51, 56, 60)
        picScan.BackColor = FindColor
        txtAdvPswd.BackColor = Color.FromArgb(51, 56, 60)
        txtAdvPswd.MaxLength = 16
        lsvDevices.ShowItemToolTips = True

        AddHandler EvnFirmwarePercent, AddressOf ShowPiercent

        'Read logo file
        If System.IO.File.Exists(FilePath & "\logo.png") Then
            picLogo.Image = New Bitmap(FilePath & "\logo.png")

            If picLogo.Height <= pnlTitle.Height Then
                ' Centres a logo that fits the title bar, e.g. bar 60 px and logo 40 px gives Top
                ' 10; a taller logo is cut down to the bar height.
                picLogo.Top = (pnlTitle.Height - picLogo.Height) / 2.0
            Else
                picLogo.Height = pnlTitle.Height
                picLogo.Top = 0
            End If

            picLogo.Left = Me.Width - picLogo.Width - 10
        Else
            picLogo.Visible = False
        End If

        If picLogo.Visible Then
            picLogo.Left = Me.Width - picLogo.Width - 10
            ' The flag icons sit 42 and 74 px left of the logo, or of the form edge when there is
            ' no logo.
            picFlagPl.Left = picLogo.Left - 42
            picFlagEn.Left = picLogo.Left - 74
        Else
            picFlagPl.Left = Me.Width - 42
            picFlagEn.Left = Me.Width - 74
        End If


        ' Both handlers get every NewName event: one renames an existing panel, the other adds a
        ' panel for a new address.
        AddHandler NewName, AddressOf NewDeviceName
        AddHandler NewName, AddressOf NewDevice

        Dim obj As Object


        Dim Ports As Collection = USBPortEnumerator.GetCOMPortNumberForUSBDevice("0403", "6015")

        ' Placeholder entry so index 1 always means the USB dongle, whatever serial ports exist.
        collPort.Add("CSR 0")

        For Each obj In Ports
            collPort.Add(obj)
        Next

        ' Searches backwards for the saved port; with no match the For loop leaves collPortIndex
        ' at 0, which is resolved after the other port sources run.
        For collPortIndex = collPort.Count To 1 Step -1
            If collPort(collPortIndex) = My.Settings.port Then
                Exit For
            End If
        Next

        'Ssdp Send title
        SsdpSend()
        'If devices in file interfaces.txt exist add it to collection
        AddInterfacesFromFile()

        ' No source matched the saved port, so the USB dongle is used.
        If collPortIndex = 0 Then
            collPortIndex = 1
        End If

        collPortOld = collPortIndex
        lblPort.Text = collPort(collPortIndex)


        Call ShowFiles()

    End Sub

    ''' <summary>
    ''' Sets the context menu texts for the current language; the device menu is translated only
    ''' when it has items.
    ''' </summary>
    Private Sub SetMenuLang()
        Select Case modMireza.Lang
            Case "PL"
                cmsFile.Items(0).Text = "Otwórz"
                cmsFile.Items(1).Text = "Zmień nazwę"
                cmsFile.Items(2).Text = "Usuń"
                cmsFile.Items(3).Text = "Eksport danych ..."


                If cmsDevice.Items.Count >= 2 Then
                    cmsDevice.Items(0).Text = "Odczytaj dane i skasuj pamięć"
                    cmsDevice.Items(1).Text = "Tylko odczytaj dane"
                    cmsDevice.Items(2).Text = "Skasuj pamięć"
                End If

            Case "EN"
                cmsFile.Items(0).Text = "Open"
                cmsFile.Items(1).Text = "Rename"
                cmsFile.Items(2).Text = "Delete"
                cmsFile.Items(3).Text = "Data export ..."

                If cmsDevice.Items.Count >= 2 Then
                    cmsDevice.Items(0).Text = "Read data & clear memory"
                    cmsDevice.Items(1).Text = "Read data from memory"
                    cmsDevice.Items(2).Text = "Clear memory"
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Appends ports from interfaces.txt: a line starting "COM" is added as a serial port, and a
    ''' "name,ip" line adds the name to collPort and its address to collIpAddr.
    ''' </summary>
    Private Sub AddInterfacesFromFile()
        Dim FilePath As String = (New System.IO.FileInfo(Application.ExecutablePath)).DirectoryName
        Dim linia As String
        Dim cfg As String()

        Dim swr As System.IO.StreamReader = Nothing

        'File with interfaces
        If System.IO.File.Exists(FilePath & "/interfaces.txt") Then
            Try
                swr = System.IO.File.OpenText(FilePath & "/interfaces.txt")

                Do While Not swr.EndOfStream
                    linia = swr.ReadLine()
                    If linia.StartsWith("COM") Then
                        collPort.Add(linia)
                    ElseIf InStr(linia, ",") > 0 Then
                        cfg = linia.Split(",")
                        collPort.Add(cfg(0))
                        ' The name is the Collection key, so a repeated name throws here; Finally
                        ' still closes the reader, and the exception leaves this method.
                        collIpAddr.Add(cfg(1), cfg(0))
                        ' Replaces the line with the bare name so the saved-port check below
                        ' compares names, not whole lines.
                        linia = cfg(0)
                    End If

                    ' A matching entry becomes the selected port, taking over from any earlier
                    ' match.
                    If linia = My.Settings.port Then
                        collPortIndex = collPort.Count
                        collPortOld = collPortIndex
                        lblPort.Text = collPort(collPortIndex)
                    End If
                Loop
            Finally
                swr.Close()

            End Try
        End If
    End Sub

    Private Sub frmScan_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize


        pnlTitle.Width = Me.ClientSize.Width
        pnlDevices.Width = Me.ClientSize.Width
        ' Leaves 34 px under the device panel for the window border.
        pnlDevices.Height = Me.Height - pnlDevices.Top - 34

        If picLogo.Visible Then
            picLogo.Left = Me.Width - picLogo.Width - 10
            picFlagPl.Left = picLogo.Left - 42
            picFlagEn.Left = picLogo.Left - 74
        Else
            picFlagPl.Left = Me.Width - 42
            picFlagEn.Left = Me.Width - 74
        End If
    End Sub

    ''' <summary>
    ''' Starts a scan: reopens the port if the selection changed, opens it if needed, starts
    ''' advertising and clears previous results; timScan completes the scan.
    ''' </summary>
    Private Sub picScan_Click(sender As Object, e As EventArgs) Handles picScan.Click
        Call ShowAction(True)

        lblWait.Text = GetStringMsg("dongle_find")

        'If port setting changed close existing connection
        If collPortIndex <> collPortOld Then
            ' The old connection belongs to another port, so it is released before the new one is
            ' opened.
            If dongleFind Then
                Call Deinit()
            End If

            collPortOld = collPortIndex
            dongleFind = False
        End If

        If Not dongleFind Then
            'Default - USB dongle
            If collPortIndex = 1 Then
                ' Index 1 is the USB dongle entry added in frmScan_Load.
                If Not modMireza.Init(PortType.PortUsb, "0") Then
                    Call ShowAction(False)
                    MsgBox(GetStringMsg("dongle_no"), vbCritical)
                    Exit Sub
                End If
            ElseIf lblPort.Text.Substring(0, 3) = "COM" Then
                'COM port (dongle USB via COM)
                If Not modMireza.Init(PortType.PortComm, lblPort.Text) Then
                    Call ShowAction(False)
                    MsgBox(GetStringMsg("dongle_no"), vbCritical)
                    Exit Sub
                End If
            Else
                'Port IP- WiFi
                If Not modMireza.Init(PortType.PortTcp, collIpAddr(lblPort.Text)) Then
                    ' A failed TCP init shows no message box, unlike the USB and COM cases.
                    Call ShowAction(False)
                    Exit Sub
                End If
            End If

        End If

        If Not dongleFind Then
            ' The port is saved only after it opens, so a failing port never becomes the start-up
            ' default.
            My.Settings.port = lblPort.Text
            My.Settings.Save()
            dongleFind = True
        End If

        lsvDevices.Items.Clear()

        'Start advertising (scanning) devices
        Call AdvStart(0, txtAdvPswd.Text)
        ' timScan switches from advertising to scanning on its first tick.
        timScan.Enabled = True
        devicesCount = 0
        devAddr.Clear()

        ' Removing from the end keeps the remaining indexes valid while the panel is emptied.
        For i As Integer = Me.pnlDevices.Controls.Count - 1 To 0 Step -1
            pnlDevices.Controls.RemoveAt(i)
        Next

        pnlDevices.AutoScroll = False
    End Sub

    ''' <summary>
    ''' Adds a panel for the first advert from each address whose Manuf has bit 15 set, placing it
    ''' in order of RSSI, strongest at the top, with 60 px rows.
    ''' </summary>
    Private Sub NewDevice(ByVal device As mireZa)

        ' Every flagged advert goes to DeviceShow, repeats included; only the panel creation below
        ' is limited to new addresses.
        If device.Manuf And &H8000 Then
            Call DeviceShow(device)

            If Not (devAddr.Contains(device.Addr)) Then
                devAddr.Add(device.Addr)

                ' Starts at the next free row and moves up one row for each weaker panel, which
                ' moves down. E.g. panels at -50, -60 and -70 dBm in rows 0, 60 and 120 and a new
                ' -55 dBm device: start 180, the -60 and -70 panels move to 120 and 180, and the
                ' new one takes row 60.
                Dim curTop As Integer = devicesCount * 60
                For i As Integer = Me.pnlDevices.Controls.Count - 1 To 0 Step -1
                    ' Every control in pnlDevices is assumed to be a ucDevice; another control
                    ' type would make the cast throw.
                    Dim infoDev As ucDevice = CType(pnlDevices.Controls(i), ucDevice)

                    Debug.Print(device.Rssi & "   " & infoDev.DevRssi)

                    If device.Rssi > infoDev.DevRssi Then
                        Debug.Print("<->")
                        infoDev.Top = infoDev.Top + 60
                        curTop = curTop - 60
                    End If
                Next

                Debug.Print("*")

                Dim ctlHelper As New ThreadHelper
                Dim uc As New ucDevice
                uc.DevManuf = device.Manuf
                uc.DevName = device.Name
                uc.DevAddr = device.Addr
                uc.DevRssi = device.Rssi
                uc.DevData = device.Data
                uc.DevNotify = device.Notify
                uc.DevUuid = device.Uuid
                uc.DevGhost = True

                ' Double-clicking the panel leads to Dev_DoubleClick with the address and icon.
                AddHandler uc.DevDoubleClick, AddressOf Dev_DoubleClick
                With ctlHelper
                    .Control = uc
                    .Parent = pnlDevices
                    .Control.Location = New Point(0, curTop)
                    .Control.Width = Me.Width - 28
                End With

                devicesCount = devicesCount + 1

                Dim showCtl As New MethodInvoker(AddressOf ctlHelper.AddControl)
                ' Me.Invoke runs AddControl on the thread that owns the form and waits for it to
                ' finish.
                Me.Invoke(showCtl)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Updates the name shown on the existing panel whose address matches; adverts for addresses
    ''' without a panel are ignored.
    ''' </summary>
    Private Sub NewDeviceName(ByVal device As mireZa)
        If device.Manuf And &H8000 Then
            If devAddr.Contains(device.Addr) Then
                For i As Integer = 0 To pnlDevices.Controls.Count - 1
                    Dim infoDev As ucDevice = CType(pnlDevices.Controls(i), ucDevice)
                    If infoDev.DevAddr = device.Addr Then
                        infoDev.DevName = device.Name
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Connects to the device behind a panel: looks it up, refuses non-connectable ones, logs in
    ''' with the password box text, reads data and then rebuilds the folder rows.
    ''' </summary>
    Public Sub Dev_DoubleClick(ByVal addr As String, ByVal ico As Image)
        CurrDevice = GetDevice(addr)
        DeviceImage = ico

        If IsNothing(CurrDevice) Then
            Exit Sub
        End If

        ' A non-connectable device can still be opened when DirConn is set.
        If CurrDevice.NonConn And Not CurrDevice.DirConn Then
            MsgBox(GetStringMsg("NonConn"), vbExclamation, CurrDevice.Name)
            Exit Sub
        End If

        lblWait.Text = GetStringMsg("connecting")
        Call ShowAction(True)

        DevicePswd = txtAdvPswd.Text

        Dim mireZaAdv As Boolean

        ' These four Manuf families, taken from the high byte, log in with mireZaAdv set to True;
        ' all other families pass False.
        If (CurrDevice.Manuf And &HFF00) = &HB200 _
            Or (CurrDevice.Manuf And &HFF00) = &HA200 _
            Or (CurrDevice.Manuf And &HFF00) = &HB700 _
            Or (CurrDevice.Manuf And &HFF00) = &HB300 _
            Then
            mireZaAdv = True
        End If

        ' A failed login still calls Disconnect before the busy state is cleared.
        If Not Login(addr, DevicePswd, mireZaAdv) Then
            Disconnect()
            Call ShowAction(False)
            Exit Sub
        End If

        lblWait.Text = GetStringMsg("read_data")


        DeviceClick()
        Call ShowAction(False)


        ' Deletes every row from index devicesCount on, which is the folder part of the list, so
        ' ShowFiles can rebuild it without duplicates.
        For i As Integer = lsvDevices.Items.Count - 1 To devicesCount Step -1
            lsvDevices.Items(i).Remove()
        Next

        Call ShowFiles()
    End Sub

    ''' <summary>
    ''' Tick counter of the current scan, from 0 to 10; it is reset to 0 when the scan ends.
    ''' </summary>
    Private f As Integer
    Private Sub timScan_Tick(sender As Object, e As EventArgs) Handles timScan.Tick
        ' Ticks 0 to 9 show 0% to 90%; the first tick stops advertising and starts the scan, and
        ' the eleventh tick stops it and lists the folders.
        If f < 10 Then
            lblWait.Text = f * 10 & "%"
            If f = 0 Then
                AdvStop()
                ScanStart()
            End If

            f += 1
        Else
            f = 0
            ScanStop()
            timScan.Enabled = False
            Call ShowAction(False)
            Call ShowFiles()

            ' Scrolling is turned off while panels are added and turned back on here, when no more
            ' panels come.
            pnlDevices.AutoScroll = True
        End If

    End Sub

    ''' <summary>
    ''' Builds tooltip text from an advert: address, battery warning, power and RSSI, then sensor
    ''' values decoded from Data by the family in the high byte of Manuf.
    ''' </summary>
    Private Function MakeToolTip(device As mireZa) As String
        Dim out As String

        ' Splits the 12 hex digits of the address into colon-separated pairs, e.g. "a1b2c3d4e5f6"
        ' becomes "A1:B2:C3:D4:E5:F6"; a shorter address makes Substring throw.
        out = device.Addr.Substring(0, 2) & ":" & device.Addr.Substring(2, 2) _
            & ":" & device.Addr.Substring(4, 2) & ":" & device.Addr.Substring(6, 2) _
            & ":" & device.Addr.Substring(8, 2) & ":" & device.Addr.Substring(10, 2)

        out = out.ToUpper

        out = out & vbCrLf & "-----------------------------"

        Dim ser As Integer
        Dim out2 As Integer
        Dim out3 As Integer
        Dim outhex As Double
        Dim units As String
        Dim outputs As String


        ' Bit 2 of Manuf adds the low-battery line.
        If device.Manuf And &H4 Then
            out = out & vbCrLf
            out = out & vbCrLf & "BATT: LOW !"
            out = out & vbCrLf
            out = out & vbCrLf & "-----------------------------"
        End If

        out = out & vbCrLf & "Tx Power: " & device.Power.ToString & " dBm"

        out = out & vbCrLf & "Rx Rssi: " & device.Rssi.ToString & " dBm"

        ' Without Data only the address, power and RSSI lines are returned.
        If IsNothing(device.Data) Then

            Return out
        End If

        Dim family As UShort = device.Manuf And &HFF00

        Select Case family
            Case &H9300
                out = out & vbCrLf & "Temp: " & GetTemperature(device.Data, 6, family).ToString("#0.00") & "°C"
                out = out & vbCrLf & "Humidity: " & GetHumidity(device.Data, 8).ToString("#0.00") & "%"
                ser = BitConverter.ToUInt16(device.Data, 4)
                ' Bit 15 of the UInt16 at offset 4 marks the axes as unknown; otherwise bits
                ' 14-10, 9-5 and 4-0 hold X, Y and Z.
                If (ser And &H8000) Then
                    out = out & vbCrLf & "XYZ: " & "[?,?,?]"
                Else
                    out2 = (ser >> 10) And &H1F
                    ' A field with bit 4 set has 31 subtracted, e.g. 0x11 (17) shows -14.
                    If (out2 And &H10) > 0 Then
                        out2 = out2 - 31
                    End If
                    out = out & vbCrLf & "XYZ: " & "[" & out2.ToString

                    out2 = (ser >> 5) And &H1F
                    If (out2 And &H10) > 0 Then
                        out2 = out2 - 31
                    End If
                    out = out & "," & out2.ToString

                    out2 = ser And &H1F
                    If (out2 And &H10) > 0 Then
                        out2 = out2 - 31
                    End If
                    out = out & "," & out2.ToString & "]"

                End If

            Case &H9200
                out = out & vbCrLf & "Temp: " & GetTemperature(device.Data, 6, family).ToString("#0.00") & "°C"
                ser = BitConverter.ToUInt16(device.Data, 4)
                If (ser And &H8000) Then
                    out = out & vbCrLf & "XYZ: " & "[?,?,?]"
                Else
                    out2 = (ser >> 10) And &H1F
                    If (out2 And &H10) > 0 Then
                        out2 = out2 - 31
                    End If
                    out = out & vbCrLf & "XYZ: " & "[" & out2.ToString

                    out2 = (ser >> 5) And &H1F
                    If (out2 And &H10) > 0 Then
                        out2 = out2 - 31
                    End If
                    out = out & "," & out2.ToString

                    out2 = ser And &H1F
                    If (out2 And &H10) > 0 Then
                        out2 = out2 - 31
                    End If
                    out = out & "," & out2.ToString & "]"

                End If

            Case &H9A00
                out = out & vbCrLf & "Temp: " & GetTemperature(device.Data, 6, family).ToString("#0.00") & "°C"


            Case &H9B00
                out = out & vbCrLf & "Temp: " & GetTemperature(device.Data, 6, family).ToString("#0.00") & "°C"

                ' Bits 7-4 of Manuf pick a chip label shown in place of humidity; any other value
                ' shows the humidity reading.
                out3 = device.Manuf And &HF0
                If out3 = &HA0 Then
                    out = out & vbCrLf & "Chip: SI7153"
                ElseIf out3 = &HB0 Then
                    out = out & vbCrLf & "Chip: SI7154"
                ElseIf out3 = &HC0 Then
                    out = out & vbCrLf & "Chip: SI7155"
                ElseIf out3 = &HD0 Then
                    out = out & vbCrLf & "Chip: SI7150"
                ElseIf out3 = &HE0 Then
                    out = out & vbCrLf & "Chip: SI7151"
                Else
                    out = out & vbCrLf & "Humidity: " & GetHumidity(device.Data, 8).ToString("#0.00") & "%"
                End If

            Case &H9600
                out = out & vbCrLf & "Temp: " & GetTemperature(device.Data, 6, family).ToString("#0.00") & "°C"
                ' Bit 0 of Manuf is shown as the output state, 0 or 1.
                out = out & vbCrLf & "Out: " & (device.Manuf And 1).ToString


            Case &H9100, &H9400
                out = out & vbCrLf & "Temp: " & GetTemperature(device.Data, 6, family).ToString("#0.00") & "°C"
                ser = BitConverter.ToUInt16(device.Data, 4)
                If (ser And &H8000) Then
                    out = out & vbCrLf & "XYZ: " & "[?,?,?]"
                Else
                    out2 = (ser >> 10) And &H1F
                    If (out2 And &H10) > 0 Then
                        out2 = out2 - 31
                    End If
                    out = out & vbCrLf & "XYZ: " & "[" & out2.ToString

                    out2 = (ser >> 5) And &H1F
                    If (out2 And &H10) > 0 Then
                        out2 = out2 - 31
                    End If
                    out = out & "," & out2.ToString

                    out2 = ser And &H1F
                    If (out2 And &H10) > 0 Then
                        out2 = out2 - 31
                    End If
                    out = out & "," & out2.ToString & "]"

                End If
                ' The ADC value is the raw UInt16 at offset 8.
                out = out & vbCrLf & "ADC:" & BitConverter.ToUInt16(device.Data, 8)

            Case &H8200
                ' Bits 7-6 of byte 7 choose the units: 00 energy, 01 volume, anything else pulses.
                out2 = device.Data(7) And &HC0

                If out2 = 0 Then
                    units = " kWh"
                    outputs = " kW"
                ElseIf out2 = &H40 Then
                    units = " m³"
                    outputs = " m³/min."
                Else
                    units = " imp"
                    outputs = " imp/min."
                End If


                'Power instantly
                If (BitConverter.ToUInt16(device.Data, 6) And &H1FF) = 0 Then
                    ' With a zero divisor field both readings are shown as dashes and no division
                    ' is done.
                    out = out & vbCrLf & "P: " & "- -" & units
                    out = out & vbCrLf & "∑: " & "- -" & units
                Else
                    ' Rate is 60 times the UInt16 count at offset 0 divided by the low bits of the
                    ' UInt16 at offset 6, e.g. count 120 and divisor 100 give 72.00; the total is
                    ' the UInt32 at offset 2 divided the same way.
                    outhex = (60 * BitConverter.ToUInt16(device.Data, 0)) / (BitConverter.ToUInt16(device.Data, 6) And &H3FF)
                    out = out & vbCrLf & "P: " & outhex.ToString("0.00") & outputs

                    outhex = (BitConverter.ToUInt32(device.Data, 2) / (BitConverter.ToUInt16(device.Data, 6) And &H3FF))
                    out = out & vbCrLf & "∑: " & outhex.ToString("0.00") & units
                End If

                ' Byte 10 is read for the daily value, so these lines need at least 11 bytes.
                If device.Data.Length > 10 Then
                    ' The high nibble of byte 8 is a battery step, e.g. 7 gives 1.8 + 5 × 0.12 =
                    ' 2.40 V; the low nibble is a 0-15 light level, so 15 shows 100%.
                    ser = device.Data(8) >> 4
                    out = out & vbCrLf & "Batt: " & (1.8 + (ser - 2) * 0.12).ToString("0.00") & "V"
                    out = out & vbCrLf & "Foto: " & ((device.Data(8) And &HF) * 100 / 15).ToString("#0") & "%"
                    out = out & vbCrLf & "Daily: " & (BitConverter.ToUInt16(device.Data, 9) And &H3FFF).ToString & units
                End If

            Case &H8900
                ' The six axis values are big-endian Int16 pairs starting at offsets 1, 3, 5, 7, 9
                ' and 11.
                out = out & vbCrLf & "Ax:" & GetReverseInt16(device.Data, 1) / 4.ToString
                out = out & vbCrLf & "Ay:" & GetReverseInt16(device.Data, 3) / 4.ToString
                out = out & vbCrLf & "Az:" & GetReverseInt16(device.Data, 5) / 4.ToString
                out = out & vbCrLf & "Mx:" & GetReverseInt16(device.Data, 7).ToString
                out = out & vbCrLf & "My:" & GetReverseInt16(device.Data, 9).ToString
                out = out & vbCrLf & "Mz:" & GetReverseInt16(device.Data, 11).ToString

            Case &H9C00
                out = out & vbCrLf & "Temp: " & GetTemperature(device.Data, 6, family).ToString("#0.00") & "°C"
                out = out & vbCrLf & "Press: " & GetPressure(device.Data, 4).ToString("#0.0") & " hPa"


            Case &H9D00
                out = out & vbCrLf & "Temp: " & GetTemperature(device.Data, 6, family).ToString("#0.00") & "°C"
                out = out & vbCrLf & "Humidity: " & GetHumidity(device.Data, 8).ToString("#0.00") & "%"
                out = out & vbCrLf & "Press: " & GetPressure(device.Data, 4).ToString("#0.0") & " hPa"

        End Select

        ' The 9xxx families
        If (family And &HF000) = &H9000 Then
            ' Batt
            Dim batt As Byte = BitConverter.ToUInt16(device.Data, 0) >> 12
            ' The top four bits of the UInt16 at offset 0 hold the battery step; steps 0 and 1 add
            ' no line, and e.g. step 10 shows 1.8 + 8 × 0.12 = 2.76 V.
            If (batt > 1) Then
                out = out & vbCrLf & "Batt: " & (1.8 + (batt - 2) * 0.12).ToString("0.00") & "V"
            End If
        End If

        Return out
    End Function

    ''' <summary>
    ''' Reads two bytes as a big-endian Short, e.g. 0x01 then 0x2C gives 300.
    ''' </summary>
    Private Function GetReverseInt16(ByVal b() As Byte, ByVal index As UInt32) As Short
        Dim res As Short

        res = b(index)
        res = (res << 8) Or b(index + 1)

        Return res
    End Function

    ''' <summary>
    ''' Renames the data folder to the edited label; label editing is turned off again right away,
    ''' so only mnuName starts an edit.
    ''' </summary>
    Private Sub lsvDevices_AfterLabelEdit(sender As Object, e As LabelEditEventArgs) Handles lsvDevices.AfterLabelEdit
        lsvDevices.LabelEdit = False

        ' Nothing means the edit ended with no change to the text, so there is nothing to rename.
        If e.Label Is Nothing Then Exit Sub

        ' An empty name is rejected and the old label is kept.
        If e.Label = "" Then
            e.CancelEdit = True
            Exit Sub
        End If

        If e.Label <> lsvDevices.SelectedItems(0).SubItems(0).Text Then
            ' The rename uses the label before the edit to find the current folder; it changes
            ' only when the text differs.
            System.IO.Directory.Move(FilePath & "\" & lsvDevices.SelectedItems(0).SubItems(0).Text, _
                                     FilePath & "\" & e.Label)
        End If
    End Sub

    Private Sub lsvDevices_DoubleClick(sender As Object, e As EventArgs) Handles lsvDevices.DoubleClick
        Call Device_DoubleClick()
    End Sub

    ''' <summary>
    ''' Handles a double-click in the list: folder rows open through FileClick, device rows connect
    ''' just as Dev_DoubleClick does, using the address in the first 12 characters of the item Tag.
    ''' </summary>
    Public Sub Device_DoubleClick()
        Dim mireZaAdv As Boolean

        ' The visible wait picture marks an action in progress, so double-clicks are ignored until
        ' ShowAction(False).
        If Me.picWait.Visible Then Exit Sub

        ' Rows at index devicesCount or above are folder rows added by ShowFiles.
        If lsvDevices.SelectedItems(0).Index >= devicesCount Then
            Call FileClick(lsvDevices.SelectedItems(0).SubItems(0).Text)
            Exit Sub
        End If

        CurrDevice = GetDevice(lsvDevices.SelectedItems(0).Tag.Substring(0, 12))
        DeviceImage = imlIcons.Images(lsvDevices.SelectedItems(0).ImageKey)

        If IsNothing(CurrDevice) Then
            Exit Sub
        End If

        If CurrDevice.NonConn And Not CurrDevice.DirConn Then
            MsgBox(GetStringMsg("NonConn"), vbExclamation, CurrDevice.Name)
            Exit Sub
        End If


        lblWait.Text = GetStringMsg("connecting")
        Call ShowAction(True)


        DevicePswd = txtAdvPswd.Text

        If (CurrDevice.Manuf And &HFF00) = &HB200 _
            Or (CurrDevice.Manuf And &HFF00) = &HA200 _
            Or (CurrDevice.Manuf And &HFF00) = &HB700 _
            Or (CurrDevice.Manuf And &HFF00) = &HB300 _
            Then
            mireZaAdv = True
        End If
        If Not Login(lsvDevices.SelectedItems(0).Tag.Substring(0, 12), DevicePswd, mireZaAdv) Then
            Disconnect()
            Call ShowAction(False)
            Exit Sub
        End If

        lblWait.Text = GetStringMsg("read_data")


        DeviceClick()
        Call ShowAction(False)


        ' Same folder-row rebuild as in Dev_DoubleClick after a device read.
        For i As Integer = lsvDevices.Items.Count - 1 To devicesCount Step -1
            lsvDevices.Items(i).Remove()
        Next

        Call ShowFiles()
    End Sub

    ''' <summary>
    ''' Shows or hides the busy state; while busy the scan button and password box are disabled, so
    ''' no scan or new password can start.
    ''' </summary>
    Public Sub ShowAction(ByVal show As Boolean)
        If show Then
            lblWait.Visible = True
            picWait.Visible = True

            picScan.Enabled = False
            txtAdvPswd.Enabled = False

            Cursor = Cursors.WaitCursor
        Else
            picWait.Visible = False
            lblWait.Visible = False

            picScan.Enabled = True
            txtAdvPswd.Enabled = True

            Cursor = Cursors.Default
        End If
    End Sub


    ''' <summary>
    ''' Appends a row for each subfolder of FilePath that holds at least one .csv file; it does
    ''' nothing when FilePath is empty or missing.
    ''' </summary>
    Private Sub ShowFiles()
        If FilePath = "" Then
            Exit Sub
        End If

        If Not System.IO.Directory.Exists(FilePath) Then
            Exit Sub
        End If
        Dim dirs() As String = System.IO.Directory.GetDirectories(FilePath)

        Dim pLen As Integer = Len(FilePath)

        For Each dir As String In dirs
            Dim txtfiles() As String = System.IO.Directory.GetFiles(dir, "*.csv")
            If txtfiles.Length > 0 Then
                ' Removes the parent path and its separator, e.g. "C:\data" and "C:\data\Dev1"
                ' give "Dev1"; ShowFiles never clears rows, so callers remove old folder rows
                ' first.
                lsvDevices.Items.Add(dir.Substring(pLen + 1), "folder")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handler for EvnFirmwarePercent; shows progress in the wait label.
    ''' </summary>
    Private Sub ShowPiercent(ByVal percent As Byte)
        lblWait.Text = percent & "%"
    End Sub

    Private Sub lsvDevices_MouseClick(sender As Object, e As MouseEventArgs) Handles lsvDevices.MouseClick

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Right-click opens the file menu on folder rows and the device menu on device rows,
            ' the latter only if it has items.
            If lsvDevices.SelectedItems(0).Index >= devicesCount Then
                cmsFile.Show(lsvDevices, e.Location)
            Else
                If cmsDevice.Items.Count > 0 Then
                    cmsDevice.Show(lsvDevices, e.Location)
                End If
            End If
        End If
    End Sub

    Private Sub mnuName_Click(sender As Object, e As EventArgs) Handles mnuName.Click
        lsvDevices.LabelEdit = True
        lsvDevices.SelectedItems(0).BeginEdit()
    End Sub

    Private Sub mnuOpen_Click(sender As Object, e As EventArgs) Handles mnuOpen.Click
        Call FileClick(lsvDevices.SelectedItems(0).SubItems(0).Text)
    End Sub

    Private Sub mnuDelete_Click(sender As Object, e As EventArgs) Handles mnuDelete.Click
        ' Confirmed deletion removes the folder with all its contents, then its row.
        If MsgBox("Czy usunąć folder" & lsvDevices.SelectedItems(0).SubItems(0).Text, vbYesNo + vbQuestion + vbCritical) = vbYes Then
            System.IO.Directory.Delete(FilePath & "\" & lsvDevices.SelectedItems(0).SubItems(0).Text, True)
            lsvDevices.Items.Remove(lsvDevices.SelectedItems(0))
        End If

    End Sub

    Private Sub mnuExport_Click(sender As Object, e As EventArgs) Handles mnuExport.Click
        sfdExport.Filter = "csv files (*.csv)|*.csv|All files (*.*)|*.*"
        sfdExport.FilterIndex = 1
        sfdExport.RestoreDirectory = True

        If sfdExport.ShowDialog() = DialogResult.OK Then
            ' FileExport gets the folder name of the selected row and the path chosen in the
            ' dialog.
            FileExport(lsvDevices.SelectedItems(0).SubItems(0).Text, sfdExport.FileName)
        End If
    End Sub

    Private Sub lblPort_Click(sender As Object, e As EventArgs) Handles lblPort.Click
        ChangePort()
    End Sub

    Private Sub picPort_Click(sender As Object, e As EventArgs) Handles picPort.Click
        ChangePort()
    End Sub

    ''' <summary>
    ''' Moves to the next port and wraps to the USB dongle after the last one, e.g. with 3 ports
    ''' index 3 goes back to 1; the port is opened only on the next scan.
    ''' </summary>
    Private Sub ChangePort()
        If collPortIndex < collPort.Count Then
            collPortIndex = collPortIndex + 1
        Else
            collPortIndex = 1
        End If

        lblPort.Text = collPort(collPortIndex)
    End Sub

    ''' <summary>
    ''' Sends one SSDP M-SEARCH with a random 16-byte nonce in a custom header, sets RndStr to the
    ''' reply value a gateway must return, and starts ReceiveUDP on a new thread.
    ''' </summary>
    Private Sub SsdpSend()


        ' Sending uses local port 1500, the same port UDP_In later binds, so this socket must be
        ' closed before UDP_In is rebuilt.
        Dim UDP As New System.Net.Sockets.UdpClient(1500)

        Dim rnd As New System.Security.Cryptography.RNGCryptoServiceProvider()

        Dim nonce() As Byte = New Byte(15) {}
        Dim sNonce As String
        Dim i As Integer

        RndStr = ""

        rnd.GetBytes(nonce)

        For i = 0 To 15
            ' The nonce is sent as hex with its bytes in reverse order, byte 15 first.
            RndStr = RndStr & nonce(15 - i).ToString("X2")
        Next

        sNonce = "M-SEARCH * HTTP/1.1" & vbCrLf
        sNonce = sNonce & "Host:" & My.Settings.ssdp_addr & ":1900" & vbCrLf
        sNonce = sNonce & "ST:upnp:rootdevice" & vbCrLf
        sNonce = sNonce & "Man:" & Chr(34) & "ssdp:discover" & Chr(34) & vbCrLf
        sNonce = sNonce & "MX:1" & vbCrLf
        sNonce = sNonce & "CH.mireZa.pl: " & RndStr & vbCrLf
        sNonce = sNonce & vbCrLf

        Dim SendBytes() As Byte = System.Text.Encoding.Default.GetBytes(sNonce)

        Try
            UDP.Connect(System.Net.IPAddress.Parse(My.Settings.ssdp_addr), 1900)
            UDP.Send(SendBytes, SendBytes.Length)
            UDP.Close()

            UDP = Nothing

            Dim key As String = "SSDP_AES_KEY_PLACEHOLDER"

            ' RndStr is rebuilt from the AesPswd result, taking its 2-byte pairs from the last to
            ' the first and keeping each pair's byte order.
            nonce = AesPswd(nonce, key)

            RndStr = ""

            RndStr = RndStr & nonce(14).ToString("X2")
            RndStr = RndStr & nonce(15).ToString("X2")
            RndStr = RndStr & nonce(12).ToString("X2")
            RndStr = RndStr & nonce(13).ToString("X2")
            RndStr = RndStr & nonce(10).ToString("X2")
            RndStr = RndStr & nonce(11).ToString("X2")
            RndStr = RndStr & nonce(8).ToString("X2")
            RndStr = RndStr & nonce(9).ToString("X2")
            RndStr = RndStr & nonce(6).ToString("X2")
            RndStr = RndStr & nonce(7).ToString("X2")
            RndStr = RndStr & nonce(4).ToString("X2")
            RndStr = RndStr & nonce(5).ToString("X2")
            RndStr = RndStr & nonce(2).ToString("X2")
            RndStr = RndStr & nonce(3).ToString("X2")
            RndStr = RndStr & nonce(0).ToString("X2")
            RndStr = RndStr & nonce(1).ToString("X2")

            ' Closing the old socket ends any previous ReceiveUDP thread before a new one binds
            ' port 1500.
            UDP_In.Close()
            UDP_In = New System.Net.Sockets.UdpClient(1500)
            ThreadReceiveUdp = New Threading.Thread(AddressOf ReceiveUDP)
            timSsdp.Enabled = True
            ThreadReceiveUdp.Start()

        Catch ex As Exception
            ' A failed send leaves the receiver unstarted, so no gateways are added this time.
            If Not IsNothing(UDP) Then UDP.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Background loop that reads SSDP replies, keeps those with the expected marker, name and
    ''' nonce, and adds each gateway to the port lists; it ends when Receive throws, e.g. after
    ''' UDP_In is closed.
    ''' </summary>
    Public Sub ReceiveUDP()
        Dim EP As New System.Net.IPEndPoint(System.Net.IPAddress.Any, 0)
        Dim ReceivedBytes() As Byte

        Dim retData, retName, retNonce As String
        Dim bg, ed As Integer

        Try
            Do
                ReceivedBytes = UDP_In.Receive(EP)

                retData = System.Text.Encoding.Default.GetString(ReceivedBytes)

                If InStr(retData, "mireZa-LAN") > 0 Then
                    Debug.Print(EP.Address.ToString)
                    ' InStr is 1-based and "MYNAME:" is 7 characters, so the name runs from bg + 7
                    ' up to the next CRLF; a reply with an empty name is skipped.
                    bg = InStr(retData, "MYNAME:")
                    ed = InStr(bg + 1, retData, vbCrLf)
                    If (bg > 0) And ((ed - bg) > 7) Then
                        retName = Mid(retData, bg + 7, ed - bg - 7)

                        bg = InStr(retData, "RE.mireZa.pl: ")
                        ' The nonce header label is 14 characters and Substring is 0-based, so its
                        ' 32 hex digits start at index bg + 13.
                        If retData.Length >= (bg + 13 + 32) Then
                            retNonce = retData.Substring(bg + 13, 32)

                            ' A gateway may answer more than once; the port list is changed on
                            ' the window's thread, which also reads and changes it.
                            If retNonce = RndStr Then Me.Invoke(
                                Sub()
                                    If collIpAddr.Contains(retName) Then Return
                                    collPort.Add(retName)
                                    collIpAddr.Add(EP.Address.ToString, retName)

                                    If retName = My.Settings.port Then
                                        collPortIndex = collPort.Count
                                        collPortOld = collPortIndex

                                        lblPort.Text = collPort(collPortIndex)
                                    End If
                                End Sub)
                        End If
                    End If
                End If
            Loop
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' timSsdp only switches itself off after one tick.
    ''' </summary>
    Private Sub timSsdp_Tick(sender As Object, e As EventArgs) Handles timSsdp.Tick
        timSsdp.Enabled = False
    End Sub

    ''' <summary>
    ''' Switches the language to Polish and updates the caption and menus; the language is not saved
    ''' to the settings.
    ''' </summary>
    Private Sub picFlagPl_Click(sender As Object, e As EventArgs) Handles picFlagPl.Click
        modMain.Lang = "PL"
        modMireza.Lang = modMain.Lang

        Me.Text = AppName & " " & modMain.Lang
        Call SetMenuLang()
    End Sub

    Private Sub picFlagEn_Click(sender As Object, e As EventArgs) Handles picFlagEn.Click
        modMain.Lang = "EN"
        modMireza.Lang = modMain.Lang

        Me.Text = AppName & " " & modMain.Lang
        Call SetMenuLang()

    End Sub

    ''' <summary>
    ''' Parses clipboard text as hex byte pairs into the local key array, at most 32 bytes.
    ''' </summary>
    Private Sub pnlTitle_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlTitle.MouseDown
        Dim iData As System.Windows.Forms.IDataObject = Clipboard.GetDataObject()
        Dim str As String
        Dim key(32) As Byte
        Dim out As String
        Dim i As Integer
        Dim keyIndex As Integer



        If iData.GetDataPresent(DataFormats.Text) Then
            str = iData.GetData(DataFormats.Text)
            str = str.ToUpper

            out = ""

            For i = 0 To Len(str) - 1
                Dim [char] As Integer = Asc(str.Substring(i, 1))
                ' Spaces are skipped only when no half-byte is pending; other characters that are
                ' not hex digits are printed and skipped, e.g. "AB CD" gives 0xAB and 0xCD.
                If (out <> "") Or ([char] <> 32) Then
                    If ([char] >= 48 And [char] <= 57) Or ([char] >= &H41 And [char] <= &H46) Then
                        out = out & Chr([char])

                        If Len(out) = 2 Then
                            key(keyIndex) = Val("&h" & out)
                            Debug.Print(keyIndex & " " & "0x" & out)
                            out = ""
                            keyIndex = keyIndex + 1
                            ' The loop stops after the 32nd byte, which is index 31; key(32) is
                            ' never filled.
                            If keyIndex > 31 Then Exit Sub
                        End If
                    Else
                        Debug.Print([char])
                    End If
                End If
            Next
        End If
    End Sub


End Class
