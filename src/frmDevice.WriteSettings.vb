' Pushes device settings from this form's controls to the connected device and reads some back.
' Each write helper first looks up characteristic handles by UUID through modMireza.ReadByUuid,
' then reads modMireza.CharacteristicHandle, so the lookup must come right before the handle is
' taken. Click handlers follow the same order: MyLogin, then one or more helpers, then
' MyDisconnect, with an error box on failure. Cached arrays such as TempSensorSettings,
' AccSensorSettings, MagSettings and BeaconFrame1 change only after the matching write succeeds.
' MyLogin, MyDisconnect and timAct_Tick share state through timAct, picWait and the high byte of
' CurrDevice.Manuf. Under Option Compare Text, string comparisons, including Select Case on
' characters, ignore case.
Option Compare Text

Partial Public Class frmDevice
    Inherits System.Windows.Forms.Form

    'Scanner
    Private Function WriteSettingsScanner() As Boolean
        ' Writes five selector/value pairs and returns False at the first step that fails, so a
        ' failure can leave earlier pairs already applied. A write counts as success only when
        ' WriteAck returns exactly 1.
        lblWait.Text = "15%"
        ' Every value below is sent as a pair: first a two-byte selector to h_config, then the
        ' value to h_data. Keep each pair together and in this order.
        If modMireza.ReadByUuid("56D9E5C2A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then
            Return False
        End If
        ' CharacteristicHandle holds only the result of the latest lookup, so the config handle
        ' must be saved here before the data lookup replaces it.
        Dim h_config As UInt16 = modMireza.CharacteristicHandle
        If modMireza.ReadByUuid("56D9E5C1A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then
            Return False
        End If
        Dim data() As Byte
        Dim h_data As UInt16 = modMireza.CharacteristicHandle
        lblWait.Text = "30%"
        data = {&H10, &H0}
        If modMireza.WriteAck(h_config, data, 3000UI) <> 1 Then
            Return False
        End If
        ' {0,0} is sent when the first manufacturer entry is chosen, and also when the device's
        ' manufacturer high byte matches neither case below.
        data = {&H0, &H0}
        If cmbScannerManuf.SelectedIndex <> 0 Then
            ' Masking with &HFF00 keeps only the high byte, so any Manuf from &HB200 to &HB2FF
            ' takes the first branch.
            Select Case CurrDevice.Manuf And &HFF00US
                Case &HB200US
                    data = {&H10, &H88}
                Case &HA200US
                    data = {&H0, &H80}
            End Select
        End If
        If modMireza.WriteAck(h_data, data, 3000UI) <> 1 Then
            Return False
        End If
        lblWait.Text = "45%"
        data = {&H11, &H0}
        If modMireza.WriteAck(h_config, data, 3000UI) <> 1 Then
            Return False
        End If
        ' The UUID text is padded with NUL characters to 16. Longer text is sent at its full
        ' length, and an empty box sends 16 NULs.
        Dim s As String = txtScannerUuid.Text
        While s.Length < 16
            s = s + vbNullChar
        End While
        ' Encoding.Default is the system ANSI code page, not ASCII.
        If modMireza.WriteAck(h_data, System.Text.Encoding.Default.GetBytes(s), 3000UI) <> 1 Then
            Return False
        End If
        lblWait.Text = "60%"
        data = {&H15, &H0}
        If modMireza.WriteAck(h_config, data, 3000UI) <> 1 Then
            Return False
        End If
        ' Case Else covers index 2 and also -1 when nothing is selected. Each value is sent as two
        ' bytes, low byte first.
        Select Case cmbScannerTime.SelectedIndex
            Case 0
                data = {&HDC, &H5}
            Case 1
                data = {&HB8, &HB}
            Case Else
                data = {&H94, &H11}
        End Select
        If modMireza.WriteAck(h_data, data, 3000UI) <> 1 Then
            Return False
        End If
        lblWait.Text = "75%"
        data = {&H16, &H0}
        If modMireza.WriteAck(h_config, data, 3000UI) <> 1 Then
            Return False
        End If
        ' The index is shifted down by one. Entry 0 gives -1 and falls to Case Else, the same as
        ' no selection (-2) or any entry from 7 up. Entry 1 maps to Case 0.
        Select Case cmbScannerRssi.SelectedIndex - 1
            Case 0
                data = {&HC1, &HFF}
            Case 1
                data = {&HBB, &HFF}
            Case 2
                data = {&HB5, &HFF}
            Case 3
                data = {&HAD, &HFF}
            Case 4
                data = {&HA7, &HFF}
            Case 5
                data = {&H80, &HFF}
            Case Else
                data = {&HC9, &HFF}
        End Select

        If modMireza.WriteAck(h_data, data, 3000UI) <> 1 Then
            Return False
        End If
        lblWait.Text = "90%"
        data = {&H17, &H0}
        If modMireza.WriteAck(h_config, data, 3000UI) <> 1 Then
            Return False
        End If
        ' The flag is sent as 2 when checked and 1 when not, never as 0.
        If chkScannerBreak.Checked Then
            data = {&H2, &H0}
        Else
            data = {&H1, &H0}
        End If

        If modMireza.WriteAck(h_data, data, 3000UI) <> 1 Then
            Return False
        End If

        Return True
    End Function
    'Czujniki

    Private Sub clbAccAlarm_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles clbAccAlarm.ItemCheck
        ' Items 2, 3 and 4 act as radio buttons. Checking one unchecks the other two. The nested
        ' ItemCheck events this raises have NewValue Unchecked, so they do nothing further.
        If e.NewValue = CheckState.Checked Then
            Select Case e.Index
                Case 2
                    clbAccAlarm.SetItemChecked(3, False)
                    clbAccAlarm.SetItemChecked(4, False)
                Case 3
                    clbAccAlarm.SetItemChecked(2, False)
                    clbAccAlarm.SetItemChecked(4, False)
                Case 4
                    clbAccAlarm.SetItemChecked(2, False)
                    clbAccAlarm.SetItemChecked(3, False)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Sends two 18-byte sensor blocks in turn: the block built from TempSensorSettings as type 0,
    ''' then the block built from AccSensorSettings as type 8. The connection is opened only after
    ''' the first block is built. Each block's cache is replaced only after its own write succeeds,
    ''' and any failure disconnects and stops.
    ''' </summary>
    Private Sub btnAccWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccWrite.Click
        Dim data(17) As Byte
        Array.Copy(TempSensorSettings, data, 18)
        ' Byte 16 is rebuilt from scratch. The low two bits hold 1, 2 or 3 for the exclusive items
        ' 2, 3 and 4, and bits 4, 5 and 6 hold items 0, 1 and 5. For example, item 3 plus item 0
        ' gives 2 Or 16 = 18. If several of items 2 to 4 were checked, the last one tested wins.
        data(16) = 0
        If clbAccAlarm.GetItemChecked(2) Then
            data(16) = 1
        End If
        If clbAccAlarm.GetItemChecked(3) Then
            data(16) = 2
        End If
        If clbAccAlarm.GetItemChecked(4) Then
            data(16) = 3
        End If
        If clbAccAlarm.GetItemChecked(0) Then
            data(16) = data(16) Or 16
        End If
        If clbAccAlarm.GetItemChecked(1) Then
            data(16) = data(16) Or 32
        End If
        If clbAccAlarm.GetItemChecked(5) Then
            data(16) = data(16) Or 64
        End If
        ' Only the two low bits of byte 17 are touched: Or 3 sets them and And 252 clears them.
        ' The other bits come from the cached block.
        If chkAccEeprom.Checked Then
            data(17) = data(17) Or 3
        Else
            data(17) = data(17) And 252
        End If
        If Not MyLogin() Then
            Return
        End If
        If WriteSettingsSensor(data, 0) = True Then
            Array.Copy(data, TempSensorSettings, 18)
        Else
            MyDisconnect()
            MsgBox(modMireza.GetStringMsg("write_error"), MsgBoxStyle.Critical)
            Return
        End If


        ' WriteSettingsSensor has already copied byte 17 into AccSensorSettings, so this block
        ' carries the same EEPROM bits chosen above.
        Array.Copy(AccSensorSettings, data, 18)
        data(7) = 0
        ' Slider positions 5 down to 1 give the single bits 1, 2, 4, 8 and 16. For example,
        ' position 3 gives 4, the value labelled 25% in tbAcc_Scroll. Any other position leaves
        ' the cached byte 6.
        Select Case tbAcc.Value
            Case 5
                data(6) = 1
            Case 4
                data(6) = 2
            Case 3
                data(6) = 4
            Case 2
                data(6) = 8
            Case 1
                data(6) = 16

        End Select

        ' A two-byte value with the high byte in 15 and the low byte in 14. With no selection
        ' (-1), both cached bytes are kept.
        Select Case cmbAccTime.SelectedIndex
            Case 0
                data(15) = 0
                data(14) = 0
            Case 1
                data(15) = 0
                data(14) = 15
            Case 2
                data(15) = 0
                data(14) = 30
            Case 3
                data(15) = 0
                data(14) = 60
            Case 4
                data(15) = 0
                data(14) = 120
            Case 5
                data(15) = &H1
                data(14) = &H2C
            Case 6
                data(15) = &H2
                data(14) = &H58
            Case 7
                data(15) = &H7
                data(14) = &H8
            Case 8
                data(15) = &HE
                data(14) = &H10
        End Select

        If WriteSettingsSensor(data, 8) = True Then
            Array.Copy(data, AccSensorSettings, 18)
        Else
            MyDisconnect()
            MsgBox(modMireza.GetStringMsg("write_error"), MsgBoxStyle.Critical)
            Return
        End If
        MyDisconnect()
    End Sub
    ''' <summary>
    ''' Sends the selector {0, type} and then the whole block to the same handle. The block must
    ''' have at least 18 bytes, because byte 17 is then copied into all six cached sensor arrays,
    ''' which keeps that shared byte the same across every sensor type.
    ''' </summary>
    Function WriteSettingsSensor(ByVal b() As Byte, ByVal type As Byte) As Boolean
        Dim data(1) As Byte
        If modMireza.ReadByUuid("D3D48371BB0411E3A5E20800200C9A66", 1, 65535) < 0 Then
            Return False
        End If
        Dim handle As UInt16 = modMireza.CharacteristicHandle
        data(0) = 0
        data(1) = type
        If modMireza.WriteAck(handle, data, 3000UI) <> 1 Then
            Return False
        End If
        If modMireza.WriteAck(handle, b, 3000UI) <> 1 Then
            Return False
        End If
        TempSensorSettings(17) = b(17)
        HigroSensorSettings(17) = b(17)
        AccSensorSettings(17) = b(17)
        ThermocoupleSensorSettings(17) = b(17)
        VoltageSensorSettings(17) = b(17)
        PressureSensorSettings(17) = b(17)
        Return True
    End Function
    Private Sub btnOut2Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOut2Write.Click
        If Not MyLogin() Then
            Return
        End If
        ' Both branches disconnect. Only failure shows the error.
        If WriteSettingsOut2() = True Then
            MyDisconnect()
        Else
            MyDisconnect()
            MsgBox(modMireza.GetStringMsg("write_error"), MsgBoxStyle.Critical)
        End If
    End Sub
    'Wyjścia
    Private Function WriteSettingsOut2() As Boolean
        ' Writes five selector/value pairs and stops at the first failure.
        Dim data() As Byte

        If modMireza.ReadByUuid("56D9E5C2A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then
            Return False
        End If
        Dim h_config As UInt16 = modMireza.CharacteristicHandle
        If modMireza.ReadByUuid("56D9E5C1A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then
            Return False
        End If
        Dim h_data As UInt16 = modMireza.CharacteristicHandle
        lblWait.Text = "15%"
        ' Selector {&H3,0} is also used by WriteSettingsLed, which sends a different payload after
        ' it.
        data = {&H3, &H0}
        If modMireza.WriteAck(h_config, data, 3000UI) <> 1 Then
            Return False
        End If
        ' The literal's two-byte array is reused. Bit 0 is set when Ack is checked, and bit 1 is
        ' set when List is not checked (inverted).
        data(0) = 0
        data(1) = 0
        If chkOut2Ack.Checked Then
            data(0) = data(0) Or 1
        End If
        If Not chkOut2List.Checked Then
            data(0) = data(0) Or 2
        End If

        If modMireza.WriteAck(h_data, data, 3000UI) <> 1 Then
            Return False
        End If
        lblWait.Text = "30%"
        data = {&H20, &H0}
        If modMireza.WriteAck(h_config, data, 3000UI) <> 1 Then
            Return False
        End If
        data(1) = 0
        ' Only bit 0 of the index is sent: index 2 gives 0, and no selection (-1) gives 1 because
        ' -1 And 1 = 1.
        data(0) = cmbOut2Type1.SelectedIndex And &H1

        If modMireza.WriteAck(h_data, data, 3000UI) <> 1 Then
            Return False
        End If
        lblWait.Text = "45%"
        data = {&H21, &H0}
        If modMireza.WriteAck(h_config, data, 3000UI) <> 1 Then
            Return False
        End If
        data(1) = 0
        data(0) = 0
        ' Index 1 sends 2, and every other index, including none, sends 0.
        If cmbOut2Type2.SelectedIndex = 0 Then
            data(0) = 0
        ElseIf cmbOut2Type2.SelectedIndex = 1 Then
            data(0) = 2
        End If

        If modMireza.WriteAck(h_data, data, 3000UI) <> 1 Then
            Return False
        End If
        lblWait.Text = "60%"
        data = {&H22, &H0}
        If modMireza.WriteAck(h_config, data, 3000UI) <> 1 Then
            Return False
        End If
        ' ReDim without Preserve gives a new zeroed four-byte buffer, so an index outside 0 to 15
        ' sends four zero bytes. The bytes go lowest first, so data(0) is the low byte.
        ReDim data(3)
        data(3) = 0
        Select Case cmbOut2Time.SelectedIndex
            Case 0
                data(2) = &H1
                data(1) = &H86
                data(0) = &HA0
            Case 1
                data(2) = &H3
                data(1) = &HD
                data(0) = &H40
            Case 2
                data(2) = &H7
                data(1) = &HA1
                data(0) = &H20
            Case 3
                data(2) = &HF
                data(1) = &H42
                data(0) = &H40
            Case 4
                data(2) = &H1E
                data(1) = &H84
                data(0) = &H80
            Case 5
                data(2) = &H4C
                data(1) = &H4B
                data(0) = &H40
            Case 6
                data(2) = &H98
                data(1) = &H96
                data(0) = &H80
            Case 7
                data(2) = &HE4
                data(1) = &HE1
                data(0) = &HC0
            Case 8
                data(3) = &H1
                data(2) = &HC9
                data(1) = &HC3
                data(0) = &H80
            Case 9
                data(3) = &H3
                data(2) = &H93
                data(1) = &H87
                data(0) = &H0
            Case 10
                data(3) = &H7
                data(2) = &H27
                data(1) = &HE
                data(0) = &H0
            Case 11
                data(3) = &H11
                data(2) = &HE1
                data(1) = &HA3
                data(0) = &H0
            Case 12
                data(3) = &H23
                data(2) = &HC3
                data(1) = &H46
                data(0) = &H0
            Case 13
                data(3) = &H35
                data(2) = &HA4
                data(1) = &HE9
                data(0) = &H0
            Case 14
                data(3) = &H6B
                data(2) = &H49
                data(1) = &HD2
                data(0) = &H0
            Case 15
                data(3) = &HD6
                data(2) = &H93
                data(1) = &HA4
                data(0) = &H0
        End Select

        If modMireza.WriteAck(h_data, data, 3000UI) <> 1 Then
            Return False
        End If
        lblWait.Text = "80%"
        data = {&H23, &H0}
        If modMireza.WriteAck(h_config, data, 3000UI) <> 1 Then
            Return False
        End If
        data(1) = 0
        data(0) = &H0
        ' Bit r is set for each checked item r, so both items checked give 1 Or 2 = 3. Math.Pow
        ' returns a Double, hence the CType back to Byte.
        For r As Integer = 0 To 1
            If clbOut2Sensor.GetItemCheckState(r) = CheckState.Checked Then
                data(0) = CType(data(0) Or Math.Pow(2, r), Byte)
            End If
        Next

        If modMireza.WriteAck(h_data, data, 3000UI) <> 1 Then
            Return False
        End If

        Return True
    End Function
    'LED
    Private Sub btnLedWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLedWrite.Click
        If Not MyLogin() Then
            Return
        End If
        If WriteSettingsLed() = True Then
            MyDisconnect()
        Else
            MyDisconnect()
            MsgBox(modMireza.GetStringMsg("write_error"), MsgBoxStyle.Critical)
        End If

    End Sub
    ''' <summary>
    ''' Writes the LED group mask and then the sensor mask, stopping at the first failure.
    ''' </summary>
    Private Function WriteSettingsLed() As Boolean

        Dim data() As Byte
        If modMireza.ReadByUuid("56D9E5C2A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then
            Return False
        End If
        Dim h_config As UInt16 = modMireza.CharacteristicHandle
        If modMireza.ReadByUuid("56D9E5C1A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then
            Return False
        End If
        Dim h_data As UInt16 = modMireza.CharacteristicHandle
        lblWait.Text = "50%"
        data = {&H3, &H0}
        If modMireza.WriteAck(h_config, data, 3000UI) <> 1 Then
            Return False
        End If
        data(0) = 0
        ' Items 0 to 7 fill bits 0 to 7 of the first byte, and items 8 to 11 fill bits 0 to 3 of
        ' the second. For example, items 0, 3 and 9 give {9, 2}. The list needs at least 12 items,
        ' or GetItemCheckState throws.
        For r As Integer = 0 To 7
            If clbLedGroup.GetItemCheckState(r) = CheckState.Checked Then
                data(0) = CType(data(0) Or Math.Pow(2, r), Byte)
            End If
        Next
        data(1) = 0
        For r As Integer = 0 To 3
            If clbLedGroup.GetItemCheckState(r + 8) = CheckState.Checked Then
                data(1) = CType(data(1) Or Math.Pow(2, r), Byte)
            End If
        Next

        If modMireza.WriteAck(h_data, data, 3000UI) <> 1 Then
            Return False
        End If
        lblWait.Text = "75%"
        data = {&H4, &H0}
        If modMireza.WriteAck(h_config, data, 3000UI) <> 1 Then
            Return False
        End If
        data(1) = 0
        data(0) = 0
        ' Only the first four sensor items are used, as bits 0 to 3 of the first byte.
        For r As Integer = 0 To 3
            If clbLedSensor.GetItemCheckState(r) = CheckState.Checked Then
                data(0) = CType(data(0) Or Math.Pow(2, r), Byte)
            End If
        Next

        If modMireza.WriteAck(h_data, data, 3000UI) <> 1 Then
            Return False
        End If

        Return True
    End Function

    'Akcje
    Sub MyDisconnect()

        ' The link stays open while timAct runs, or when the manufacturer high byte is &HB5. These
        ' are the same two cases in which MyLogin skips logging in. The wait UI is hidden either
        ' way.
        If Not timAct.Enabled And (CurrDevice.Manuf And &HFF00US) <> &HB500US Then
            modMireza.Disconnect()
        End If
        ShowAction(False)
    End Sub
    ''' <summary>
    ''' The wait UI is shown before anything else, so every caller must end with MyDisconnect or
    ''' ShowAction(False). On a failed login this method hides the UI itself before the error box.
    ''' </summary>
    Function MyLogin() As Boolean
        lblWait.Text = modMireza.GetStringMsg("connecting")
        ShowAction(True)
        If timAct.Enabled = True Then
            Return True
        End If
        If (CurrDevice.Manuf And &HFF00US) = &HB500US Then
            Return True
        End If

        If modMireza.Login(CurrDevice.Addr, DevicePswd, False) = False Then
            ShowAction(False)
            MsgBox(modMireza.GetStringMsg("connect_error"), MsgBoxStyle.Critical)
            Return False
        End If
        Return True
    End Function
    Private Sub timAct_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timAct.Tick
        ' picWait is visible only between ShowAction(True) and ShowAction(False), so this periodic
        ' read never runs in the middle of a write sequence. Its result is ignored.
        If picWait.Visible Then
            Return
        End If
        modMireza.ReadByUuid("0000CB4D5EFD45BEB5BE158DF376D8AD", 1, 65535)
        Debug.Print("Timer act")
    End Sub

    Private Sub txtSecuriryPswd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSecuriryPswd.TextChanged
        ' This is set on every text change, including ones made by code.
        changePswd = True
    End Sub
    Public Sub ShowAction(ByVal show As Boolean)
        If show = True Then
            lblWait.Visible = True
            picWait.Visible = True
            Me.Cursor = Cursors.WaitCursor
        Else
            picWait.Visible = False
            lblWait.Visible = False
            Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Sub tbAcc_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbAcc.Scroll
        Dim c As TrackBar = CType(sender, TrackBar)
        ' The labels match the bit values chosen in btnAccWrite_Click. Scroll fires only for user
        ' moves, so setting Value in code does not update the label.
        Select Case c.Value
            Case 1
                lblTbAcc.Text = "Czułość 6%"
            Case 2
                lblTbAcc.Text = "Czułość 12%"
            Case 3
                lblTbAcc.Text = "Czułość 25%"
            Case 4
                lblTbAcc.Text = "Czułość 50%"
            Case 5
                lblTbAcc.Text = "Czułość 100%"
        End Select
    End Sub

    Private Sub chkOut2List_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOut2List.CheckedChanged
        ' The warning only informs the user and does not cancel the change. It also appears when
        ' Checked is set by code.
        MsgBox("Uwaga !" + vbLf + "Zmiana trybu pracy spowoduje skasowanie listy pilotów wpisanych do urządzenia", MsgBoxStyle.Exclamation, CurrDevice.Name)
    End Sub
    ''' <summary>
    ''' There is no Handles clause, so this runs only if attached with AddHandler. Enter (13),
    ''' Backspace (8) and characters that IsNumeric accepts pass through, and all other keys are
    ''' swallowed by setting Handled.
    ''' </summary>
    Private Sub txtSmsPin_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) = 13 OrElse Asc(e.KeyChar) = 8 OrElse IsNumeric(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtSmsNumber1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' A leading '+' (43) is allowed only while the box is empty. The check uses the text
        ' length, not the caret position.
        If Asc(e.KeyChar) = 13 OrElse Asc(e.KeyChar) = 8 OrElse IsNumeric(e.KeyChar) = True Then
        Else
            If txtSmsNumber1.Text.Length = 0 Then
                If Asc(e.KeyChar) = 43 Then
                Else
                    e.Handled = True
                End If
            Else
                e.Handled = True

            End If
        End If
    End Sub
    Private Sub txtSmsNumber2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) = 13 OrElse Asc(e.KeyChar) = 8 OrElse IsNumeric(e.KeyChar) = True Then
        Else
            If txtSmsNumber2.Text.Length = 0 Then
                If Asc(e.KeyChar) = 43 Then
                Else
                    e.Handled = True
                End If
            Else
                e.Handled = True

            End If
        End If
    End Sub
    Private Sub txtUartChar_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Because of Option Compare Text, the Select Case below also lets lowercase a to f
        ' through, in addition to digits, Enter and Backspace.
        If Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 8 Or IsNumeric(e.KeyChar) = True Then
        Else
            Select Case e.KeyChar
                Case "A", "B", "C", "D", "E", "F"
                Case Else
                    e.Handled = True
            End Select
        End If
    End Sub

    Private Sub chkHttpTest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHttpTest.CheckedChanged
        If chkHttpTest.Checked Then
            cmbHttpTest.Enabled = True
        Else
            cmbHttpTest.Enabled = False
        End If
    End Sub

    Private Sub chkSmsTest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSmsTest.CheckedChanged
        If chkSmsTest.Checked Then
            cmbSmsTest.Enabled = True
        Else
            cmbSmsTest.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Sends the first two bytes of ucAccMag.Settings to their own characteristic. The link is
    ''' closed before any message, and MagSettings is updated only on success. Here any WriteAck
    ''' result of 1 or more counts as success.
    ''' </summary>
    Private Sub ucAccMag_Write()
        Dim data(1) As Byte
        Array.Copy(ucAccMag.Settings, data, 2)
        Dim er As Boolean
        If Not MyLogin() Then
            Return
        End If
        If modMireza.ReadByUuid("04710C444C624DE89C1BC439689D1886", 1, 65535) < 0 Then
            er = True
        Else
            Dim handle As UInt16 = modMireza.CharacteristicHandle
            If modMireza.WriteAck(handle, data, 3000UI) < 1 Then
                er = True
            End If
        End If
        MyDisconnect()
        If er Then
            MsgBox(modMireza.GetStringMsg("write_error"), MsgBoxStyle.Critical)
        Else
            Array.Copy(data, MagSettings, 2)
        End If

    End Sub
    ''' <summary>
    ''' A lookup result of 0 also counts as failure here. The current value's first byte is stored
    ''' in BeaconSettings before anything is written.
    ''' </summary>
    Private Sub ucBeacon_Write()
        If Not MyLogin() Then
            Return
        End If
        If modMireza.ReadByUuid("3b300fbe73854cdfa6da82777a08b845", 1, 65535) < 1 Then
            GoTo Err
        End If
        BeaconSettings = modMireza.CharacteristicValue(0)
        Dim handle As UInt16 = modMireza.CharacteristicHandle
        Dim data() As Byte
        ' Command &H4 opens the first frame. Its 32 bytes follow as two 16-byte halves, and &H80
        ' closes it. The second frame repeats this with &H8. A final &H80 or &H81 carries the
        ' enable flag. Here only negative WriteAck results are treated as failures.
        data = {&H4}
        If modMireza.WriteAck(handle, data, 3000UI) < 0 Then
            GoTo Err
        End If
        ' A fresh 16-byte buffer replaces the one-byte command array, and it is reused for the
        ' second half.
        ReDim data(15)
        Array.Copy(ucBeacon.Frame1, 0, data, 0, 16)
        If modMireza.WriteAck(handle, data, 3000UI) < 0 Then
            GoTo Err
        End If
        Array.Copy(ucBeacon.Frame1, 16, data, 0, 16)
        If modMireza.WriteAck(handle, data, 3000UI) < 0 Then
            GoTo Err
        End If
        data = {&H80}
        If modMireza.WriteAck(handle, data, 3000UI) < 0 Then
            GoTo Err
        End If
        ' BeaconFrame1 is updated before the second frame is sent, so a later failure leaves this
        ' cache updated while BeaconFrame2 keeps its old value.
        Array.Copy(ucBeacon.Frame1, BeaconFrame1, 32)
        data = {&H8}
        If modMireza.WriteAck(handle, data, 3000UI) < 0 Then
            GoTo Err
        End If
        ReDim data(15)
        Array.Copy(ucBeacon.Frame2, 0, data, 0, 16)
        If modMireza.WriteAck(handle, data, 3000UI) < 0 Then
            GoTo Err
        End If
        Array.Copy(ucBeacon.Frame2, 16, data, 0, 16)
        If modMireza.WriteAck(handle, data, 3000UI) < 0 Then
            GoTo Err
        End If
        data = {&H80}
        If modMireza.WriteAck(handle, data, 3000UI) < 0 Then
            GoTo Err
        End If
        Array.Copy(ucBeacon.Frame2, BeaconFrame2, 32)
        data = {&H80}
        If ucBeacon.En Then
            data(0) = &H81
        End If
        If modMireza.WriteAck(handle, data, 3000UI) < 0 Then
            GoTo Err
        End If
        MyDisconnect()
        Return
' This is the shared failure path: it disconnects, which hides the wait UI, and then reports.
Err:
        MyDisconnect()
        MsgBox(modMireza.GetStringMsg("write_error"), MsgBoxStyle.Critical)
    End Sub
    Private Sub ucFirmware_Write(ByVal filedata() As Byte)
        Dim er As Boolean
        If Not MyLogin() Then
            Return
        End If
        lblWait.Text = modMireza.GetStringMsg("prepare_data")
        ' The returned flag is inverted so that er is True on failure.
        er = Not modMireza.WriteFirmware(filedata)
        If er Then
            MyDisconnect()
            ShowAction(False)
            MsgBox(modMireza.GetStringMsg("write_error"), MsgBoxStyle.Exclamation, "")
        Else
            ' On success, modMireza.Disconnect is called directly, which skips MyDisconnect's
            ' timer and manufacturer checks. The form then closes.
            modMireza.Disconnect()
            ShowAction(False)
            MsgBox(modMireza.GetStringMsg("success"), MsgBoxStyle.Information, "")
            Me.Close()
        End If
    End Sub

    Private Sub ucOut_ReadList()
        If Not MyLogin() Then
            Return
        End If

        ' Unlike WriteAck, a non-zero result means success here. The connection is closed before
        ' the modal list dialog opens, and Init runs before ShowDialog.
        If modMireza.ReadEepromPilot(PilotList, &HE000, 4096) <> 0 Then
            MyDisconnect()
            frmPilot.Init(Lang)
            frmPilot.ShowDialog()
        Else
            MyDisconnect()
            MsgBox(GetStringMsg("read_error"), MsgBoxStyle.Critical)
        End If

    End Sub
End Class
