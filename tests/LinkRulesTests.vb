Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The rules the scan window's jobs rest on: modMireza's decoders, names file, AES and link errors.
''' </summary>
Public Class LinkRulesTests

    <Theory>
    <InlineData(&H9300US, &H8000, 304.59)>
    <InlineData(&H9B10US, &H0, -46.85)>
    <InlineData(&H9C00US, -10320, 21.0)>
    <InlineData(&H9D00US, 480, 43.5)>
    <InlineData(&H9E00US, -32, -2.0)>
    <InlineData(&H9400US, -5, -5.0)>
    Public Sub TemperatureFollowsTheFamily(manuf As UInt16, raw As Integer, expected As Double)
        ' The raw value goes in as a little-endian word at offset 2. For example, -10320 gives the
        ' bytes &HB0 and &HD7.
        Dim data() As Byte = {0, 0, CByte(raw And &HFF), CByte((raw >> 8) And &HFF)}
        ' The same word decodes differently for each Manuf value, and the result is compared to
        ' four decimal places.
        Assert.Equal(expected, GetTemperature(data, 2, manuf), 4)
    End Sub

    <Fact>
    Public Sub HumidityAndPressureReadLittleEndianWords()
        Dim data() As Byte = {&H1D, &H1A, &H50, &H3F}
        ' The word at offset 0 is &H1A1D = 6685, which the test expects in the formula shown.
        Assert.Equal(6685 * 500 / 65536 - 6, GetHumidity(data, 0), 6)
        ' The word at offset 2 is &H3F50 = 16208, and the test expects it to read as 1013.0.
        Assert.Equal(1013.0, GetPressure(data, 2), 6)
    End Sub

    <Fact>
    Public Sub NamesFileKeepsNamesByColonAddress()
        Names.Clear()
        ' One address is given bare and in lower case, the other in colon form. After writing and
        ' reading the file back, both are found under upper-case colon keys.
        AddToNames("00a0500000ff", "Shed")
        AddToNames("00:A0:50:00:00:FE", "Cellar")
        WriteNames()
        Names.Clear()
        ReadNames()
        Assert.Equal("Shed", Names("00:A0:50:00:00:FF"))
        Assert.Equal("Cellar", Names("00:A0:50:00:00:FE"))
    End Sub

    <Fact>
    Public Sub AesPswdIsAes192Ecb()
        ' FIPS-197, appendix C.2.
        Dim key As String = New String(Enumerable.Range(0, 24).Select(Function(i) ChrW(i)).ToArray)
        Dim plain() As Byte = Enumerable.Range(0, 16).Select(Function(i) CByte(i * &H11)).ToArray
        Assert.Equal("DDA97CA4864CDFE06EAF70A0EC0D7191", BitConverter.ToString(AesPswd(plain, key)).Replace("-", ""))
    End Sub

    <Fact>
    Public Sub ErrorRepliesGiveNegativeResults()
        Dim g = Gateway
        Assert.True(modMireza.Init(PortType.PortTcp, "127.0.0.1"))
        Try
            Assert.Equal(DongleStub.Gateway.DongleAddr, MyAddr)
            Assert.False(Login("0000000000AA", "", False))
            Assert.True(Login("00A050000004", "", False))
            ' An unknown UUID yields -1 and leaves CharacteristicHandle at 0. A known UUID then
            ' yields 1.
            Assert.Equal(-1, ReadByUuid("FFFF", 1, 65535))
            Assert.Equal(0, CharacteristicHandle)
            Assert.Equal(1, ReadByUuid("2A19", 1, 65535))
            ' Reading and writing an unused handle both yield -1.
            Assert.Equal(-1, ReadByHandle(&H7FF0))
            Assert.Equal(-1, WriteAck(&H7FF0, {1}, 3000UI))
            ' Disconnect is called twice, and the second call must not throw.
            Disconnect()
            Disconnect()
        Finally
            Deinit()
        End Try
    End Sub

    <Fact>
    Public Sub SilentDongleTimesOut()
        ' This listener never accepts or answers, so Init gets no reply and is expected to return
        ' false.
        Dim silent As New TcpListener(IPAddress.Parse("127.0.0.2"), 5780)
        silent.Start()
        Try
            Assert.False(modMireza.Init(PortType.PortTcp, "127.0.0.2"))
        Finally
            silent.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub DongleGoneEndsTheLink()
        Dim gone As New TcpListener(IPAddress.Parse("127.0.0.3"), 5780)
        gone.Start()
        ' This thread plays a dongle that answers exactly two lines with "OK" replies, waits 300
        ' ms and then closes the connection.
        Dim serve As New Threading.Thread(
            Sub()
                Using c As TcpClient = gone.AcceptTcpClient()
                    Dim r As New IO.StreamReader(c.GetStream)
                    Dim w As New IO.StreamWriter(c.GetStream) With {.AutoFlush = True}
                    r.ReadLine()
                    w.Write("OK 0002AABBCCDD" & vbCrLf)
                    r.ReadLine()
                    w.Write("OK" & vbCrLf)
                    ' The dongle goes while the link is up.
                    Threading.Thread.Sleep(300)
                End Using
            End Sub)
        serve.Start()
        Dim lost As Boolean
        Dim onLost As EvnDisconnectEventHandler = Sub() lost = True
        ' The handler records the disconnect event and is removed in Finally so it cannot fire in
        ' other tests.
        AddHandler EvnDisconnect, onLost
        Try
            Assert.True(modMireza.Init(PortType.PortTcp, "127.0.0.3"))
            Assert.True(Login("00A050000004", "", False))
            ' Joining the thread makes sure the fake dongle has closed its end before the test
            ' waits up to 5 for the lost flag.
            serve.Join()
            Assert.True(WaitFor(Function() lost, 5))
            Assert.Equal("link closed", GetNotify("disconnect", 0, 500))
            ' After the link is gone, any read is expected to return -1.
            Assert.Equal(-1, ReadByUuid("2A19", 1, 65535))
        Finally
            RemoveHandler EvnDisconnect, onLost
            Deinit()
            gone.Stop()
        End Try
    End Sub

End Class
