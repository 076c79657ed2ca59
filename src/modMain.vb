' Reads a connected device's configuration through characteristic reads and writes, stores it in
' module-wide globals, and drives the flow from picking a device to showing its dialog.
' DeviceClick settles the device family code and calls ReadSettings. It then records the device
' name and opens frmDevice, or shows an error and disconnects if the read fails. ReadSettings
' first reads values shared by all devices, then runs blocks chosen by manuf And &HFF08; most of
' these write a short command to one handle and read the answer from another. Each read leaves its
' data in CharacteristicValue and CharacteristicHandle, and the code copies that data out before
' the next read. Some blocks reuse the handleSet left by an earlier block, so the order of the
' blocks matters.
Imports System.Windows.Forms
Imports System.Text

Module modMain
    ''' <summary>
    ''' The device being configured. DeviceClick reads its Addr, Name and Manuf, and may overwrite
    ''' Manuf before ReadSettings uses it.
    ''' </summary>
    Public CurrDevice As mireZa
    Public DeviceImage As Image
    Public DevicePswd As String
    ''' <summary>
    ''' Filled one field at a time by ReadSettings. Only the fields read by the matched family
    ''' blocks are updated; the others keep whatever earlier reads left in them.
    ''' </summary>
    Public Structure mireZaSettings
        Public Rssi As Integer
        Public Batt As Byte
        Public Power As Integer
        Public Uuid As String
        Public Security As Byte
        Public FirmwareDate As String
        Public FirmwareDesc As String
        'scanner settings
        Public ScannerMode As Integer
        Public ScannerTime As Integer
        Public ScannerRssi As Integer
        Public ScannerUuid As String
        Public ScannerActive As Boolean
        Public ScannerManuf As Integer
        'out settings
        Public OutputGroup As UInt16
        Public OutputMode As UInt16
        Public OutputType As UInt16
        Public OutputTime As UInt32
        Public OutputMask As UInt16
        Public OutputSign As Boolean
        'Other
        Public Icon As Image
    End Structure

    Public Settings As mireZaSettings
    ''' <summary>
    ''' Holds the beacon byte read in the lxms branch. It is set to 255 when that characteristic
    ''' does not return exactly one byte and its handle falls outside 2..&amp;H3FF.
    ''' </summary>
    Public BeaconSettings As Byte
    Public OutputControl As Boolean
    ''' <summary>
    ''' Data handle found in the UART block; ReadSettings registers it with SetNotifyHandle and
    ''' keeps it here.
    ''' </summary>
    Public HandleUartData As UInt16

    Public AppName = "mireZa Setup 4.31"
    Public FilePath As String = ""
    Public Lang As String = "PL"
    Public FindColor = Color.FromArgb(255, 0, 0)

    ''' <summary>
    ''' These buffers are sized to match the copies in ReadSettings. The 18-byte sensor blocks fill
    ''' indexes 0..17. UartSettings takes 9 bytes and GsmSettings takes 32 blocks of 8, which is
    ''' 256. BeaconFrame1 and BeaconFrame2 receive 32 bytes, so their last element is never written.
    ''' </summary>
    Public TempSensorSettings(17) As Byte
    Public HigroSensorSettings(17) As Byte
    Public UartSettings(8) As Byte
    Public AccSensorSettings(17) As Byte
    Public ThermocoupleSensorSettings(17) As Byte
    Public PressureSensorSettings(17) As Byte
    Public VoltageSensorSettings(17) As Byte
    Public EnergySettings(7) As Byte
    Public GsmSettings(255) As Byte
    Public MagSettings(1) As Byte
    Public BtSettings(4) As Byte
    Public BeaconFrame1(32) As Byte
    Public BeaconFrame2(32) As Byte
    Public SecuritySettings1(1) As Byte
    Public SecuritySettings2(1) As Byte
    Public AdcSettings(15) As Byte
    ''' <summary>
    ''' Maps device address to name. DeviceShow adds entries; an address already present keeps its
    ''' first name.
    ''' </summary>
    Public dictCare As New Dictionary(Of String, String)
    Public PilotList(4095) As Byte

    ''' <summary>
    ''' Records devices whose top nibble of Manuf is 9. For example, &amp;H9B12 And &amp;HF000 gives
    ''' &amp;H9000, so it is added, while &amp;HA200 is not. The function returns True for every
    ''' device.
    ''' </summary>
    Public Function DeviceShow(device As mireZa) As Boolean
        If ((device.Manuf And &HF000) = &H9000) Then
            If Not dictCare.ContainsKey(device.Addr) Then
                dictCare.Add(device.Addr, device.Name)
            End If
        End If

        Return True
    End Function
    Sub Init()

    End Sub
    Public Sub DeviceClick()
        Dim result As Boolean
        'read by uuid
        result = ReadByUuid("3b300fbe73854cdfa6da82777a08b845", 1, 65535) = 1
        ' The code treats ReadByUuid's return as a byte count. When this characteristic answers
        ' with exactly one byte, Manuf is forced to &H8000. Because &H8000 And &HFF08 is &H8000,
        ' ReadSettings then takes the lxms branch.
        If result Then CurrDevice.Manuf = &H8000
        'read settings
        result = ReadSettings(CurrDevice.Manuf)
        If result Then
            ' &HE000 keeps the top three bits, and both &HA and &HB reduce to &HA. So devices with
            ' a top nibble of A or B (for example &HB700) stay connected while the dialog is open,
            ' and all others are disconnected first.
            If (CurrDevice.Manuf And &HE000) <> &HA000 Then
                Disconnect()
            End If

            ' Reloads the stored name list, adds this address and name, and writes the list back
            ' before the device dialog opens.
            ReadNames()
            AddToNames(CurrDevice.Addr, CurrDevice.Name)
            WriteNames()

            frmScan.ShowAction(False)
            frmDevice.ShowDialog()
        Else
            ' Any False from ReadSettings lands here. Values stored before the failing step stay
            ' in the globals.
            MsgBox(GetStringMsg("read_error"), MsgBoxStyle.Exclamation, CurrDevice.Name)
            Disconnect()
        End If
    End Sub
    Public Sub FileClick(devName As String)

    End Sub
    Public Sub FileExport(devName As String, csvFile As String)

    End Sub
    ''' <summary>
    ''' Returns False at the first read or write that fails or returns an unexpected length.
    ''' Exceptions from parsing the date propagate to the caller. The manuf argument is masked with
    ''' &amp;HFF08, keeping the high byte and bit 3. For example, &amp;H9305 gives &amp;H9300 and
    ''' matches the 9300 blocks, while &amp;H930C gives &amp;H9308 and matches no family block. One
    ''' code can match several blocks, and they run in source order.
    ''' </summary>
    Public Function ReadSettings(manuf As UInt16) As Boolean
        ' Progress text on the scan form. It moves forward through the common reads, but family
        ' blocks set their own values, so it can repeat or go backwards (for example 60%, 65%,
        ' then 70% for &H9300).
        frmScan.lblWait.Text = "0%"
        'read security1
        Dim result = ReadByUuid("A477E47694DF4E22A81BCF8A6748898C", 1, 65535) = 2
        ' Both security characteristics must answer with exactly two bytes.
        If Not result Then Return False
        SecuritySettings1 = CharacteristicValue

        'read security2
        result = ReadByUuid("A477E47494DF4E22A81BCF8A6748898C", 1, 65535) = 2
        If Not result Then Return False
        SecuritySettings2 = CharacteristicValue

        frmScan.lblWait.Text = "10%"
        'read signal strength
        Settings.Power = &HFFFF
        ' These placeholders are overwritten below if the read returns exactly two bytes.
        ' Otherwise the method returns False.
        Settings.Rssi = &HFFF
        result = ReadByUuid("2A07", 1, 65535) = 2
        If Not result Then Return False
        Dim val As Integer

        ' Both bytes are signed. A byte with bit 7 set is moved into the negative range; for
        ' example, &HC4 (196) becomes 196 - 256 = -60. Byte 1 goes to Rssi and byte 0 to Power.
        If (CharacteristicValue(1) And &H80) Then
            val = CharacteristicValue(1) - &H100
        Else : val = CharacteristicValue(1)
        End If
        Settings.Rssi = val

        If (CharacteristicValue(0) And &H80) Then
            val = CharacteristicValue(0) - &H100
        Else : val = CharacteristicValue(0)
        End If
        Settings.Power = val

        frmScan.lblWait.Text = "20%"
        'read battery
        Settings.Batt = &HFF
        ' Battery must be exactly one byte. The &HFF placeholder only survives if a failure
        ' happens before the assignment.
        result = ReadByUuid("2A19", 1, 65535) = 1
        If Not result Then Return False
        Settings.Batt = CharacteristicValue(0)

        frmScan.lblWait.Text = "30%"
        'read firmware version
        result = ReadByUuid("2A28", 1, 65535) >= 0
        ' Any non-negative length is accepted, including zero bytes, which gives an empty
        ' description.
        If Not result Then Return False
        Settings.FirmwareDesc = Encoding.Default.GetString(CharacteristicValue)

        frmScan.lblWait.Text = "40%"
        'read firmware date
        result = ReadByUuid("2A26", 1, 65535) >= 0
        If Not result Then Return False
        ' DateTime.Parse uses the current culture and throws on text it cannot parse. That
        ' exception is not caught here, so it leaves ReadSettings instead of producing False.
        Settings.FirmwareDate = DateTime.Parse(Encoding.Default.GetString(CharacteristicValue)).ToString("dd-MM-yyyy")

        Dim data() As Byte
        Dim handle As UInt16
        Dim handleSet As UInt16

        'read bt name
        frmScan.lblWait.Text = "45%"
        ' Byte 0 is cleared first, so it stays 0 when the name characteristic's handle is outside
        ' the range tested below.
        BtSettings(0) = 0
        result = ReadByUuid("9b4821eed1144daba25ecc0122b3d64d", 1, 65535) >= 0
        If Not result Then Return False
        handleSet = CharacteristicHandle
        ' The name is only taken when the handle is between 2 and &H31. It must then be exactly
        ' five bytes, or the whole read fails.
        If (handleSet > &H1 And handleSet < &H32) Then
            'possible mireza_setup 3.20 bug
            If CharacteristicValue.Length <> 5 Then
                Return False
            End If
            Array.Copy(CharacteristicValue, BtSettings, 5)
        End If

        frmScan.lblWait.Text = "50%"

        'lxms
        If ((manuf And &HFF08) = &H8000) Or ((manuf And &HFF08) = &H8800) Then
            'read uuid
            If ReadByUuid("E6F132C1A9D211E3A5E20800200C9A66", 1, 65535) < 0 Then Return False
            ' lxms family (&H8000 or &H8800). Any length of UUID text is accepted.
            Settings.Uuid = Encoding.Default.GetString(CharacteristicValue)

            'read beacon
            If ReadByUuid("3b300fbe73854cdfa6da82777a08b845", 1, 65535) = 1 Then
                'security on
                handleSet = CharacteristicHandle
                ' The beacon characteristic answered with one byte. That byte is saved so it can
                ' be written back after the frames are read.
                BeaconSettings = CharacteristicValue(0)

                ' Writing 4 selects the first frame. Two reads of exactly 16 bytes then fill
                ' BeaconFrame1 at offsets 0 and 16.
                data = {4}
                If WriteAck(handleSet, data, 3000) < 0 Then Return False

                If ReadByUuid("3b300fbe73854cdfa6da82777a08b845", 1, 65535) <> 16 Then Return False
                data = CharacteristicValue
                Array.Copy(data, 0, BeaconFrame1, 0, 16)
                If ReadByUuid("3b300fbe73854cdfa6da82777a08b845", 1, 65535) <> 16 Then Return False
                data = CharacteristicValue
                Array.Copy(data, 0, BeaconFrame1, 16, 16)

                ' Writing 8 selects the second frame, which is read the same way into
                ' BeaconFrame2.
                data = {8}
                If WriteAck(handleSet, data, 3000) < 0 Then Return False
                If ReadByUuid("3b300fbe73854cdfa6da82777a08b845", 1, 65535) <> 16 Then Return False
                data = CharacteristicValue
                Array.Copy(data, 0, BeaconFrame2, 0, 16)
                If ReadByUuid("3b300fbe73854cdfa6da82777a08b845", 1, 65535) <> 16 Then Return False
                data = CharacteristicValue
                Array.Copy(data, 0, BeaconFrame2, 16, 16)

                'security off
                data = {BeaconSettings}
                'Write data
                If WriteAck(handleSet, data, 3000) < 0 Then Return False
            Else
                ' When the beacon characteristic did not return one byte, a handle in 2..&H3FF
                ' makes the whole read fail. Any other handle marks the beacon as absent with 255.
                handleSet = CharacteristicHandle
                If (handleSet > &H1 And handleSet < &H400) Then Return False
                BeaconSettings = 255
            End If
        End If

        'hicx
        If ((manuf And &HFF08) = &HA200) Or ((manuf And &HFF08) = &HB200) Then
            'read uuid
            If ReadByUuid("56D9E5C2A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then Return False
            ' The C2 characteristic is the command handle and C1 is the value handle. Every read
            ' in this block writes {command, 0} to the first, then reads the answer from the
            ' second.
            handle = CharacteristicHandle
            If ReadByUuid("56D9E5C1A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then Return False
            handleSet = CharacteristicHandle

            'read output group
            frmScan.lblWait.Text = "55%"
            ' Two-byte answers are little-endian: byte 1 is shifted up eight bits and ORed with
            ' byte 0. For example, {&H34, &H12} gives &H1234.
            data = {3, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.OutputGroup = CharacteristicValue(1)
            Settings.OutputGroup <<= 8
            Settings.OutputGroup = Settings.OutputGroup Or CharacteristicValue(0)

            'read line tracker manuf
            frmScan.lblWait.Text = "60%"
            data = {&H10, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.ScannerManuf = CharacteristicValue(1)
            Settings.ScannerManuf <<= 8
            Settings.ScannerManuf = Settings.ScannerManuf Or CharacteristicValue(0)

            'read line tracker uuid
            frmScan.lblWait.Text = "65%"
            ' The scanner UUID answer may be any length; it is decoded as text.
            data = {17, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) < 0 Then Return False
            Settings.ScannerUuid = Encoding.Default.GetString(CharacteristicValue)

            'read line tracker time
            frmScan.lblWait.Text = "70%"
            data = {21, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.ScannerTime = CharacteristicValue(1)
            Settings.ScannerTime <<= 8
            Settings.ScannerTime = Settings.ScannerTime Or CharacteristicValue(0)

            'read line tracker rssi
            frmScan.lblWait.Text = "75%"
            data = {22, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.ScannerRssi = CharacteristicValue(1)
            Settings.ScannerRssi <<= 8
            Settings.ScannerRssi = Settings.ScannerRssi Or CharacteristicValue(0)

            'read line tracker mode
            frmScan.lblWait.Text = "80%"
            data = {23, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.ScannerMode = CharacteristicValue(1)
            Settings.ScannerMode <<= 8
            Settings.ScannerMode = Settings.ScannerMode Or CharacteristicValue(0)

        End If

        'ace
        If ((manuf And &HFF08) = &HB300) Or ((manuf And &HFF08) = &HB100) Then
            'read uuid
            If ReadByUuid("56D9E5C2A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then Return False
            ' ace family (&HB300 or &HB100). It uses the same command and value characteristics as
            ' the hicx block, with different command codes.
            handle = CharacteristicHandle
            If ReadByUuid("56D9E5C1A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then Return False
            handleSet = CharacteristicHandle

            'read beacon line tracker type
            frmScan.lblWait.Text = "55%"
            data = {2, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.ScannerMode = CharacteristicValue(1)
            Settings.ScannerMode <<= 8
            Settings.ScannerMode = Settings.ScannerMode Or CharacteristicValue(0)

            'read output group
            frmScan.lblWait.Text = "60%"
            data = {3, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.OutputGroup = CharacteristicValue(1)
            Settings.OutputGroup <<= 8
            Settings.OutputGroup = Settings.OutputGroup Or CharacteristicValue(0)

            'read line tracker manuf
            frmScan.lblWait.Text = "65%"
            data = {16, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.ScannerManuf = CharacteristicValue(1)
            Settings.ScannerManuf <<= 8
            Settings.ScannerManuf = Settings.ScannerManuf Or CharacteristicValue(0)

            'read line tracker rssi
            frmScan.lblWait.Text = "70%"
            data = {22, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.ScannerRssi = CharacteristicValue(1)
            Settings.ScannerRssi <<= 8
            Settings.ScannerRssi = Settings.ScannerRssi Or CharacteristicValue(0)

            'read beacon case
            frmScan.lblWait.Text = "72%"
            data = {&H12, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            ' Only byte 0 decides this flag: any non-zero value means active.
            Settings.ScannerActive = CharacteristicValue(0) <> 0

            'read output mode
            frmScan.lblWait.Text = "75%"
            data = {32, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return Nothing
            Settings.OutputMode = CharacteristicValue(1)
            Settings.OutputMode <<= 8
            Settings.OutputMode = Settings.OutputMode Or CharacteristicValue(0)

            'read output type
            frmScan.lblWait.Text = "80%"
            data = {33, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.OutputType = CharacteristicValue(1)
            Settings.OutputType <<= 8
            ' Bit 15 is not part of the device's two bytes. The next line sets it when a read of
            ' the command handle itself returns any data.
            Settings.OutputType = Settings.OutputType Or CharacteristicValue(0)
            'if possible set bit15 = enable IA switching
            If ReadByHandle(handle) > 0 Then Settings.OutputType = Settings.OutputType Or &H8000

            'read output time
            frmScan.lblWait.Text = "85%"
            data = {34, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 4 Then Return False
            ' Four bytes are combined little-endian, highest byte first. For example, {&H10, &H27,
            ' 0, 0} gives &H2710, which is 10000.
            Settings.OutputTime = CharacteristicValue(3)
            Settings.OutputTime <<= 8
            Settings.OutputTime = Settings.OutputTime Or CharacteristicValue(2)
            Settings.OutputTime <<= 8
            Settings.OutputTime = Settings.OutputTime Or CharacteristicValue(1)
            Settings.OutputTime <<= 8
            Settings.OutputTime = Settings.OutputTime Or CharacteristicValue(0)

            'read output allarm
            frmScan.lblWait.Text = "90%"
            data = {35, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.OutputMask = CharacteristicValue(1)
            Settings.OutputMask <<= 8
            Settings.OutputMask = Settings.OutputMask Or CharacteristicValue(0)

            'read output sign
            frmScan.lblWait.Text = "95%"
            data = {23, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            ' Only byte 0 is tested, and the sign flag is True only when it equals 3.
            Settings.OutputSign = (CharacteristicValue(0)) = 3
        End If


        'lxmx, lpsy
        If ((manuf And &HFF08) = &H9100) Or ((manuf And &HFF08) = &H9200) Or _
            ((manuf And &HFF08) = &H9300) Or ((manuf And &HFF08) = &H9400) Or _
            ((manuf And &HFF08) = &H9500) Or ((manuf And &HFF08) = &H9A00) Or _
            ((manuf And &HFF08) = &H9E00) Or ((manuf And &HFF08) = &H9B00) Or _
            ((manuf And &HFF08) = &H9C00) Or ((manuf And &HFF08) = &H9D00) Or _
            ((manuf And &HFF08) = &H9600) Or ((manuf And &HFF08) = &H8100) Or ((manuf And &HFF08) = &H9800) Then
            'read temp sensor
            If ReadByUuid("D3D48371BB0411E3A5E20800200C9A66", 1, 65535) < 0 Then Return False
            ' Sensor families. One characteristic serves as both the command and value handle:
            ' writing {0, selector} chooses which 18-byte block the next read returns.
            handleSet = CharacteristicHandle
            frmScan.lblWait.Text = "60%"
            ' Selector 0 returns the temperature block and selector 8 returns the accelerometer
            ' block. Each must be exactly 18 bytes, the size of the target arrays.
            data = {0, 0}
            If WriteAck(handleSet, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 18 Then Return False
            Array.Copy(CharacteristicValue, TempSensorSettings, 18)

            'read acc settings
            frmScan.lblWait.Text = "65%"
            data = {0, 8}
            If WriteAck(handleSet, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 18 Then Return False
            Array.Copy(CharacteristicValue, AccSensorSettings, 18)
        End If

        'lpsm
        If (manuf And &HFF08) = &HB400 Then
            'read uuid
            If ReadByUuid("56D9E5C2A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then Return False
            ' lpsm family (&HB400). It has the same command and value characteristic pair as the
            ' hicx and ace blocks.
            handle = CharacteristicHandle
            If ReadByUuid("56D9E5C1A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then Return False
            handleSet = CharacteristicHandle

            'read line tracker mode
            frmScan.lblWait.Text = "60%"
            data = {2, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.ScannerMode = CharacteristicValue(1)
            Settings.ScannerMode <<= 8
            Settings.ScannerMode = Settings.ScannerMode Or CharacteristicValue(0)

            'read output group
            frmScan.lblWait.Text = "70%"
            data = {3, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.OutputGroup = CharacteristicValue(1)
            Settings.OutputGroup <<= 8
            Settings.OutputGroup = Settings.OutputGroup Or CharacteristicValue(0)

            'read output mask
            frmScan.lblWait.Text = "80%"
            ' Command 4 reads the output mask here, while the ace block reads OutputMask with
            ' command 35.
            data = {4, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.OutputMask = CharacteristicValue(1)
            Settings.OutputMask <<= 8
            Settings.OutputMask = Settings.OutputMask Or CharacteristicValue(0)

            'read line tracker rssi
            frmScan.lblWait.Text = "90%"
            data = {22, 0}
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.ScannerRssi = CharacteristicValue(1)
            Settings.ScannerRssi <<= 8
            Settings.ScannerRssi = Settings.ScannerRssi Or CharacteristicValue(0)

            'read beacon case
            data = {&H12, 0}
            ' This step does not update the progress label, so it stays at 90%.
            If WriteAck(handle, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return False
            Settings.ScannerActive = CharacteristicValue(0) <> 0
        End If

        'lxms, lxmx, lxmm
        If ((manuf And &HFF08) = &H9300) Or ((manuf And &HFF08) = &H9B00) Or _
            ((manuf And &HFF08) = &H9500) Or ((manuf And &HFF08) = &H9D00) Then
            ' Re-reads the sensor characteristic handle. These codes also matched the sensor block
            ' above, so the handle is the same one.
            If ReadByUuid("D3D48371BB0411E3A5E20800200C9A66", 1, 65535) < 0 Then Return False
            handleSet = CharacteristicHandle

            'read settings handle := 0
            frmScan.lblWait.Text = "70%"
            ' Selector 1 returns the humidity block.
            data = {0, 1}
            If WriteAck(handleSet, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 18 Then Return False
            Array.Copy(CharacteristicValue, HigroSensorSettings, 18)
        End If

        'lxmc
        If (manuf And &HFF08) = &H9E00 Then
            If ReadByUuid("D3D48371BB0411E3A5E20800200C9A66", 1, 65535) < 0 Then Return False
            handleSet = CharacteristicHandle

            'read settings handle := 0
            frmScan.lblWait.Text = "70%"
            ' Selector 4 returns the thermocouple block.
            data = {0, 4}
            If WriteAck(handleSet, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 18 Then Return False
            Array.Copy(CharacteristicValue, ThermocoupleSensorSettings, 18)

        End If

        'lpsy, lpsg
        If (manuf And &HFF08) = &H9800 Then
            If ReadByUuid("D3D48371BB0411E3A5E20800200C9A66", 1, 65535) < 0 Then Return False
            handleSet = CharacteristicHandle

            'read settings handle := 0
            frmScan.lblWait.Text = "70%"
            ' Selector 16 returns the voltage block. A second sensor characteristic must then
            ' supply at least 16 bytes, and its first 16 become AdcSettings.
            data = {0, 16}
            If WriteAck(handleSet, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 18 Then Return False
            Array.Copy(CharacteristicValue, VoltageSensorSettings, 18)

            If ReadByUuid("D3D48372BB0411E3A5E20800200C9A66", 1, 65535) < 16 Then Return False
            Array.Copy(CharacteristicValue, AdcSettings, 16)
        End If

        'pslc, lxmc
        If ((manuf And &HFF08) = &HB600) Or ((manuf And &HFF08) = &HB500) Then
            'read calibration handle
            If ReadByUuid("C47F18CE8F71452EBCE5893097437909", 1, 65535) < 9 Then Return False
            ' Requires at least 9 bytes; only the first 9 are kept.
            Array.Copy(CharacteristicValue, UartSettings, 9)

            'read notify handle data 
            If ReadByUuid("C47F18CD8F71452EBCE5893097437909", 1, 65535) < 0 Then Return False
            ' The data characteristic's handle is kept in the module field so it can be registered
            ' for notifications below.
            HandleUartData = CharacteristicHandle

            'set comm handle notify 
            If ReadByUuid("2902", HandleUartData, 65535) < 0 Then Return False
            ' The 2902 search starts at the data handle, so the descriptor found is one at or
            ' after that characteristic.
            handle = CharacteristicHandle

            ' This write must report at least 1, which is stricter than the "< 0" checks used
            ' elsewhere. SetNotifyHandle only runs after it succeeds.
            data = {1, 0}
            'security station write 
            If WriteAck(handle, data, 3000) < 1 Then Return False
            SetNotifyHandle(HandleUartData)
        End If

        'pslw, pslc
        If ((manuf And &HFF08) = &H9C00) Or ((manuf And &HFF08) = &H9D00) Then
            ' handleSet is not looked up here. It relies on the sensor blocks above, which include
            ' &H9C00 and &H9D00, having already set it to the sensor characteristic. Selector 2
            ' returns the pressure block.
            frmScan.lblWait.Text = "75%"
            'read settings handle presure
            data = {0, 2}
            If WriteAck(handleSet, data, 3000) < 0 Then Return False
            If ReadByHandle(handleSet) <> 18 Then Return False
            Array.Copy(CharacteristicValue, PressureSensorSettings, 18)
        End If

        'lpsb
        If ((manuf And &HFF08) = &H8200) Then
            ' lpsb family (&H8200). Each request is a four-byte command written to one
            ' characteristic, whose write must report exactly 1.
            If ReadByUuid("0000CB4C5EFD45BEB5BE158DF376D8AD", 1, 65535) < 0 Then Return False
            handleSet = CharacteristicHandle

            data = {7, 1, &H20, 0}
            If WriteAck(handleSet, data, 3000) <> 1 Then Return False
            If ReadByHandle(handleSet) <> 2 Then Return Nothing
            ' The first answer must be exactly two bytes, stored in EnergySettings(0..1).
            Array.Copy(CharacteristicValue, EnergySettings, 2)

            data = {7, 1, &H21, 0}
            If WriteAck(handleSet, data, 3000) <> 1 Then Return False
            ' EnergySettings(2) acts as a flag. It is 1 only when the second answer is exactly
            ' four bytes, which then fill indexes 3..6. Any other length leaves the flag at 0
            ' without failing.
            EnergySettings(2) = 0
            If ReadByHandle(handleSet) = 4 Then
                EnergySettings(2) = 1
                Array.Copy(CharacteristicValue, 0, EnergySettings, 3, 4)
            End If
        End If

        '(pslm)
        If ((manuf And &HFF08) = &HB700) Then
            'read handle
            If ReadByUuid("C47F18CD8F71452EBCE5893097437909", 1, 65535) < 0 Then Return False
            ' pslm family (&HB700). The same data characteristic carries the written text commands
            ' and the notified replies.
            handleSet = CharacteristicHandle

            'read pivot handle print possible store in uartsettings(0), uartsettings(1)
            'deault where version<2.10 uartsttings:= (0,0)?
            If ReadByUuid("2902", handleSet, 65535) < 0 Then Return False
            ' As in the UART block, {1, 0} is written to the 2902 descriptor found after the data
            ' handle. The write must report at least 1.
            handle = CharacteristicHandle

            data = {1, 0}
            If WriteAck(handle, data, 3000) < 1 Then Return False

            'security station write
            frmScan.lblWait.Text = "60%"
            ' A fixed ASCII command ending in CR LF, written before notifications are registered.
            data = {&H38, &H31, &H30, &H30, &H30, &H30, 13, 10}
            If WriteAck(handleSet, data, 3000) < 1 Then Return False
            'read only by uuid there is a possibility to read data by handle
            frmScan.lblWait.Text = "65%"
            ' Notifications must be registered before the block loop, because each GetNotify below
            ' waits on this handle.
            SetNotifyHandle(handleSet)
            data = {&H38, &H32, 13, 10}
            Dim iBlock As Integer
            ' Thirty-two requests with the same command. Each reply is read through GetNotify
            ' (length 17, timeout 2000) and supplies 8 bytes, so the loop fills all 256 bytes of
            ' GsmSettings. The label runs from 68% to 99%.
            For iBlock = 0 To 31
                frmScan.lblWait.Text = (68 + iBlock).ToString & "%"
                If WriteAck(handleSet, data, 3000) < 1 Then Return False
                ' A Nothing result, such as a missing reply, fails the whole read.
                Dim chunk = GetNotify(handleSet, 17, 2000)
                If IsNothing(chunk) Then Return False

                'last data = (0x38 0x32 0x41... 0x39 0x38 0x0d 0x0a 0x41 0x54 0x0d 0x0a)
                Dim hexa = Encoding.ASCII.GetString(chunk)
                ' The first 16 characters of the reply are read as 8 hex pairs. For example, text
                ' starting "0A1F" stores &H0A and &H1F. Text that is too short or not hex makes
                ' Substring or Convert throw, and the Catch turns that into False.
                For iByte = 0 To 7
                    Try
                        GsmSettings(iBlock * 8 + iByte) = Convert.ToByte(hexa.Substring(2 * iByte, 2), 16)
                    Catch
                        Return False
                    End Try
                Next
            Next
            Debug.Print(CStr(GsmSettings.Length))
            ' After the loop, byte 102 of the block data becomes SecuritySettings1(1), and byte 0
            ' is cleared.
            SecuritySettings1(1) = GsmSettings(102)
            SecuritySettings1(0) = 0
        End If

        'mag read 
        If ((manuf And &HFF08) = &H8900) Then
            ' The magnet family (&H8900) requires exactly two bytes.
            If ReadByUuid("04710C444C624DE89C1BC439689D1886", 1, 65535) <> 2 Then Return False
            Array.Copy(CharacteristicValue, MagSettings, 2)
        End If

        ' Reached only when every matched block succeeded. A code that matches no family block
        ' still returns True after the common reads.
        Return True

    End Function

End Module
