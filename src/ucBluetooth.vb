''' <summary>
''' User control that shows and writes a device's Bluetooth options: name, transmit power, UUID
''' text, advertising channels and interval, LED and sleep flags, and an Eco bit in the temperature
''' sensor settings. ViewMode decides which of the Eco and UUID inputs are usable. Setting Language
''' fills the labels and lists and then loads the current values through GetSettings, so ViewMode
''' must be set first, because GetSettings reads chkEco.Enabled. BtSettings is shared state: its
''' first byte holds flag bits and the next four hold a UInt32 interval, which GetSettings decodes
''' and GetAdv rebuilds. btnWrite_Click writes each value to its characteristic in a fixed order and
''' disconnects once that sequence ends or any step fails.
''' </summary>
Public Class ucBluetooth

    ' The views that ViewMode takes: only mini enables the UUID box, only temp has Eco.
    Public Enum eBluetoothMode As Byte
        lite = 0
        mini = 1
        temp = 2
        meter = 3
    End Enum

    ' Delegaty 
    Delegate Sub WriteEventHandler()
    Public Event Write As WriteEventHandler

    ''' <summary>
    ''' Warning shown when the name contains a space; it is set only by the Language setter, so it
    ''' stays Nothing until a known language is chosen.
    ''' </summary>
    Dim NameMsg As String

    ''' <summary>
    ''' Only "PL" and "EN" are handled; any other code leaves the texts and lists as they are, but
    ''' GetSettings still runs.
    ''' </summary>
    Public WriteOnly Property Language() As String
        Set(ByVal LangID As String)
            Select Case LangID

                Case "PL"
                    lblName.Text = "Nazwa:"
                    lblPower.Text = "Moc nadajnika:"
                    lblUuid.Text = "Identyfikator UUID:"
                    chkEco.Text = "Tryb rozgłszania Eco"
                    lblAdv.Text = "Rozgłaszanie:"
                    chkLed.Text = "Wyłącz LED"
                    chkLedScan.Text = "Test zasięgu"

                    ' Clearing and refilling the lists drops their selections and check states,
                    ' which is why GetSettings is called at the end to restore them from the
                    ' device values.
                    clbAdv.Items.Clear()
                    clbAdv.Items.Add("kanał 37")
                    clbAdv.Items.Add("kanał 38")
                    clbAdv.Items.Add("kanał 39")

                    cmbAdv.Items.Clear()
                    cmbAdv.Items.Add("0.32 sek.")
                    cmbAdv.Items.Add("0.64 sek.")
                    cmbAdv.Items.Add("1.28 sek.")
                    cmbAdv.Items.Add("2.56 sek.")
                    cmbAdv.Items.Add("5.12 sek.")
                    cmbAdv.Items.Add("10.24 sek.")

                    cmbPower.Items.Clear()
                    ' List positions are fixed: index 0 is the strongest power and index 7 the
                    ' weakest, matching PowerToIndex and the 7 - index value written in
                    ' btnWrite_Click.
                    cmbPower.Items.Add("+8 dBm  (zasięg 100%)")
                    cmbPower.Items.Add("+6 dBm  (zasięg 80%)")
                    cmbPower.Items.Add("+2 dBm  (zasięg 50%)")
                    cmbPower.Items.Add("-2 dBm  (zasięg 33%)")
                    cmbPower.Items.Add("-4 dBm  (zasięg 25%)")
                    cmbPower.Items.Add("-10 dBm  (zasięg 12.5%)")
                    cmbPower.Items.Add("-14 dBm  (zasięg 10%)")
                    cmbPower.Items.Add("-18 dBm  (zasięg 5%)")

                    btnWrite.Text = "Zapisz"
                    NameMsg = "Nazwa urządzenia nie może zawierać znaku spacji"

                Case "EN"
                    lblName.Text = "Name:"
                    lblPower.Text = "Tx power:"
                    lblUuid.Text = "UUID Ident:"
                    chkEco.Text = "Eco advert mode"
                    lblAdv.Text = "Advertising:"
                    chkLed.Text = "LED Off"
                    chkLedScan.Text = "Range test"

                    clbAdv.Items.Clear()
                    clbAdv.Items.Add("channel 37")
                    clbAdv.Items.Add("channel 38")
                    clbAdv.Items.Add("channel 39")

                    cmbAdv.Items.Clear()
                    cmbAdv.Items.Add("0.32 sec.")
                    cmbAdv.Items.Add("0.64 sec.")
                    cmbAdv.Items.Add("1.28 sec.")
                    cmbAdv.Items.Add("2.56 sec.")
                    cmbAdv.Items.Add("5.12 sec.")
                    cmbAdv.Items.Add("10.24 sec.")

                    cmbPower.Items.Clear()
                    cmbPower.Items.Add("+8 dBm  (range 100%)")
                    cmbPower.Items.Add("+6 dBm  (range 80%)")
                    cmbPower.Items.Add("+2 dBm  (range 50%)")
                    cmbPower.Items.Add("-2 dBm  (range 33%)")
                    cmbPower.Items.Add("-4 dBm  (range 25%)")
                    cmbPower.Items.Add("-10 dBm  (range 12.5%)")
                    cmbPower.Items.Add("-14 dBm  (range 10%)")
                    cmbPower.Items.Add("-18 dBm  (range 5%)")
                    NameMsg = "Device name cannot contain a space character"
                    btnWrite.Text = "Write"

            End Select

            GetSettings()

        End Set
    End Property

    ' Odczyt ustawień
    Private Sub GetSettings()

        txtName.Text = CurrDevice.Name
        cmbPower.SelectedIndex = PowerToIndex(Settings.Power)
        txtUuid.Text = Settings.Uuid

        If chkEco.Enabled = True Then
            chkEco.Checked = (TempSensorSettings(17) And 128) > 0
        Else
            chkEco.Checked = False
        End If

        ' A zero first byte is treated as no advertising settings: the channel boxes show
        ' Indeterminate, the interval shows the third entry, and all related controls are
        ' disabled.
        If BtSettings(0) = 0 Then
            clbAdv.SetItemCheckState(0, CheckState.Indeterminate)
            clbAdv.SetItemCheckState(1, CheckState.Indeterminate)
            clbAdv.SetItemCheckState(2, CheckState.Indeterminate)
            clbAdv.Enabled = False
            cmbAdv.SelectedIndex = 2
            cmbAdv.Enabled = False
            lblAdv.Enabled = False
            chkLed.Enabled = False
            chkSleep.Enabled = False
            chkLedScan.Enabled = False
        Else
            lblAdv.Enabled = True
            clbAdv.Enabled = True
            cmbAdv.Enabled = True
            chkLed.Enabled = True
            chkLedScan.Enabled = True
            ' Bit 64 marks whether sleep can be changed, and bit 128 is inverted: set means sleep
            ' is off.
            If (BtSettings(0) And 64) Then
                chkSleep.Enabled = True
            Else
                chkSleep.Enabled = False
            End If
            If (BtSettings(0) And 128) Then
                chkSleep.Checked = False
            Else
                chkSleep.Checked = True
            End If
            If (BtSettings(0) And 16) Then
                chkLed.Checked = True
            Else
                chkLed.Checked = False
            End If

            If (BtSettings(0) And 32) Then
                chkLedScan.Checked = True
            Else
                chkLedScan.Checked = False
            End If

            ' Bits 1, 2 and 4 map to the three channel items; the And result is converted to
            ' Boolean, so any nonzero value checks the item.
            clbAdv.SetItemChecked(0, (BtSettings(0) And 1))
            clbAdv.SetItemChecked(1, (BtSettings(0) And 2))
            clbAdv.SetItemChecked(2, (BtSettings(0) And 4))

            ' Bytes 1 to 4 hold the interval. Each range rounds up to the next list entry, so
            ' 700000 selects index 2. A value above 10240000 leaves the previous selection in
            ' place.
            Dim i As UInt32 = BitConverter.ToUInt32(BtSettings, 1)
            If i <= 320000 Then
                cmbAdv.SelectedIndex = 0
            ElseIf i <= 640000 Then
                cmbAdv.SelectedIndex = 1
            ElseIf i <= 1280000 Then
                cmbAdv.SelectedIndex = 2
            ElseIf i <= 2560000 Then
                cmbAdv.SelectedIndex = 3
            ElseIf i <= 5120000 Then
                cmbAdv.SelectedIndex = 4
            ElseIf i <= 10240000 Then
                cmbAdv.SelectedIndex = 5
            End If
        End If

 
    End Sub

    ''' <summary>
    ''' Values outside 0 to 3 change only the drop-down styles; DropDownList stops free text, so
    ''' SelectedIndex always names a list entry.
    ''' </summary>
    Public WriteOnly Property ViewMode() As Byte
        Set(ByVal value As Byte)
            Select Case value
                Case 0 ' widok przedprodukcyjny
                    chkEco.Visible = True
                    chkEco.Enabled = False
                    txtUuid.Enabled = False
                    lblUuid.Enabled = False
                Case 1 ' widok konfiguracji specjalnej
                    chkEco.Visible = False
                    chkEco.Enabled = True
                    txtUuid.Enabled = True
                    lblUuid.Enabled = True
                Case 2  ' widok konfiguracji zwykłej
                    chkEco.Visible = True
                    chkEco.Enabled = True
                    txtUuid.Enabled = False
                    lblUuid.Enabled = False
                Case 3  ' testowy
                    chkEco.Visible = True
                    chkEco.Enabled = False
                    txtUuid.Enabled = False
                    lblUuid.Enabled = False
            End Select

            cmbPower.DropDownStyle = ComboBoxStyle.DropDownList
            cmbAdv.DropDownStyle = ComboBoxStyle.DropDownList
        End Set
    End Property

    ''' <summary>
    ''' Builds the 5-byte block that GetSettings decodes: a flag byte followed by the interval in
    ''' BitConverter byte order.
    ''' </summary>
    Private Function GetAdv() As Byte()

        Dim adv(4) As Byte
        Dim i As UInt32
        Dim b(3) As Byte


        ' GetItemCheckState returns a CheckState, and any nonzero state counts as set, so
        ' Indeterminate channels are also written as enabled.
        If clbAdv.GetItemCheckState(0) Then adv(0) = adv(0) Or 1
        If clbAdv.GetItemCheckState(1) Then adv(0) = adv(0) Or 2
        If clbAdv.GetItemCheckState(2) Then adv(0) = adv(0) Or 4
        If chkLed.Checked Then adv(0) = adv(0) Or 16
        If chkLedScan.Checked Then adv(0) = adv(0) Or 32
        If chkSleep.Checked = False Then adv(0) = adv(0) Or 128
        ' Bit 64 is taken from whether chkSleep is enabled, so the sleep capability read in
        ' GetSettings is written back unchanged.
        If chkSleep.Enabled = True Then adv(0) = adv(0) Or 64


        ' With no selection (-1) no case matches and i stays 0, so the interval bytes are written
        ' as zeros.
        Select Case cmbAdv.SelectedIndex
            Case 0
                i = 320000
            Case 1
                i = 640000
            Case 2
                i = 1280000
            Case 3
                i = 2560000
            Case 4
                i = 5120000
            Case 5
                i = 10240000
        End Select

        b = BitConverter.GetBytes(i)
        Array.Copy(b, 0, adv, 1, 4)

        Return adv

    End Function


    ''' <summary>
    ''' Validates the name, then writes name, power, advertising block, UUID and Eco bit in that
    ''' order, advancing the progress bar. Any failed lookup or write jumps to Err.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click

        If InStr(txtName.Text, " ") > 0 Then
            MsgBox(NameMsg, MsgBoxStyle.Exclamation, "")
            Exit Sub
        End If

        ' Exits without disconnecting when login fails; past this point every path ends in
        ' MyDisconnect.
        If frmDevice.MyLogin = False Then Exit Sub
        frmDevice.ShowPiercent(20)

        ' 1. Device name
        If ReadByUuid("2A00", 1, 65535) < 0 Then GoTo Err
        Dim h As UShort = CharacteristicHandle
        Dim s As String = txtName.Text
        ' The name is padded with null characters to 16 characters but not cut, so a longer name
        ' is sent at full length.
        While s.Length < 16
            s = s & vbNullChar
        End While
        ' Encoding.Default uses the system ANSI code page, so characters outside it do not
        ' round-trip.
        Dim b() As Byte = System.Text.Encoding.Default.GetBytes(s)

        If WriteAck(h, b, 3000) <> 1 Then GoTo Err

        frmDevice.Text = txtName.Text

        ' 2. Tx Power Level
        frmDevice.ShowPiercent(40)
        If ReadByUuid("2A07", 1, 65535) < 0 Then GoTo Err
        h = CharacteristicHandle

        ' ReDim b(1) gives two bytes; only the first is set. For example, the -10 dBm entry (index
        ' 5) sends 2, and index 0 sends 7.
        ReDim b(1)
        b(0) = 7 - cmbPower.SelectedIndex

        If WriteAck(h, b, 3000) <> 1 Then GoTo Err

        ' 3. Bluetooth settings
        frmDevice.ShowPiercent(50)
        If ReadByUuid("9b4821eed1144daba25ecc0122b3d64d", 1, 65535) < 0 Then GoTo Err
        h = CharacteristicHandle
        ' The advertising block is written only for handles 2 to 49; any other handle skips it
        ' silently and leaves BtSettings unchanged.
        If h < 50 And h > 1 Then
            b = GetAdv()

            If WriteAck(h, b, 3000) <> 1 Then GoTo Err
            ' Copying after a successful write keeps BtSettings in step with the device, so a
            ' later GetSettings shows what was written.
            Array.Copy(b, BtSettings, 5)
        End If

        ' 4. UUID Ident. 
        If (CurrDevice.Manuf And 65280) = 32768 Or (CurrDevice.Manuf And 65280) = 34816 Then
            frmDevice.ShowPiercent(60)
            If ReadByUuid("E6F132C1A9D211E3A5E20800200C9A66", 1, 65535) < 0 Then GoTo Err
            h = CharacteristicHandle
            s = txtUuid.Text
            While s.Length < 16
                s = s & vbNullChar
            End While

            b = System.Text.Encoding.Default.GetBytes(s)

            If WriteAck(h, b, 3000) <> 1 Then GoTo Err
        End If

        ' 5. Sensor Temp. settings
        If (CurrDevice.Manuf And 61448) = 36864 Then

            frmDevice.ShowPiercent(80)
            ' Works on an 18-byte copy and commits it to TempSensorSettings only after
            ' WriteSettingsSensor succeeds, so a failed write leaves the stored settings as they
            ' were.
            ReDim b(17)
            Array.Copy(TempSensorSettings, b, 18)

            If chkEco.Checked Then
                ' Only bit 128 of the last byte changes; the And 127 keeps its other seven bits.
                b(17) = b(17) Or 128
            Else
                b(17) = b(17) And 127
            End If

            If frmDevice.WriteSettingsSensor(b, 0) = False Then GoTo Err
            Array.Copy(b, TempSensorSettings, 18)
        End If

        frmDevice.MyDisconnect()
        Exit Sub
' Shared failure path: it disconnects first and then shows the localized write error, so no
' connection stays open behind the message box.
Err:
        frmDevice.MyDisconnect()
        MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical, Nothing)
    End Sub

    ''' <summary>
    ''' Maps a stored power value to the nearest list entry at or below it. For example, -3 is not
    ''' below -4 but is below -2, so it returns 4, the -4 dBm entry. Values of 8 and above return 0.
    ''' </summary>
    Private Function PowerToIndex(ByVal power As Integer) As Integer
        If power < -14 Then
            Return 7
        ElseIf power < -10 Then
            Return 6
        ElseIf power < -4 Then
            Return 5
        ElseIf power < -2 Then
            Return 4
        ElseIf power < 2 Then
            Return 3
        ElseIf power < 6 Then
            Return 2
        ElseIf power < 8 Then
            Return 1
        Else
            Return 0
        End If
    End Function


    Private Sub chkEco_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEco.CheckedChanged

    End Sub
End Class
