Imports System.IO
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

' A class with Shared members, not a Module: as a Module its Lang would make every unqualified Lang in frmDevice ambiguous with modMain.Lang.
''' <summary>
''' The link to the dongle (USB, COM port or LAN gateway): one text line a request, one reply line
''' each, and event lines for advertising reports, notifications and lost links.
''' </summary>
Public NotInheritable Class modMireza

    ''' <summary>
    ''' Selects how Init opens the link. PortTcp takes a host name or address, PortComm a serial
    ''' port name, and PortUsb the number that is appended to /dev/ttyACM.
    ''' </summary>
    Public Enum PortType
        PortUsb
        PortComm
        PortTcp
    End Enum

    ' The TCP port of the LAN gateway.
    Private Const GatewayPort As Integer = 5780
    ' The device's memory characteristic, for its EEPROM, data log and firmware commands.
    Private Const MemoryUuid As String = "0000CB4E5EFD45BEB5BE158DF376D8AD"
    ''' <summary>
    ''' Milliseconds that Request waits for a reply line. Init also uses it as the limit on the TCP
    ''' connect, and the memory commands use it as the reply wait for each block.
    ''' </summary>
    Private Const RequestTimeout As Integer = 3000
    ''' <summary>
    ''' The longer reply wait, used only by Login for CONN.
    ''' </summary>
    Private Const LoginTimeout As Integer = 8000

    ''' <summary>
    ''' Only the exact value "PL" gives the Polish texts in GetStringMsg; any other value gives
    ''' English.
    ''' </summary>
    Public Shared Lang As String = "PL"
    ''' <summary>
    ''' The dongle's own address, taken from its HELLO reply by Init.
    ''' </summary>
    Public Shared MyAddr As String = ""
    ''' <summary>
    ''' Set by ReadByUuid and ReadByHandle to the handle and value of the last successful read.
    ''' ReadByUuid zeroes the handle before it checks the reply, so a failed FIND leaves 0 here,
    ''' while a failed READ leaves both fields as they were.
    ''' </summary>
    Public Shared CharacteristicHandle As UInt16
    Public Shared CharacteristicValue As Byte() = New Byte() {}
    ''' <summary>
    ''' Maps an address to a user name. ReadNames fills it, AddToNames adds to it and WriteNames
    ''' saves it. Keys are compared exactly as stored, with no case folding.
    ''' </summary>
    Public Shared Names As New Dictionary(Of String, String)

    ''' <summary>
    ''' NewName, EvnNotify and EvnDisconnect are queued by the reading thread and raised on the
    ''' dispatcher thread, not on the UI thread. Handlers that touch controls therefore need to
    ''' marshal to the UI thread.
    ''' </summary>
    Public Shared Event NewName(ByVal device As mireZa)
    Public Shared Event EvnNotify(ByVal data As String)
    Public Shared Event EvnDisconnect()
    ''' <summary>
    ''' Unlike the three events above, these two are raised directly on the thread that runs
    ''' WriteFirmware, from inside its write loop.
    ''' </summary>
    Public Shared Event EvnFirmwarePercent(ByVal percent As Byte)
    Public Shared Event EvnFirmwarePrograming()

    Private Shared tcp As TcpClient
    Private Shared serial As SerialPort
    ''' <summary>
    ''' The stream that Request writes to and the current reader reads from. Deinit sets it to
    ''' Nothing before closing it, so an older reader can tell that its stream is no longer the
    ''' current link.
    ''' </summary>
    Private Shared link As Stream
    Private Shared reader As Thread
    ''' <summary>
    ''' Lets only one request be outstanding at a time. The single reply slot below depends on this.
    ''' </summary>
    Private Shared ReadOnly requestLock As New Object
    ''' <summary>
    ''' ReadLines stores each OK or ERR line in reply and then sets replyReady. Request clears both
    ''' before it writes.
    ''' </summary>
    Private Shared ReadOnly replyReady As New AutoResetEvent(False)
    Private Shared reply As String
    ''' <summary>
    ''' Scan results keyed by upper-case address. It is locked because the reading thread fills it
    ''' while GetDevice reads it. Entries are never removed.
    ''' </summary>
    Private Shared ReadOnly devices As New Dictionary(Of String, mireZa)
    ''' <summary>
    ''' Only notifications on this handle are raised as EvnNotify. Disconnect resets it to 0.
    ''' </summary>
    Private Shared notifyHandle As UInt16
    ''' <summary>
    ''' Per-handle queues of notification payloads for GetNotify. The dictionary is also the monitor
    ''' that GetNotify waits on and OnLine pulses.
    ''' </summary>
    Private Shared ReadOnly notifies As New Dictionary(Of UInt16, Queue(Of Byte()))
    ''' <summary>
    ''' True only between a successful Login and a Disconnect, a LOST line or a Deinit. Because
    ''' OnLine clears it when it queues EvnDisconnect, that event fires once per lost link.
    ''' </summary>
    Private Shared connected As Boolean
    ''' <summary>
    ''' The text after the most recent LOST line, returned by GetNotify("disconnect", ...).
    ''' </summary>
    Private Shared lostReason As String = ""
    ''' <summary>
    ''' Actions queued by OnLine and run in order by the dispatcher thread.
    ''' </summary>
    Private Shared ReadOnly events As New System.Collections.Concurrent.BlockingCollection(Of Action)
    ''' <summary>
    ''' Started by the first Init and never stopped. It outlives Deinit and serves every later link.
    ''' </summary>
    Private Shared dispatcher As Thread

#Region "Dongle"

    ''' <summary>
    ''' Opens the link, starts a reader for it and checks for a dongle with HELLO. Any failure,
    ''' including a timeout or an exception from the port, closes everything again and returns
    ''' False. Example: PortUsb with port "0" opens /dev/ttyACM0 at 115200 baud, 8 data bits, no
    ''' parity, one stop bit.
    ''' </summary>
    Public Shared Function Init(ByVal type As PortType, ByVal port As String) As Boolean
        ' Closes any earlier link first. The old reader then finds that its stream is no longer
        ' the current link and exits without reporting LOST.
        Deinit()
        Try
            Select Case type
                Case PortType.PortTcp
                    tcp = New TcpClient
                    ' The connect task is waited on for at most RequestTimeout. The thrown
                    ' TimeoutException sends control to the Catch, which closes the client.
                    If Not tcp.ConnectAsync(port, GatewayPort).Wait(RequestTimeout) Then Throw New TimeoutException
                    link = tcp.GetStream()
                Case PortType.PortComm
                    serial = New SerialPort(port, 115200, Parity.None, 8, StopBits.One)
                    serial.Open()
                    link = serial.BaseStream
                Case PortType.PortUsb
                    serial = New SerialPort("/dev/ttyACM" & port, 115200, Parity.None, 8, StopBits.One)
                    serial.Open()
                    link = serial.BaseStream
            End Select

            ' The reader receives this link's stream as its argument, so it can later compare that
            ' stream with the current link.
            reader = New Thread(AddressOf ReadLines)
            reader.IsBackground = True
            reader.Start(link)
            If IsNothing(dispatcher) Then
                dispatcher = New Thread(AddressOf RaiseEvents)
                dispatcher.IsBackground = True
                dispatcher.Start()
            End If

            ' A dongle must reply "OK " followed by its 12-character address. Example: "OK
            ' 00025B00A1B2" is 15 characters long and sets MyAddr to 00025B00A1B2. An ERR, a
            ' shorter line or no reply all count as no dongle.
            Dim r As String = Request("HELLO", RequestTimeout)
            If IsNothing(r) OrElse r.Length < 15 Then Throw New IOException("no dongle")
            MyAddr = r.Substring(3, 12).ToUpper
            Return True
        Catch ex As Exception
            Deinit()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clearing link before the close makes a later Request return Nothing at once, and it stops
    ''' the closed stream's reader from reporting LOST. So Deinit never raises EvnDisconnect. Errors
    ''' while closing are ignored.
    ''' </summary>
    Public Shared Sub Deinit()
        Dim s As Stream = link
        link = Nothing
        connected = False
        Try
            If Not IsNothing(s) Then s.Close()
            If Not IsNothing(tcp) Then tcp.Close()
            If Not IsNothing(serial) Then serial.Close()
        Catch ex As Exception
        End Try
        tcp = Nothing
        serial = Nothing
    End Sub

    ''' <summary>
    ''' The password is sent as hex of its ASCII bytes, or as "-" when it is empty. The reply is not
    ''' checked, and the same is true of the three requests below.
    ''' </summary>
    Public Shared Sub AdvStart(ByVal mode As Integer, ByVal pswd As String)
        Request("ADV " & mode & " " & ToHex(Encoding.ASCII.GetBytes(pswd)), RequestTimeout)
    End Sub

    Public Shared Sub AdvStop()
        Request("ADVSTOP", RequestTimeout)
    End Sub

    ''' <summary>
    ''' Each DEV line the dongle sends afterwards updates devices and queues NewName.
    ''' </summary>
    Public Shared Sub ScanStart()
        Request("SCAN", RequestTimeout)
    End Sub

    Public Shared Sub ScanStop()
        Request("SCANSTOP", RequestTimeout)
    End Sub

    ''' <summary>
    ''' The lookup ignores case because the address is upper-cased. It returns Nothing for an
    ''' address that no DEV line has reported.
    ''' </summary>
    Public Shared Function GetDevice(ByVal addr As String) As mireZa
        SyncLock devices
            If devices.ContainsKey(addr.ToUpper) Then Return devices(addr.ToUpper)
        End SyncLock
        Return Nothing
    End Function

#End Region

#Region "Link"

    ''' <summary>
    ''' Drops the notifications queued on an earlier link, then sends CONN with the address, the hex
    ''' password and the flag as 1 or 0. Only an exact "OK" within LoginTimeout counts as logged in;
    ''' an ERR or no reply leaves connected False.
    ''' </summary>
    Public Shared Function Login(ByVal addr As String, ByVal pswd As String, ByVal mireZaAdv As Boolean) As Boolean
        SyncLock notifies
            notifies.Clear()
        End SyncLock
        Dim r As String = Request("CONN " & addr.ToUpper & " " & ToHex(Encoding.ASCII.GetBytes(pswd)) & " " & If(mireZaAdv, "1", "0"), LoginTimeout)
        connected = r = "OK"
        Return connected
    End Function

    Public Shared Sub Disconnect()
        ' Clearing connected before DISC means a LOST line arriving after this does not raise
        ' EvnDisconnect.
        connected = False
        notifyHandle = 0
        Request("DISC", RequestTimeout)
    End Sub

    ''' <summary>
    ''' Finds the first characteristic with this uuid between handles first and last. On an "OK HHHH
    ''' VALUE" reply it stores the handle and value and returns the value's length; otherwise it
    ''' returns -1. Example: "OK 0012 0A0B" gives handle &amp;H12, value {&amp;H0A, &amp;H0B} and
    ''' the result 2. A value of "-" gives an empty array and the result 0.
    ''' </summary>
    Public Shared Function ReadByUuid(ByVal uuid As String, ByVal first As UInt16, ByVal last As UInt16) As Integer
        Dim r As String = Request("FIND " & uuid.ToUpper & " " & first.ToString("X4") & " " & last.ToString("X4"), RequestTimeout)
        CharacteristicHandle = 0
        If IsNothing(r) OrElse Not r.StartsWith("OK ") Then Return -1
        Dim f() As String = r.Split(" "c)
        CharacteristicHandle = Convert.ToUInt16(f(1), 16)
        CharacteristicValue = FromHex(f(2))
        Return CharacteristicValue.Length
    End Function

    ''' <summary>
    ''' Returns -1 only on failure. A result of 0 means an empty value, not a failed read.
    ''' </summary>
    Public Shared Function ReadByHandle(ByVal handle As UInt16) As Integer
        Dim r As String = Request("READ " & handle.ToString("X4"), RequestTimeout)
        If IsNothing(r) OrElse Not r.StartsWith("OK ") Then Return -1
        CharacteristicHandle = handle
        CharacteristicValue = FromHex(r.Substring(3))
        Return CharacteristicValue.Length
    End Function

    ''' <summary>
    ''' The reply wait is the caller's timeout, not RequestTimeout. This lets WriteFirmware allow
    ''' longer for the programming command. Any reply other than an exact "OK" gives -1.
    ''' </summary>
    Public Shared Function WriteAck(ByVal handle As UInt16, ByVal data() As Byte, ByVal timeout As UInteger) As Integer
        If Request("WRITE " & handle.ToString("X4") & " " & ToHex(data), CInt(timeout)) = "OK" Then Return 1
        Return -1
    End Function

    ''' <summary>
    ''' Selects which handle's notifications are raised as EvnNotify. All handles are queued for
    ''' GetNotify either way.
    ''' </summary>
    Public Shared Sub SetNotifyHandle(ByVal handle As UInt16)
        notifyHandle = handle
    End Sub

    ''' <summary>
    ''' The notifications queued for handle, joined until they hold count bytes; Nothing when none
    ''' came within timeout milliseconds.
    ''' </summary>
    Public Shared Function GetNotify(ByVal handle As UInt16, ByVal count As Integer, ByVal timeout As Integer) As Byte()
        ' Bytes already dequeued are collected here. If the deadline passes before count bytes
        ' arrive, they are discarded along with the Nothing result. Example: with count 20 and
        ' queued notifications of 16 and 8 bytes, all 24 bytes are returned, because whole
        ' notifications are joined.
        Dim got As New List(Of Byte)
        Dim until As Date = Date.Now.AddMilliseconds(timeout)
        ' Monitor.Wait releases the lock while it waits, so OnLine can enqueue. The PulseAll in
        ' OnLine wakes this loop, which then checks the queue again.
        SyncLock notifies
            Do
                If notifies.ContainsKey(handle) AndAlso notifies(handle).Count > 0 Then
                    got.AddRange(notifies(handle).Dequeue())
                    If got.Count >= count Then Return got.ToArray
                ElseIf Date.Now >= until OrElse Not Monitor.Wait(notifies, until - Date.Now) Then
                    Return Nothing
                End If
            Loop
        End SyncLock
    End Function

    ''' <summary>
    ''' With "disconnect", the reason the dongle gave for the last lost link.
    ''' </summary>
    Public Shared Function GetNotify(ByVal what As String, ByVal count As Integer, ByVal timeout As Integer) As String
        ' Only "disconnect" is answered. Any other what gives an empty string. After the reader's
        ' stream ends the reason is "link closed".
        If what = "disconnect" Then Return lostReason
        Return ""
    End Function

    ''' <summary>
    ''' Sends one request line and waits for its reply line; Nothing when there is no link or no
    ''' reply within timeout milliseconds.
    ''' </summary>
    Private Shared Function Request(ByVal line As String, ByVal timeout As Integer) As String
        ' The lock is held for the whole exchange, so no other request can take this reply. link
        ' is copied once, so a concurrent Deinit cannot set it to Nothing between the check and
        ' the write.
        SyncLock requestLock
            Dim s As Stream = link
            If IsNothing(s) Then Return Nothing
            Try
                ' Resetting before the write discards a signal left by a reply that arrived after
                ' an earlier request had already given up.
                replyReady.Reset()
                reply = Nothing
                Dim b() As Byte = Encoding.ASCII.GetBytes(line & vbCrLf)
                s.Write(b, 0, b.Length)
                s.Flush()
            Catch ex As Exception
                Return Nothing
            End Try
            ' Returns Nothing on timeout. Every caller treats Nothing like an ERR reply.
            If Not replyReady.WaitOne(timeout) Then Return Nothing
            Return reply
        End SyncLock
    End Function

    ''' <summary>
    ''' Runs on the reader thread for one stream. It splits the bytes at LF, drops a trailing CR and
    ''' passes each line to OnLine. Each byte becomes the character with the same code, so lines are
    ''' read as plain ASCII.
    ''' </summary>
    Private Shared Sub ReadLines(ByVal state As Object)
        Dim s As Stream = state
        Dim line As New StringBuilder
        Dim buf(1023) As Byte
        Try
            Do
                Dim n As Integer = s.Read(buf, 0, buf.Length)
                ' A read of 0 bytes means the other end closed. An exception, such as one caused
                ' by Deinit closing the stream, also ends the loop.
                If n <= 0 Then Exit Do
                For i As Integer = 0 To n - 1
                    If buf(i) = 10 Then
                        OnLine(line.ToString.TrimEnd(vbCr))
                        line.Clear()
                    Else
                        line.Append(ChrW(buf(i)))
                    End If
                Next
            Loop
        Catch ex As Exception
        End Try
        ' Only a reader whose stream is still the current link reports LOST and closes it. After
        ' Deinit or a new Init, the old reader exits silently.
        If s Is link Then
            OnLine("LOST link closed")
            Deinit()
        End If
    End Sub

    ''' <summary>
    ''' Dispatches one line by its first word and ignores unknown words. It runs on the reader
    ''' thread, so it queues events instead of raising them.
    ''' </summary>
    Private Shared Sub OnLine(ByVal line As String)
        Dim f() As String = line.Split(" "c)
        Select Case f(0)
            ' OK and ERR lines answer the pending Request. The whole line is kept so callers can
            ' parse the fields after OK.
            Case "OK", "ERR"
                reply = line
                replyReady.Set()
            Case "DEV"
                ' DEV fields, in order: address, manufacturer (hex), RSSI and power (signed
                ' decimal), flags (hex), notify byte (hex), advertising data, UUID bytes, and name
                ' as UTF-8 hex. Hex fields use "-" for empty. Lines with fewer than 10 fields are
                ' dropped.
                If f.Length < 10 Then Exit Sub
                Dim dev As mireZa = GetDevice(f(1))
                ' A new address gets one mireZa object, which later reports update in place.
                ' Anything that holds a reference therefore sees the changes.
                If IsNothing(dev) Then
                    dev = New mireZa
                    dev.Addr = f(1).ToUpper
                    SyncLock devices
                        devices(dev.Addr) = dev
                    End SyncLock
                End If
                dev.Manuf = Convert.ToUInt16(f(2), 16)
                dev.Rssi = CSByte(f(3))
                dev.Power = CSByte(f(4))
                ' Bit 0 of the flags marks a device as not connectable and bit 1 marks directed
                ' advertising. Example: flags "03" sets both NonConn and DirConn.
                Dim flags As Byte = Convert.ToByte(f(5), 16)
                dev.NonConn = (flags And 1) <> 0
                dev.DirConn = (flags And 2) <> 0
                dev.Notify = Convert.ToByte(f(6), 16)
                dev.Data = FromHex(f(7))
                ' Each UUID byte becomes one character of Uuid, not two hex digits.
                Dim uuid As New StringBuilder
                For Each b As Byte In FromHex(f(8))
                    uuid.Append(ChrW(b))
                Next
                dev.Uuid = uuid.ToString
                ' A "-" name keeps the name from an earlier report, so a report without a name
                ' does not erase it.
                If f(9) <> "-" Then dev.Name = Encoding.UTF8.GetString(FromHex(f(9)))
                ' The lambda captures the object, not a copy. By the time the handler runs, a
                ' later report may already have changed it.
                events.Add(Sub() RaiseEvent NewName(dev))
            ' Every notification is queued for GetNotify whatever its handle. Only those on
            ' notifyHandle are also raised as EvnNotify.
            Case "NTF"
                If f.Length < 3 Then Exit Sub
                Dim handle As UInt16 = Convert.ToUInt16(f(1), 16)
                SyncLock notifies
                    If Not notifies.ContainsKey(handle) Then notifies(handle) = New Queue(Of Byte())
                    ' Only the newest notifications wait for GetNotify.
                    If notifies(handle).Count >= 256 Then notifies(handle).Dequeue()
                    notifies(handle).Enqueue(FromHex(f(2)))
                    ' Wakes every GetNotify that is waiting. Each one checks its own handle's
                    ' queue again.
                    Monitor.PulseAll(notifies)
                End SyncLock
                If handle = notifyHandle Then
                    ' The hex is copied into a local so that the queued action raises this
                    ' notification's data.
                    Dim hex As String = f(2)
                    events.Add(Sub() RaiseEvent EvnNotify(hex))
                End If
            ' The reason is the text after "LOST". EvnDisconnect is queued only when a Login
            ' succeeded and nothing has cleared connected since.
            Case "LOST"
                lostReason = line.Substring(4).Trim
                If connected Then
                    connected = False
                    events.Add(Sub() RaiseEvent EvnDisconnect())
                End If
        End Select
    End Sub

    ' Raises the link's events on a thread of their own, so that the reading thread never waits on a handler.
    Private Shared Sub RaiseEvents()
        ' Blocks on the queue for the life of the program. A handler that throws is only printed,
        ' and the next action still runs.
        For Each a As Action In events.GetConsumingEnumerable()
            Try
                a()
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Produces upper-case hex without separators. Nothing or an empty array gives "-", the
    ''' protocol's empty field. Example: {&amp;H0A, &amp;HFF} gives "0AFF".
    ''' </summary>
    Private Shared Function ToHex(ByVal data() As Byte) As String
        If IsNothing(data) OrElse data.Length = 0 Then Return "-"
        Return BitConverter.ToString(data).Replace("-", "")
    End Function

    ''' <summary>
    ''' The inverse of ToHex. "-" gives an empty array, and an odd trailing digit is ignored.
    ''' Example: "0AFF" gives {&amp;H0A, &amp;HFF}.
    ''' </summary>
    Private Shared Function FromHex(ByVal hex As String) As Byte()
        If hex = "-" Then Return New Byte() {}
        Dim b(hex.Length \ 2 - 1) As Byte
        For i As Integer = 0 To b.Length - 1
            b(i) = Convert.ToByte(hex.Substring(2 * i, 2), 16)
        Next
        Return b
    End Function

#End Region

#Region "Memory and firmware"

    ''' <summary>
    ''' Looks up the memory characteristic across the whole handle range on every call, which
    ''' overwrites CharacteristicHandle and CharacteristicValue. A result of 0 means it was not
    ''' found, and every caller treats that as failure.
    ''' </summary>
    Private Shared Function MemoryHandle() As UInt16
        If ReadByUuid(MemoryUuid, 1, 65535) < 0 Then Return 0
        Return CharacteristicHandle
    End Function

    ''' <summary>
    ''' Reads len bytes of the device's memory from addr into buf, 16 at a time; the count read,
    ''' or 0 on failure.
    ''' </summary>
    Public Shared Function ReadEepromPilot(ByVal buf() As Byte, ByVal addr As Integer, ByVal len As Integer) As Integer
        Dim handle As UInt16 = MemoryHandle()
        If handle = 0 Then Return 0
        ' Each block sends a 5-byte command: 1, the 24-bit address low byte first, and the count.
        ' A read of the characteristic must then return exactly that many bytes. Example: addr
        ' &H1234 with len 40 reads 16 bytes at &H1234, 16 at &H1244 and 8 at &H1254.
        For offset As Integer = 0 To len - 1 Step 16
            Dim n As Integer = Math.Min(16, len - offset)
            Dim a As Integer = addr + offset
            If WriteAck(handle, {1, a And &HFF, (a >> 8) And &HFF, (a >> 16) And &HFF, n}, RequestTimeout) <> 1 Then Return 0
            If ReadByHandle(handle) <> n Then Return 0
            ' Data is placed from buf(0) onward, not at addr, so buf must hold at least len bytes.
            Array.Copy(CharacteristicValue, 0, buf, offset, n)
        Next
        ' A len of 0 also returns 0, the same value as a failure.
        Return len
    End Function

    Public Shared Function WriteEepromPilot(ByVal buf() As Byte, ByVal addr As Integer, ByVal len As Integer) As Boolean
        Dim handle As UInt16 = MemoryHandle()
        If handle = 0 Then Return False
        ' Uses the same 16-byte blocks as the read, without progress events.
        Return WriteMemory(handle, buf, addr, len, False)
    End Function

    ''' <summary>
    ''' Each block is command 2, the 24-bit address low byte first, then up to 16 data bytes,
    ''' written with acknowledgement. The first block the device refuses stops the write. With
    ''' percent set, EvnFirmwarePercent follows each block. Example: len 40 reports 40, 80 and 100.
    ''' </summary>
    Private Shared Function WriteMemory(ByVal handle As UInt16, ByVal buf() As Byte, ByVal addr As Integer, ByVal len As Integer, ByVal percent As Boolean) As Boolean
        For offset As Integer = 0 To len - 1 Step 16
            Dim n As Integer = Math.Min(16, len - offset)
            Dim a As Integer = addr + offset
            Dim b(4 + n - 1) As Byte
            b(0) = 2
            b(1) = a And &HFF
            b(2) = (a >> 8) And &HFF
            b(3) = (a >> 16) And &HFF
            Array.Copy(buf, offset, b, 4, n)
            If WriteAck(handle, b, RequestTimeout) <> 1 Then Return False
            If percent Then RaiseEvent EvnFirmwarePercent(CByte(100 * (offset + n) \ len))
        Next
        Return True
    End Function

    ''' <summary>
    ''' Clears the device's data log and sets its clock to t.
    ''' </summary>
    Public Shared Function ClearEepromData(ByVal t As DateTime) As Boolean
        Dim handle As UInt16 = MemoryHandle()
        If handle = 0 Then Return False
        ' Command 3 is followed by the year's last two digits, then the month, day, hour, minute
        ' and second, one byte each.
        Return WriteAck(handle, {3, t.Year Mod 100, t.Month, t.Day, t.Hour, t.Minute, t.Second}, RequestTimeout) = 1
    End Function

    ''' <summary>
    ''' Writes the image (its length and CRC included) at &amp;H10000 and has the device program it.
    ''' </summary>
    Public Shared Function WriteFirmware(ByVal data() As Byte) As Boolean
        ' The bytes sent are the length word at bytes 0-1 plus 2 for the CRC word that follows the
        ' image. Example: a length word of &H1000 writes &H1002 bytes from address &H10000, then
        ' sends command 4 with that 24-bit length and a zero byte, allowing 10 seconds for the
        ' reply. The CRC is checked by ImgCheckCrc, not here.
        Dim handle As UInt16 = MemoryHandle()
        If handle = 0 Then Return False
        Dim len As Integer = BitConverter.ToUInt16(data, 0) + 2
        If Not WriteMemory(handle, data, &H10000, len, True) Then Return False
        ' Raised between the last block and the programming command, whose reply can take much
        ' longer than a block write.
        RaiseEvent EvnFirmwarePrograming()
        Return WriteAck(handle, {4, len And &HFF, (len >> 8) And &HFF, (len >> 16) And &HFF, 0}, 10000UI) = 1
    End Function

    ''' <summary>
    ''' Reads a .img file: one "@AAAA DDDD" line a 16-bit word, the word stored little-endian at
    ''' byte 2*A. False for a malformed line or an address past the buffer.
    ''' </summary>
    Public Shared Function ReadImgFile(ByVal name As String, ByVal data() As Byte) As Boolean
        ' Bytes that no line names keep what data already held. A bad hex field throws into the
        ' Catch and gives False, and the words before that line have already been stored. Example:
        ' "@0010 BEEF" stores &HEF at byte &H20 and &HBE at byte &H21.
        Try
            For Each line As String In File.ReadAllLines(name)
                line = line.Trim
                If line = "" Then Continue For
                Dim f() As String = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                If f.Length <> 2 OrElse Not f(0).StartsWith("@") Then Return False
                Dim a As Integer = 2 * Convert.ToInt32(f(0).Substring(1), 16)
                Dim w As UInt16 = Convert.ToUInt16(f(1), 16)
                ' Both bytes of the word have to fall inside data.
                If a + 1 >= data.Length Then Return False
                data(a) = w And &HFF
                data(a + 1) = w >> 8
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads a .fep file: the image's bytes as they are. False when it does not fit the buffer.
    ''' </summary>
    Public Shared Function ReadFepFile(ByVal name As String, ByVal data() As Byte) As Boolean
        Try
            Dim b() As Byte = File.ReadAllBytes(name)
            ' Bytes past the file's length keep their earlier contents.
            If b.Length > data.Length Then Return False
            Array.Copy(b, data, b.Length)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Bytes 0-1 hold the image's length L (little-endian, at least 4). The image is good when the
    ''' CRC-16/CCITT (poly &amp;H1021, init &amp;HFFFF) of bytes 0 to L-1 equals the little-endian
    ''' word at L.
    ''' </summary>
    Public Shared Function ImgCheckCrc(ByVal data() As Byte) As Boolean
        ' The image needs L + 2 bytes in data. Example: a length word of 6 covers bytes 0-5 and is
        ' compared with the word at bytes 6-7, so data needs at least 8 bytes.
        If IsNothing(data) OrElse data.Length < 2 Then Return False
        Dim len As Integer = BitConverter.ToUInt16(data, 0)
        If len < 4 OrElse len + 2 > data.Length Then Return False
        Dim crc As Integer = &HFFFF
        For i As Integer = 0 To len - 1
            ' Processes bits most significant first: each byte is XORed into the high byte, then
            ' there are eight shifts, with &H1021 XORed in whenever the top bit shifts out. And
            ' &HFFFF keeps the Integer at 16 bits.
            crc = crc Xor (CInt(data(i)) << 8)
            For bit As Integer = 1 To 8
                If (crc And &H8000) <> 0 Then crc = ((crc << 1) Xor &H1021) And &HFFFF Else crc = (crc << 1) And &HFFFF
            Next
        Next
        Return crc = BitConverter.ToUInt16(data, len)
    End Function

#End Region

#Region "Texts and values"

    ''' <summary>
    ''' An unknown key is returned unchanged, so a text that is missing shows its key instead.
    ''' </summary>
    Public Shared Function GetStringMsg(ByVal key As String) As String
        Dim pl As Boolean = Lang = "PL"
        Select Case key
            Case "dongle_find" : Return If(pl, "Szukam modułu radiowego ...", "Looking for the dongle ...")
            Case "dongle_no" : Return If(pl, "Nie znaleziono modułu radiowego !", "No dongle found !")
            Case "NonConn" : Return If(pl, "Urządzenie nie przyjmuje połączeń.", "The device does not accept connections.")
            Case "connecting" : Return If(pl, "Łączę ...", "Connecting ...")
            Case "read_data" : Return If(pl, "Odczyt danych ...", "Reading data ...")
            Case "read_error" : Return If(pl, "Błąd odczytu danych !", "Data read error !")
            Case "write_error" : Return If(pl, "Błąd zapisu danych !", "Data write error !")
            Case "connect_error" : Return If(pl, "Błąd połączenia !", "Connection error !")
            Case "prepare_data" : Return If(pl, "Przygotowanie danych ...", "Preparing data ...")
            Case "success" : Return If(pl, "Operacja zakończona powodzeniem.", "Done.")
        End Select
        Return key
    End Function

    Public Shared Function DeviceDescription(ByVal manuf As UInt16) As String
        ' Only the high byte of manuf selects the family. Example: &H9E12 gives "node Thermometer
        ' 7". A high byte that is not listed gives "node".
        Select Case manuf And &HFF00
            Case &H8000 : Return "node7"
            Case &H8100 : Return "node temperature 7"
            Case &H8200 : Return "node Energy"
            Case &H8300 : Return "node door"
            Case &H8400 : Return "node relativ memory"
            Case &H8800 : Return "node uni 7"
            Case &H8900 : Return "node accmag 7"
            Case &H9100 : Return "node acc 7"
            Case &H9200 : Return "node actuator 7"
            Case &H9300, &H9B00 : Return "node Imeter 7"
            Case &H9400 : Return "node sport 7"
            Case &H9500, &H9600 : Return "node univ 7"
            Case &H9800 : Return "node Vmeter 7"
            Case &H9C00, &H9D00 : Return "node Pmeter 7"
            Case &H9E00 : Return "node Thermometer 7"
            Case &HA000 : Return "node uart2 5"
            Case &HA100 : Return "node nav 7"
            Case &HB200 : Return "node scanner 7"
            Case &HB500 : Return "node term 7"
            Case &HB600 : Return "node uart 7"
            Case &HB700 : Return "node ping ping 5"
            Case &HB100, &HB300, &HB400 : Return "node scanner 2 10"
        End Select
        Return "node"
    End Function

    ''' <summary>
    ''' The temperature in °C from the little-endian word at index, scaled after the family.
    ''' </summary>
    Public Shared Function GetTemperature(ByVal data() As Byte, ByVal index As Integer, ByVal manuf As UInt16) As Double
        ' The scale depends on the family. For &H9E00, the signed word 400 gives 25. For &H9C00,
        ' -10080 gives 42.5 - 21 = 21.5. For &H9300 or &H9B00, the unsigned word 8192 gives 87.86
        ' - 46.85 = 41.01. Any other family returns the signed word unscaled.
        Select Case manuf And &HFF00
            Case &H9300, &H9B00
                Return BitConverter.ToUInt16(data, index) * 702.88 / 65536 - 46.85
            Case &H9C00, &H9D00
                Return 42.5 + BitConverter.ToInt16(data, index) / 480
            Case &H9E00
                Return BitConverter.ToInt16(data, index) / 16
        End Select
        Return BitConverter.ToInt16(data, index)
    End Function

    ''' <summary>
    ''' The relative humidity in % from the little-endian word at index.
    ''' </summary>
    Public Shared Function GetHumidity(ByVal data() As Byte, ByVal index As Integer) As Double
        ' Example: the word 8192 gives 8192 * 500 / 65536 - 6 = 56.5.
        Return BitConverter.ToUInt16(data, index) * 500 / 65536 - 6
    End Function

    ''' <summary>
    ''' The pressure in hPa from the little-endian word at index.
    ''' </summary>
    Public Shared Function GetPressure(ByVal data() As Byte, ByVal index As Integer) As Double
        ' Example: the word 16208 gives 1013.
        Return BitConverter.ToUInt16(data, index) / 16
    End Function

    Private Shared Function NamesFile() As String
        ' Always names.txt in the folder of the running executable.
        Return Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "names.txt")
    End Function

    ''' <summary>
    ''' Loads Names from the names file beside the program: one "AA:BB:CC:DD:EE:FF&lt;tab&gt;name" line each.
    ''' </summary>
    Public Shared Sub ReadNames()
        ' Lines with no tab, or with a tab in first position, are skipped. A repeated address
        ' keeps its last name. A missing file leaves Names empty.
        Names.Clear()
        If Not File.Exists(NamesFile()) Then Exit Sub
        For Each line As String In File.ReadAllLines(NamesFile())
            Dim i As Integer = line.IndexOf(vbTab)
            If i > 0 Then Names(line.Substring(0, i)) = line.Substring(i + 1)
        Next
    End Sub

    ''' <summary>
    ''' A 12-character address is upper-cased and given colons, so 00025b00a1b2 becomes
    ''' 00:02:5B:00:A1:B2. An address of any other length is stored upper-cased as given.
    ''' </summary>
    Public Shared Sub AddToNames(ByVal addr As String, ByVal name As String)
        addr = addr.ToUpper
        If addr.Length = 12 Then
            addr = addr.Substring(0, 2) & ":" & addr.Substring(2, 2) & ":" & addr.Substring(4, 2) & ":" &
                   addr.Substring(6, 2) & ":" & addr.Substring(8, 2) & ":" & addr.Substring(10, 2)
        End If
        Names(addr) = name
    End Sub

    ''' <summary>
    ''' Rewrites the whole file from Names, one line per entry, in the order the dictionary
    ''' enumerates them.
    ''' </summary>
    Public Shared Sub WriteNames()
        Dim lines As New List(Of String)
        For Each kv As KeyValuePair(Of String, String) In Names
            lines.Add(kv.Key & vbTab & kv.Value)
        Next
        File.WriteAllLines(NamesFile(), lines)
    End Sub

    ''' <summary>
    ''' AES in ECB mode without padding, with the key's ASCII bytes as the key.
    ''' </summary>
    Public Shared Function AesPswd(ByVal data() As Byte, ByVal key As String) As Byte()
        ' The key string must give 16, 24 or 32 ASCII bytes, and data must be a multiple of 16
        ' bytes, as AES without padding requires; otherwise the library throws.
        Using aes As System.Security.Cryptography.Aes = System.Security.Cryptography.Aes.Create()
            aes.Mode = System.Security.Cryptography.CipherMode.ECB
            aes.Padding = System.Security.Cryptography.PaddingMode.None
            aes.Key = Encoding.ASCII.GetBytes(key)
            Using enc As System.Security.Cryptography.ICryptoTransform = aes.CreateEncryptor()
                Return enc.TransformFinalBlock(data, 0, data.Length)
            End Using
        End Using
    End Function

#End Region

End Class
