' STAND-IN, not the real hardware: a mireZa LAN gateway with its dongle and the Bluetooth devices
' around it, for running and testing the setup tool on a machine that has none. It listens on
' 127.0.0.1 only: the dongle's line protocol on TCP (GatewayPort) and SSDP M-SEARCH on UDP 1900.
' The devices and their characteristics come from devices.txt beside it. A "drop" line on standard
' input ends the current link with LOST. It prints one line for each request it serves.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class Gateway

    ' modMireza's gateway port.
    Public Const GatewayPort As Integer = 5780
    ' The key frmScan checks the SSDP reply with.
    Private Const SsdpKey As String = "SSDP_AES_KEY_PLACEHOLDER"
    Public Const GatewayName As String = "mireZa-LAN-stub"
    Public Const DongleAddr As String = "00025B00A1B2"

    Private Const Cccd As String = "2902"
    Private Const SelectorUuid As String = "56D9E5C2A5F811E3A5E20800200C9A66"
    Private Const ValueUuid As String = "56D9E5C1A5F811E3A5E20800200C9A66"
    Private Const SensorUuid As String = "D3D48371BB0411E3A5E20800200C9A66"
    Private Const AdcUuid As String = "D3D48372BB0411E3A5E20800200C9A66"
    Private Const BeaconUuid As String = "3B300FBE73854CDFA6DA82777A08B845"
    Private Const SecurityUuid As String = "A477E47694DF4E22A81BCF8A6748898C"
    Private Const EnergyUuid As String = "0000CB4C5EFD45BEB5BE158DF376D8AD"
    Private Const UartUuid As String = "C47F18CD8F71452EBCE5893097437909"
    Private Const ImuUuid As String = "04710C434C624DE89C1BC439689D1886"
    Private Const MemoryUuid As String = "0000CB4E5EFD45BEB5BE158DF376D8AD"

    ' The characteristics in handle order: the value of number i at handle 2 + 2 * i, its CCCD
    ' at the next handle.
    Private ReadOnly uuids As New List(Of String)
    Private ReadOnly families As New List(Of String())
    Private ReadOnly defaults As New Dictionary(Of String, Byte())
    Public ReadOnly Devices As New List(Of Device)

    Private tcp As TcpListener
    Private udp As UdpClient
    Private ReadOnly sessions As New List(Of Session)
    Private ReadOnly log As TextWriter

    Public Class Device
        Public Addr As String
        Public Manuf As UInt16
        Public Rssi As Integer
        Public Power As Integer
        Public Flags As Byte
        Public Notify As Byte
        Public Adv As Byte()
        Public AdvUuid As Byte()
        Public Values As New Dictionary(Of String, Byte())
        Public Memory(&H1FFFF) As Byte

        Public ReadOnly Property Name As String
            Get
                Return Encoding.UTF8.GetString(Values("2A00")).TrimEnd(ChrW(0))
            End Get
        End Property
    End Class

    Public Sub New(ByVal dataFile As String, ByVal log As TextWriter)
        Me.log = log
        Dim dev As Device = Nothing
        For Each raw As String In File.ReadAllLines(dataFile)
            Dim line As String = raw.Trim
            If line = "" OrElse line.StartsWith("#") Then Continue For
            Dim f() As String = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Select Case f(0)
                Case "char"
                    Dim uuid As String = f(1).Split("#"c)(0).ToUpper
                    If Not uuids.Contains(uuid) Then
                        uuids.Add(uuid)
                        families.Add(f(2).Split(","c))
                    End If
                    defaults(f(1).ToUpper) = FromHex(f(3))
                Case "dev"
                    dev = New Device
                    dev.Addr = f(1).ToUpper
                    dev.Manuf = Convert.ToUInt16(f(2), 16)
                    dev.Rssi = CInt(f(3))
                    dev.Power = CInt(f(4))
                    dev.Flags = Convert.ToByte(f(5), 16)
                    dev.Notify = Convert.ToByte(f(6), 16)
                    dev.Adv = FromHex(f(7))
                    dev.AdvUuid = FromHex(f(8))
                    For i As Integer = 0 To dev.Memory.Length - 1
                        dev.Memory(i) = &HFF
                    Next
                    For Each kv As KeyValuePair(Of String, Byte()) In defaults
                        If Has(dev, kv.Key.Split("#"c)(0)) Then dev.Values(kv.Key) = kv.Value.Clone
                    Next
                    dev.Values("2A00") = Encoding.UTF8.GetBytes(String.Join(" ", f, 9, f.Length - 9))
                    Devices.Add(dev)
                Case "set"
                    dev.Values(f(1).ToUpper) = FromHex(f(2))
                Case "mem"
                    Dim b() As Byte = FromHex(f(2))
                    Array.Copy(b, 0, dev.Memory, Convert.ToInt32(f(1), 16), b.Length)
            End Select
        Next
    End Sub

    ' Whether the device's family has the characteristic.
    Private Function Has(ByVal dev As Device, ByVal uuid As String) As Boolean
        Dim i As Integer = uuids.IndexOf(uuid)
        If i < 0 Then Return False
        For Each p As String In families(i)
            If p = "*" OrElse dev.Manuf.ToString("X4").StartsWith(p) Then Return True
        Next
        Return False
    End Function

    Public Sub Start()
        tcp = New TcpListener(IPAddress.Loopback, GatewayPort)
        tcp.Start()
        udp = New UdpClient(New IPEndPoint(IPAddress.Loopback, 1900))
        Background(AddressOf AcceptLinks)
        Background(AddressOf AnswerSsdp)
        Background(AddressOf Stream)
    End Sub

    Public Sub [Stop]()
        tcp.Stop()
        udp.Close()
        SyncLock sessions
            For Each s As Session In sessions
                s.Close()
            Next
            sessions.Clear()
        End SyncLock
    End Sub

    ' Ends every open device link as if the device had gone out of range.
    Public Sub Drop()
        SyncLock sessions
            For Each s As Session In sessions
                If Not IsNothing(s.Dev) Then
                    Print("drop " & s.Dev.Addr)
                    s.Dev = Nothing
                    s.Send("LOST connection timeout")
                End If
            Next
        End SyncLock
    End Sub

    Private Shared Sub Background(ByVal work As ThreadStart)
        Dim t As New Thread(work)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Print(ByVal text As String)
        SyncLock log
            log.WriteLine(text)
            log.Flush()
        End SyncLock
    End Sub

    Private Sub AcceptLinks()
        Try
            Do
                Dim s As New Session(Me, tcp.AcceptTcpClient())
                SyncLock sessions
                    sessions.Add(s)
                End SyncLock
                Background(AddressOf s.Run)
            Loop
        Catch ex As Exception
        End Try
    End Sub

    ' Answers an M-SEARCH that carries a CH.mireZa.pl nonce: the reply is the nonce encrypted with
    ' the SSDP key, in the word order frmScan expects.
    Private Sub AnswerSsdp()
        Try
            Do
                Dim from As New IPEndPoint(IPAddress.Any, 0)
                Dim text As String = Encoding.ASCII.GetString(udp.Receive(from))
                Dim i As Integer = text.IndexOf("CH.mireZa.pl: ")
                If Not text.StartsWith("M-SEARCH") OrElse i < 0 Then Continue Do
                Dim ch As String = text.Substring(i + 14, 32)
                Dim nonce(15) As Byte
                For k As Integer = 0 To 15
                    nonce(15 - k) = Convert.ToByte(ch.Substring(2 * k, 2), 16)
                Next
                Dim e() As Byte
                Using aes As System.Security.Cryptography.Aes = System.Security.Cryptography.Aes.Create()
                    aes.Mode = System.Security.Cryptography.CipherMode.ECB
                    aes.Padding = System.Security.Cryptography.PaddingMode.None
                    aes.Key = Encoding.ASCII.GetBytes(SsdpKey)
                    e = aes.CreateEncryptor().TransformFinalBlock(nonce, 0, 16)
                End Using
                Dim re As New StringBuilder
                For w As Integer = 7 To 0 Step -1
                    re.Append(e(2 * w).ToString("X2")).Append(e(2 * w + 1).ToString("X2"))
                Next
                Dim answer As String = "HTTP/1.1 200 OK" & vbCrLf & "ST:upnp:rootdevice" & vbCrLf & "SERVER: mireZa-LAN" & vbCrLf &
                    "MYNAME:" & GatewayName & vbCrLf & "RE.mireZa.pl: " & re.ToString & vbCrLf & vbCrLf
                Print("M-SEARCH from " & from.ToString)
                ' MX:1 asks for an answer within a second; it comes after a short wait.
                Thread.Sleep(300)
                Dim b() As Byte = Encoding.ASCII.GetBytes(answer)
                udp.Send(b, b.Length, from)
            Loop
        Catch ex As Exception
        End Try
    End Sub

    ' Advertising reports while a session scans, and notifications of the subscribed streams.
    Private Sub Stream()
        Dim round As Integer
        Do
            Thread.Sleep(100)
            round += 1
            SyncLock sessions
                For Each s As Session In sessions.ToArray
                    If s.Scanning AndAlso round Mod 3 = 0 Then s.Advertise()
                    s.StreamValues()
                Next
            End SyncLock
        Loop
    End Sub

    ''' <summary>
    ''' One link from the program: its dongle's scan and its connection to one device.
    ''' </summary>
    Private Class Session
        Private ReadOnly gw As Gateway
        Private ReadOnly client As TcpClient
        Private ReadOnly output As Stream
        Public Scanning As Boolean
        Public Dev As Device
        Private reported As New List(Of String)
        ' The link's selections.
        Private selector As Integer
        Private sensorType As Integer
        Private beaconFrame As Integer
        Private beaconReads As Integer
        Private beaconWrites As Integer
        Private energyCounter As Boolean
        Private memoryRead() As Byte = New Byte() {}
        Private gsmAt As Integer
        Private notifying As New List(Of UInt16)
        Private period As Integer = 1000
        Private lastImu As Date
        Private lastSensor As Date

        Public Sub New(ByVal gw As Gateway, ByVal client As TcpClient)
            Me.gw = gw
            Me.client = client
            output = client.GetStream
        End Sub

        Public Sub Close()
            client.Close()
        End Sub

        Public Sub Send(ByVal line As String)
            Dim b() As Byte = Encoding.ASCII.GetBytes(line & vbCrLf)
            Try
                output.Write(b, 0, b.Length)
            Catch ex As Exception
            End Try
        End Sub

        Public Sub Run()
            Try
                Dim r As New StreamReader(output, Encoding.ASCII)
                Do
                    Dim line As String = r.ReadLine
                    If IsNothing(line) Then Exit Do
                    SyncLock gw.sessions
                        Dim reply As String = Serve(line.Trim)
                        gw.Print(line & " -> " & reply)
                        Send(reply)
                    End SyncLock
                Loop
            Catch ex As Exception
            End Try
            SyncLock gw.sessions
                gw.sessions.Remove(Me)
            End SyncLock
            client.Close()
        End Sub

        Private Function Serve(ByVal line As String) As String
            Dim f() As String = line.Split(" "c)
            Select Case f(0)
                Case "HELLO"
                    Return "OK " & DongleAddr
                Case "ADV", "ADVSTOP", "SCANSTOP"
                    Scanning = False
                    Return "OK"
                Case "SCAN"
                    Scanning = True
                    reported.Clear()
                    Return "OK"
                Case "CONN"
                    Return Connect(f(1), FromHex(f(2)))
                Case "DISC"
                    Dev = Nothing
                    Return "OK"
            End Select
            If IsNothing(Dev) Then Return "ERR not connected"
            Select Case f(0)
                Case "FIND"
                    Dim first As Integer = Convert.ToInt32(f(2), 16)
                    Dim last As Integer = Convert.ToInt32(f(3), 16)
                    For i As Integer = 0 To gw.uuids.Count - 1
                        If Not gw.Has(Dev, gw.uuids(i)) Then Continue For
                        Dim h As Integer = If(f(1) = Cccd, 3 + 2 * i, 2 + 2 * i)
                        If (f(1) = Cccd OrElse f(1) = gw.uuids(i)) AndAlso h >= first AndAlso h <= last Then
                            Return "OK " & h.ToString("X4") & " " & ToHex(Read(h))
                        End If
                    Next
                    Return "ERR not found"
                Case "READ"
                    Dim v() As Byte = Read(Convert.ToInt32(f(1), 16))
                    If IsNothing(v) Then Return "ERR no such handle"
                    Return "OK " & ToHex(v)
                Case "WRITE"
                    Return Write(Convert.ToInt32(f(1), 16), FromHex(f(2)))
            End Select
            Return "ERR unknown request"
        End Function

        Private Function Connect(ByVal addr As String, ByVal pswd() As Byte) As String
            For Each d As Device In gw.Devices
                If d.Addr <> addr.ToUpper Then Continue For
                If (d.Flags And 1) <> 0 AndAlso (d.Flags And 2) = 0 Then Return "ERR not connectable"
                Dim key(15) As Byte
                Array.Copy(pswd, key, Math.Min(16, pswd.Length))
                If IsProtected(d) AndAlso Not key.SequenceEqual(Password(d)) Then Return "ERR wrong password"
                Dev = d
                ' Connect empties the subscriptions, but the CCCD values written on the earlier
                ' link stay in Dev.Values, so reading a CCCD after reconnecting still returns
                ' them. On a Bluetooth link without bonding, a CCCD goes back to its default of
                ' 0000 at each new connection.
                notifying.Clear()
                beaconFrame = 0
                Return "OK"
            Next
            Return "ERR no device"
        End Function

        ' The GSM family keeps its security in the GSM block, the others in the security characteristic.
        Private Function IsProtected(ByVal d As Device) As Boolean
            If (d.Manuf And &HFF00) = &HB700 Then Return (d.Values("GSM")(102) And 1) <> 0
            Return (d.Values(SecurityUuid)(1) And 1) <> 0
        End Function

        Private Function Password(ByVal d As Device) As Byte()
            Dim p(15) As Byte
            If (d.Manuf And &HFF00) = &HB700 Then
                Array.Copy(d.Values("GSM"), 80, p, 0, 16)
            ElseIf d.Values.ContainsKey(SecurityUuid & "#PSWD") Then
                p = d.Values(SecurityUuid & "#PSWD")
            End If
            Return p
        End Function

        Private Function UuidOf(ByVal handle As Integer) As String
            Dim i As Integer = (handle - 2) \ 2
            If handle < 2 OrElse i >= gw.uuids.Count OrElse Not gw.Has(Dev, gw.uuids(i)) Then Return Nothing
            If handle Mod 2 = 1 Then Return gw.uuids(i) & "#CCCD"
            Return gw.uuids(i)
        End Function

        Private Function Read(ByVal handle As Integer) As Byte()
            Dim uuid As String = UuidOf(handle)
            If IsNothing(uuid) Then Return Nothing
            Select Case uuid
                Case ValueUuid
                    Return Value(uuid & "#" & selector.ToString("X2"), New Byte(1) {})
                Case SensorUuid
                    Return Value(uuid & "#" & sensorType.ToString("X2"), New Byte(17) {})
                Case BeaconUuid
                    If beaconFrame <> 0 AndAlso beaconReads < 2 Then
                        beaconReads += 1
                        Return Half(beaconReads - 1)
                    End If
                Case EnergyUuid
                    Return Value(uuid & If(energyCounter, "#21", "#20"), New Byte(1) {})
                Case MemoryUuid
                    Return memoryRead
            End Select
            Return Value(uuid, New Byte(1) {})
        End Function

        Private Function Value(ByVal key As String, ByVal none() As Byte) As Byte()
            If Not Dev.Values.ContainsKey(key) Then Dev.Values(key) = none
            Return Dev.Values(key)
        End Function

        Private Function Half(ByVal n As Integer) As Byte()
            Dim frame() As Byte = Value(BeaconUuid & "#" & beaconFrame.ToString("X2"), New Byte(31) {})
            Dim b(15) As Byte
            Array.Copy(frame, 16 * n, b, 0, 16)
            Return b
        End Function

        Private Function Write(ByVal handle As Integer, ByVal data() As Byte) As String
            Dim uuid As String = UuidOf(handle)
            If IsNothing(uuid) Then Return "ERR no such handle"
            Select Case uuid
                Case SelectorUuid
                    selector = data(0)
                Case ValueUuid
                    Dev.Values(uuid & "#" & selector.ToString("X2")) = data
                    Return "OK"
                Case SensorUuid
                    If data.Length = 2 Then
                        sensorType = data(1)
                    Else
                        Dev.Values(uuid & "#" & sensorType.ToString("X2")) = data
                    End If
                    Return "OK"
                Case BeaconUuid
                    If data.Length = 1 AndAlso (data(0) = 4 OrElse data(0) = 8) Then
                        beaconFrame = data(0)
                        beaconReads = 0
                        beaconWrites = 0
                    ElseIf data.Length = 1 Then
                        beaconFrame = 0
                        Dev.Values(uuid) = data
                    ElseIf beaconFrame <> 0 AndAlso beaconWrites < 2 AndAlso data.Length = 16 Then
                        Array.Copy(data, 0, Value(uuid & "#" & beaconFrame.ToString("X2"), New Byte(31) {}), 16 * beaconWrites, 16)
                        beaconWrites += 1
                    Else
                        Return "ERR beacon"
                    End If
                    Return "OK"
                Case SecurityUuid
                    If data.Length = 16 Then Dev.Values(uuid & "#PSWD") = data Else Dev.Values(uuid) = data
                    Return "OK"
                Case AdcUuid
                    Dim adc() As Byte = Value(uuid, New Byte(15) {})
                    If data.Length = 4 Then
                        Array.Copy(data, 0, adc, 6, 2)
                        Array.Copy(data, 2, adc, 10, 2)
                    ElseIf data.Length = 2 Then
                        period = BitConverter.ToUInt16(data, 0)
                    End If
                    Return "OK"
                Case EnergyUuid
                    If data.Length = 4 AndAlso data(0) = 7 Then
                        energyCounter = data(2) = &H21
                    ElseIf data.Length = 4 AndAlso data(0) = &HC Then
                        Dev.Values(uuid & "#20") = {data(2), data(3)}
                    ElseIf data.Length = 6 AndAlso data(0) = &HC Then
                        Dev.Values(uuid & "#21") = {data(2), data(3), data(4), data(5)}
                    End If
                    Return "OK"
                Case UartUuid
                    Uart(handle, data)
                    Return "OK"
                Case MemoryUuid
                    Return Memory(data)
                Case "2A07"
                    ' A written level 0-7 is kept as the dBm of that level, beside the RSSI byte.
                    Value(uuid, New Byte(1) {})(0) = CByte({-18, -14, -10, -4, -2, 2, 6, 8}(data(0)) And &HFF)
                    Return "OK"
            End Select
            If uuid.EndsWith("#CCCD") Then
                ' Here a subscription starts only when the first byte is exactly 1. In Bluetooth,
                ' notifications are on whenever bit 0 of the CCCD is set, so a value such as 03
                ' 00, which turns on both notifications and indications, ends the subscription
                ' here instead.
                If data(0) = 1 Then notifying.Add(handle - 1) Else notifying.Remove(handle - 1)
            End If
            Dev.Values(uuid) = data
            Return "OK"
        End Function

        ' The GSM family's command lines on the UART; the others echo what they get.
        Private Sub Uart(ByVal handle As Integer, ByVal data() As Byte)
            If (Dev.Manuf And &HFF00) <> &HB700 Then
                Notify(handle, data)
                Exit Sub
            End If
            Dim cmd As String = Encoding.ASCII.GetString(data).TrimEnd(vbCr, vbLf)
            Dim gsm() As Byte = Dev.Values("GSM")
            If cmd.StartsWith("81") Then
                gsmAt = 0
            ElseIf cmd = "82" AndAlso gsmAt < 256 Then
                Notify(handle, Encoding.ASCII.GetBytes(ToHex(gsm.Skip(gsmAt).Take(8).ToArray) & vbCrLf))
                gsmAt += 8
            ElseIf cmd.StartsWith("83") AndAlso cmd.Length = 18 AndAlso gsmAt < 256 Then
                Array.Copy(FromHex(cmd.Substring(2)), 0, gsm, gsmAt, 8)
                gsmAt += 8
            ElseIf cmd = "84" Then
                gw.Print("GSM settings stored")
            End If
        End Sub

        Private Function Memory(ByVal data() As Byte) As String
            Dim a As Integer = data(1) Or (CInt(data(2)) << 8) Or (CInt(data(3)) << 16)
            Select Case data(0)
                Case 1
                    memoryRead = New Byte(data(4) - 1) {}
                    Array.Copy(Dev.Memory, a, memoryRead, 0, data(4))
                Case 2
                    Array.Copy(data, 4, Dev.Memory, a, data.Length - 4)
                Case 3
                    gw.Print("data log cleared, clock set to 20" & String.Join(" ", data.Skip(1).Select(Function(x) x.ToString("00"))))
                Case 4
                    If Not ImageGood(Dev.Memory, &H10000, a Or (CInt(data(4)) << 24)) Then Return "ERR bad image"
                    gw.Print("firmware image programmed")
            End Select
            Return "OK"
        End Function

        ' The image's bytes 0-1 hold its length L; its CRC-16/CCITT (init FFFF) at L..L+1.
        Private Shared Function ImageGood(ByVal m() As Byte, ByVal at As Integer, ByVal total As Integer) As Boolean
            Dim len As Integer = BitConverter.ToUInt16(m, at)
            If len < 4 OrElse len + 2 > total Then Return False
            Dim crc As Integer = &HFFFF
            For i As Integer = at To at + len - 1
                crc = crc Xor (CInt(m(i)) << 8)
                For bit As Integer = 1 To 8
                    crc = If((crc And &H8000) <> 0, (crc << 1) Xor &H1021, crc << 1) And &HFFFF
                Next
            Next
            Return crc = BitConverter.ToUInt16(m, at + len)
        End Function

        Private Sub Notify(ByVal handle As Integer, ByVal data() As Byte)
            If notifying.Contains(handle) Then Send("NTF " & handle.ToString("X4") & " " & ToHex(data))
        End Sub

        Public Sub Advertise()
            For Each d As Device In gw.Devices
                ' The first report of a scan has no name; the name follows as a scan response.
                Dim name As String = If(reported.Contains(d.Addr), ToHex(Encoding.UTF8.GetBytes(d.Name)), "-")
                If Not reported.Contains(d.Addr) Then reported.Add(d.Addr)
                Send(String.Join(" ", "DEV", d.Addr, d.Manuf.ToString("X4"), d.Rssi, d.Power, d.Flags.ToString("X2"),
                                 d.Notify.ToString("X2"), ToHex(d.Adv), ToHex(d.AdvUuid), name))
            Next
        End Sub

        ' The IMU and the sensor block stream values computed from the time.
        Public Sub StreamValues()
            If IsNothing(Dev) Then Exit Sub
            Dim t As Double = Date.Now.TimeOfDay.TotalSeconds
            For Each h As UInt16 In notifying.ToArray
                Select Case UuidOf(h)
                    Case ImuUuid
                        If (Date.Now - lastImu).TotalMilliseconds < 200 Then Continue For
                        lastImu = Date.Now
                        Dim imu As New List(Of Byte)
                        For Each v As Double In {16000 * Math.Sin(t), 16000 * Math.Cos(t), 8000, 3000 * Math.Cos(t), 3000 * Math.Sin(t), -1000, 0}
                            imu.AddRange(BitConverter.GetBytes(CShort(v)))
                        Next
                        Notify(h, imu.ToArray)
                    Case SensorUuid
                        If (Date.Now - lastSensor).TotalMilliseconds < period Then Continue For
                        lastSensor = Date.Now
                        Dim w As Double = Math.Sin(t / 10)
                        Select Case Dev.Manuf And &HFF00
                            Case &H9800
                                Notify(h, BitConverter.GetBytes(CUShort(16 * (1500 + 100 * w))))
                            Case &H9E00
                                Notify(h, BitConverter.GetBytes(CShort(16 * (250 + 10 * w))).Concat(BitConverter.GetBytes(CShort(16 * 21.5))).ToArray)
                            Case &H9C00
                                Notify(h, BitConverter.GetBytes(CUShort(16 * (1013 + 5 * w))).Concat(BitConverter.GetBytes(CShort(480 * (21.5 - 42.5)))).ToArray)
                            Case Else
                                Notify(h, BitConverter.GetBytes(CUShort(16 * (1013 + 5 * w))))
                        End Select
                End Select
            Next
        End Sub
    End Class

    Private Shared Function ToHex(ByVal data() As Byte) As String
        If IsNothing(data) OrElse data.Length = 0 Then Return "-"
        Return BitConverter.ToString(data).Replace("-", "")
    End Function

    Private Shared Function FromHex(ByVal hex As String) As Byte()
        If hex = "-" Then Return New Byte() {}
        Dim b(hex.Length \ 2 - 1) As Byte
        For i As Integer = 0 To b.Length - 1
            b(i) = Convert.ToByte(hex.Substring(2 * i, 2), 16)
        Next
        Return b
    End Function

    Public Shared Sub Main()
        Dim gw As New Gateway(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "devices.txt"), Console.Out)
        gw.Start()
        Console.WriteLine("mireZa gateway stand-in on 127.0.0.1:" & GatewayPort & " (SSDP on UDP 1900); type drop to end the current link")
        Do
            Dim line As String = Console.ReadLine
            If IsNothing(line) Then
                Thread.Sleep(Timeout.Infinite)
            ElseIf line.Trim = "drop" Then
                gw.Drop()
            End If
        Loop
    End Sub

End Class
