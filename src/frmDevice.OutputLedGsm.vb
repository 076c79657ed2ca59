' Loads output, LED and GSM settings into the form's controls, and writes edited GSM settings back
' to the device. The Make* methods copy the Settings fields, or the shared 256-byte GsmSettings
' block, into checkboxes, combo boxes and text fields. Each write handler copies GsmSettings,
' overwrites only its own bytes and passes the copy to WriteSettingsGsm. WriteSettingsGsm streams
' the block over two characteristics found by UUID and replaces GsmSettings only after every write
' is acknowledged, so the Make* methods then show what was written. Fixed offsets tie readers to
' writers: PIN at 0-3, SMS at 12-47, name at 48, security at 80-102, GPRS at 104-155, roaming at
' 156 and HTTP at 157-255.
Partial Public Class frmDevice
    Inherits System.Windows.Forms.Form

    'frmOut2 *******************************************************************************************************

    Private Sub MakeMenuOut2()
        Dim i As Integer

        cmbOut2Time.DropDownStyle = ComboBoxStyle.DropDownList
        cmbOut2Type1.DropDownStyle = ComboBoxStyle.DropDownList
        cmbOut2Type2.DropDownStyle = ComboBoxStyle.DropDownList

        ' Bit 0 of OutputGroup drives the acknowledge box. Bit 1 is inverted, so a cleared bit
        ' checks the list box.
        chkOut2Ack.Checked = Settings.OutputGroup And 1
        If Settings.OutputGroup And 2 Then
            chkOut2List.Checked = False
        Else
            chkOut2List.Checked = True
        End If
        ' Only bit 0 of OutputMode is used, so the index is always 0 or 1.
        cmbOut2Type1.SelectedIndex = Settings.OutputMode And 1
        ' Only types 0 and 2 have entries; bit 15 is not part of the type. Any other value leaves
        ' the previous selection in place.
        If (Settings.OutputType And &H7FFF) = 0 Then
            cmbOut2Type2.SelectedIndex = 0
        ElseIf (Settings.OutputType And &H7FFF) = 2 Then
            cmbOut2Type2.SelectedIndex = 1
        End If
        ' Times round upward to the first preset not below them. For example, 150000 is above
        ' 100000 and at most 200000, so index 1 is chosen. Anything above 1800000000 falls to the
        ' last entry, 15.
        If Settings.OutputTime <= 100000 Then
            cmbOut2Time.SelectedIndex = 0
        ElseIf Settings.OutputTime <= 200000 Then
            cmbOut2Time.SelectedIndex = 1
        ElseIf Settings.OutputTime <= 500000 Then
            cmbOut2Time.SelectedIndex = 2
        ElseIf Settings.OutputTime <= 1000000 Then
            cmbOut2Time.SelectedIndex = 3
        ElseIf Settings.OutputTime <= 2000000 Then
            cmbOut2Time.SelectedIndex = 4
        ElseIf Settings.OutputTime <= 5000000 Then
            cmbOut2Time.SelectedIndex = 5
        ElseIf Settings.OutputTime <= 10000000 Then
            cmbOut2Time.SelectedIndex = 6
        ElseIf Settings.OutputTime <= 15000000 Then
            cmbOut2Time.SelectedIndex = 7
        ElseIf Settings.OutputTime <= 30000000 Then
            cmbOut2Time.SelectedIndex = 8
        ElseIf Settings.OutputTime <= 60000000 Then
            cmbOut2Time.SelectedIndex = 9
        ElseIf Settings.OutputTime <= 120000000 Then
            cmbOut2Time.SelectedIndex = 10
        ElseIf Settings.OutputTime <= 300000000 Then
            cmbOut2Time.SelectedIndex = 11
        ElseIf Settings.OutputTime <= 600000000 Then
            cmbOut2Time.SelectedIndex = 12
        ElseIf Settings.OutputTime <= 900000000 Then
            cmbOut2Time.SelectedIndex = 13
        ElseIf Settings.OutputTime <= 1800000000 Then
            cmbOut2Time.SelectedIndex = 14
        Else
            cmbOut2Time.SelectedIndex = 15
        End If
        ' Item i is checked when bit i of OutputMask is set, so a mask of 5 checks items 0 and 2.
        ' Bits beyond the item count are ignored.
        For i = 0 To clbOut2Sensor.Items.Count - 1
            clbOut2Sensor.SetItemChecked(i, (Settings.OutputMask And (2 ^ i)) <> 0)
        Next
    End Sub

    'frmLed *********************************************************************************************************

    Private Sub MakeMenuLed()
        Dim i As Integer

        ' The twelve group items mirror bits 0-11 of OutputGroup, and the four sensor items mirror
        ' bits 0-3 of OutputMask. Both lists must hold at least that many items, or SetItemChecked
        ' throws.
        For i = 0 To 11
            clbLedGroup.SetItemChecked(i, (Settings.OutputGroup And (2 ^ i)) <> 0)
        Next
        For i = 0 To 3
            clbLedSensor.SetItemChecked(i, (Settings.OutputMask And (2 ^ i)) <> 0)
        Next
    End Sub

    'frmGsm *********************************************************************************************************

    Private Sub MakeMenuSecurityGsm()
        ' Byte 102 of GsmSettings holds the security flag bits that SaveGsmSecuruty builds. They
        ' go into element 1, and element 0 is cleared.
        SecuritySettings1(1) = GsmSettings(102)
        SecuritySettings1(0) = 0
    End Sub

    ''' <summary>
    ''' Builds a copy of GsmSettings with the password at 80-95, the reversed device address at
    ''' 96-101 and flag bits at 102 (bit 0 for password, bit 1 for address), then writes it. The
    ''' result is WriteSettingsGsm's, so False means GsmSettings was left unchanged.
    ''' </summary>
    Private Function SaveGsmSecuruty() As Boolean
        Dim i As Integer, data(256) As Byte

        ' Working on a copy keeps GsmSettings unchanged until WriteSettingsGsm finishes every
        ' write.
        Array.Copy(GsmSettings, data, 256)

        ' The flags are rebuilt from the checkboxes, so any other bits previously set at 102 are
        ' dropped.
        data(102) = 0
        If chkSecurityPswd.Checked Then
            For i = 0 To txtSecuriryPswd.Text.Length - 1
                data(i + 80) = Asc(txtSecuriryPswd.Text.Substring(i, 1))
            Next
            If i < 17 Then data(i + 80) = 0
            data(102) = data(102) Or &H1
        Else
            For i = 0 To 15
                data(i + 80) = 0
            Next
        End If
        If chkSecurityMac.Checked Then
            ' MyAddr is read as twelve hex digits in pairs and stored last pair first. For
            ' "0123456789AB", byte 96 gets &HAB and byte 101 gets &H01. A MyAddr shorter than
            ' twelve characters makes Substring throw.
            data(96) = Val("&h" & MyAddr.Substring(10, 2))
            data(97) = Val("&h" & MyAddr.Substring(8, 2))
            data(98) = Val("&h" & MyAddr.Substring(6, 2))
            data(99) = Val("&h" & MyAddr.Substring(4, 2))
            data(100) = Val("&h" & MyAddr.Substring(2, 2))
            data(101) = Val("&h" & MyAddr.Substring(0, 2))
            data(102) = data(102) Or &H2
        Else
            ' With the address box unchecked, the six address bytes are zeroed and bit 1 stays
            ' clear.
            data(96) = 0
            data(97) = 0
            data(98) = 0
            data(99) = 0
            data(100) = 0
            data(101) = 0
        End If

        Return WriteSettingsGsm(data)
    End Function

    ''' <summary>
    ''' Shows the PIN as four characters from bytes 0-3. The name is read from byte 48 for up to 16
    ''' characters, stopping at the first zero byte.
    ''' </summary>
    Private Sub MakeMenuGsm()
        Dim i As Integer

        If Lang = "PL" Then
            lblGsmName.Text = "Nazwa urządzenia:"
            lblGsmPin.Text = "Kod PIN dla karty SIM:"
            chkGsmRoaming.Text = "Zezwalaj na roaming"
            btnWriteGsm.Text = "Zapisz"
        Else
            lblGsmName.Text = "Device name:"
            lblGsmPin.Text = "SIM card PIN code:"
            chkGsmRoaming.Text = "Roaming enable"
            btnWriteGsm.Text = "Write"
        End If

        txtGsmPin.Text = Chr(GsmSettings(0)) & Chr(GsmSettings(1)) & Chr(GsmSettings(2)) & Chr(GsmSettings(3))
        txtGsmName.Text = ""
        For i = 0 To 15
            If GsmSettings(48 + i) = 0 Then Exit For
            txtGsmName.Text = txtGsmName.Text & Chr(GsmSettings(48 + i))
        Next
        ' Roaming is kept in byte 156, the same byte btnWriteGsm_Click sets to 0 or 1.
        If GsmSettings(156) And True Then
            chkGsmRoaming.Checked = True
        Else
            chkGsmRoaming.Checked = False
        End If
    End Sub

    Private Sub btnWriteGsm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteGsm.Click
        Dim i As Integer, b(255) As Byte

        ' The PIN length is checked before login, so a bad PIN never brings up the login prompt.
        If txtGsmPin.Text.Length <> 4 Then
            MsgBox("Kod PIN musi się składać z czterech znaków !", MsgBoxStyle.Exclamation, "")
            Return
        End If

        If MyLogin() = False Then Return

        ' Only the PIN, the name and byte 156 change; every other byte is carried over from the
        ' cached block.
        Array.Copy(GsmSettings, b, 256)
        For i = 0 To 3
            b(i) = Asc(txtGsmPin.Text.Substring(i, 1))
        Next
        For i = 0 To txtGsmName.Text.Length - 1
            b(i + 48) = Asc(txtGsmName.Text.Substring(i, 1))
        Next
        ' A 16-character name fills bytes 48-63 with no terminator. A shorter name gets a zero
        ' right after it, which is where MakeMenuGsm stops reading.
        If i < 16 Then
            b(i + 48) = 0
        End If
        b(156) = 0
        If chkGsmRoaming.Checked Then b(156) = b(156) Or 1
        WriteSettingsGsm(b)
    End Sub

    ''' <summary>
    ''' Reads the user name (104), password (120) and APN (136) up to the first zero byte, limited
    ''' to 15, 15 and 20 characters.
    ''' </summary>
    Private Sub MakeMenuGprs()
        Dim i As Integer

        If Lang = "PL" Then
            lblGprsApn.Text = "Nazwa Apn:"
            lblGprsUser.Text = "Użytkownik:"
            lblGprsPswd.Text = "Hasło:"
            btnWriteGprs.Text = "Zapisz"
        Else
            lblGprsApn.Text = "APN name:"
            lblGprsUser.Text = "Username:"
            lblGprsPswd.Text = "Password:"
            btnWriteGprs.Text = "Write"
        End If

        txtGsmPin.Text = Chr(GsmSettings(0)) & Chr(GsmSettings(1)) & Chr(GsmSettings(2)) & Chr(GsmSettings(3))

        txtGprsUser.Text = ""
        For i = 0 To 14
            If GsmSettings(104 + i) = 0 Then Exit For
            txtGprsUser.Text = txtGprsUser.Text & Chr(GsmSettings(104 + i))
        Next

        txtGprsPswd.Text = ""
        For i = 0 To 14
            If GsmSettings(120 + i) = 0 Then Exit For
            txtGprsPswd.Text = txtGprsPswd.Text & Chr(GsmSettings(120 + i))
        Next

        txtGprsApn.Text = ""
        For i = 0 To 19
            If GsmSettings(136 + i) = 0 Then Exit For
            txtGprsApn.Text = txtGprsApn.Text & Chr(GsmSettings(136 + i))
        Next
    End Sub

    ''' <summary>
    ''' Copies each field into its slot and sets f when any character code is 32 or lower, such as a
    ''' space or control character. The user can then cancel before being asked to log in.
    ''' </summary>
    Private Sub btnWriteGprs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteGprs.Click
        Dim i As Integer, b(255) As Byte, f As Boolean

        Array.Copy(GsmSettings, b, 256)
        For i = 0 To txtGprsUser.Text.Length - 1
            b(i + 104) = Asc(txtGprsUser.Text.Substring(i, 1))
            If b(i + 104) <= 32 Then f = True
        Next
        ' The zero after each string marks its end for MakeMenuGprs.
        b(i + 104) = 0
        For i = 0 To txtGprsPswd.Text.Length - 1
            b(i + 120) = Asc(txtGprsPswd.Text.Substring(i, 1))
            If b(i + 120) <= 32 Then f = True
        Next
        b(i + 120) = 0
        For i = 0 To txtGprsApn.Text.Length - 1
            b(i + 136) = Asc(txtGprsApn.Text.Substring(i, 1))
            If b(i + 136) <= 32 Then f = True
        Next
        ' A 20-character APN fills its field; the roaming flag follows at 156.
        If i < 20 Then b(i + 136) = 0

        ' Only a No answer stops the write; Yes goes on to the login.
        If f = True Then
            If MsgBox("Wprowadzone dane zawierają nietypowe znaki. Czy mimo tego chcesz kontynuować ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question) = MsgBoxResult.No Then Return
        End If

        If MyLogin() = False Then Return

        WriteSettingsGsm(b)
    End Sub

    ''' <summary>
    ''' Byte 12 packs four flags: bits 0 and 1 pick the two notify modes, bit 2 is alarm-on and bit
    ''' 3 is alarm-off. Byte 13 holds the test interval, with 0 meaning off.
    ''' </summary>
    Private Sub MakeMenuSms()
        Dim i As Integer

        If Lang = "PL" Then
            lblSmsNumber1.Text = "Numer:"
            lblSmsNumber2.Text = "Numer:"
            chkSmsAlarmOn.Text = "Powiadamiaj gdy alarm się pojawił"
            chkSmsAlarmOff.Text = "Powiadamiaj gdy alarm zaniknął"
            chkSmsTest.Text = "Testowe powiadomienie co:"
            btnSmsWrite.Text = "Zapisz"
        Else
            lblSmsNumber1.Text = "Number:"
            lblSmsNumber2.Text = "Number:"
            chkSmsAlarmOn.Text = "Notify when the alert appeared"
            chkSmsAlarmOff.Text = "Notify when an alert disappeared"
            chkSmsTest.Text = "Test notification every:"
            btnSmsWrite.Text = "Write"
        End If

        If GsmSettings(12) And 1 Then
            cmbSmsNotify1.SelectedIndex = 1
        Else
            cmbSmsNotify1.SelectedIndex = 0
        End If

        If GsmSettings(12) And 2 Then
            cmbSmsNotify2.SelectedIndex = 1
        Else
            cmbSmsNotify2.SelectedIndex = 0
        End If

        If GsmSettings(12) And 4 Then
            chkSmsAlarmOn.Checked = True
        Else
            chkSmsAlarmOn.Checked = False
        End If

        If GsmSettings(12) And 8 Then
            chkSmsAlarmOff.Checked = True
        Else
            chkSmsAlarmOff.Checked = False
        End If

        If GsmSettings(13) > 0 Then
            chkSmsTest.Checked = True
        Else
            chkSmsTest.Checked = False
        End If

        If GsmSettings(13) = 0 Then
            cmbSmsTest.Enabled = False
        Else
            cmbSmsTest.Enabled = True
            ' Stored intervals round up to the presets 6, 12, 24, 72 or 168 that btnSmsWrite_Click
            ' writes. For example, 10 shows as index 1 (12), and anything above 72 shows as the
            ' last entry.
            If GsmSettings(13) <= 6 Then
                cmbSmsTest.SelectedIndex = 0
            ElseIf GsmSettings(13) <= 12 Then
                cmbSmsTest.SelectedIndex = 1
            ElseIf GsmSettings(13) <= 24 Then
                cmbSmsTest.SelectedIndex = 2
            ElseIf GsmSettings(13) <= 72 Then
                cmbSmsTest.SelectedIndex = 3
            Else
                cmbSmsTest.SelectedIndex = 4
            End If
        End If

        txtSmsNumber1.Text = ""
        ' Each number field is 16 bytes (16-31 and 32-47), read up to its first zero.
        For i = 16 To 31
            If GsmSettings(i) = 0 Then Exit For
            txtSmsNumber1.Text = txtSmsNumber1.Text & Chr(GsmSettings(i))
        Next
        txtSmsNumber2.Text = ""
        For i = 32 To 47
            If GsmSettings(i) = 0 Then Exit For
            txtSmsNumber2.Text = txtSmsNumber2.Text & Chr(GsmSettings(i))
        Next
    End Sub

    Private Sub btnSmsWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSmsWrite.Click
        Dim i As Integer, b(255) As Byte

        If MyLogin() = False Then Return

        Array.Copy(GsmSettings, b, 256)
        ' The upper four bits of byte 12 are kept as they were; only the four flags shown on this
        ' page are rebuilt.
        b(12) = b(12) And &HF0
        If cmbSmsNotify1.SelectedIndex > 0 Then b(12) = b(12) Or 1
        If cmbSmsNotify2.SelectedIndex > 0 Then b(12) = b(12) Or 2
        If chkSmsAlarmOn.Checked Then b(12) = b(12) Or 4
        If chkSmsAlarmOff.Checked Then b(12) = b(12) Or 8
        ' Index to interval is the inverse of MakeMenuSms's buckets, so saving an unchanged page
        ' writes back the preset the stored value was rounded to.
        If chkSmsTest.Checked Then
            Select Case cmbSmsTest.SelectedIndex
                Case 0
                    b(13) = 6
                Case 1
                    b(13) = 12
                Case 2
                    b(13) = 24
                Case 3
                    b(13) = 72
                Case Else
                    b(13) = 168
            End Select
        Else
            b(13) = 0
        End If
        b(i + 16) = 0
        For i = 0 To txtSmsNumber1.Text.Length - 1
            b(i + 16) = Asc(txtSmsNumber1.Text.Substring(i, 1))
        Next
        ' A 16-character number fills its field without a terminator.
        If i < 16 Then b(i + 16) = 0
        b(32) = 0
        For i = 0 To txtSmsNumber2.Text.Length - 1
            b(i + 32) = Asc(txtSmsNumber2.Text.Substring(i, 1))
        Next
        If i < 16 Then b(i + 32) = 0
        WriteSettingsGsm(b)
    End Sub

    ''' <summary>
    ''' Bits 0 and 1 of byte 157 are the alarm-on and alarm-off triggers. Bytes 158-159 hold the
    ''' test timer as a 16-bit value, with 0 meaning off. The URL runs from 160 to the first zero
    ''' byte or the end of the block.
    ''' </summary>
    Private Sub MakeMenuHttp()
        Dim i As Integer, j As UInt16

        If Lang = "PL" Then
            lblHttpUrl.Text = "Adres URL skryptu PHP:"
            chkHttpAlarmOn.Text = "Wywołuj skrypt gdy alarm się pojawił"
            chkHttpAlarmOff.Text = "Wywołuj skrypt gdy alarm zaniknął"
            chkHttpTest.Text = "Wywołuj skrypt co:"
            btnWriteHttp.Text = "Zapisz"
        Else
            lblHttpUrl.Text = "PHP script URL:"
            chkHttpAlarmOn.Text = "Call the script when the alert appeared"
            chkHttpAlarmOff.Text = "Call the script when the alert disappeared"
            chkHttpTest.Text = "Call the script every:"
            btnWriteHttp.Text = "Write"
        End If
        If GsmSettings(157) And 1 Then
            chkHttpAlarmOn.Checked = True
        Else
            chkHttpAlarmOn.Checked = False
        End If

        If GsmSettings(157) And 2 Then
            chkHttpAlarmOff.Checked = True
        Else
            chkHttpAlarmOff.Checked = False
        End If

        'http test timer
        j = BitConverter.ToUInt16(GsmSettings, 158)
        ' The timer rounds up to the next of eleven presets, matching the values
        ' btnWriteHttp_Click writes. For example, 500 is above 360 and at most 720, giving index
        ' 7.
        If j <= 3 Then
            cmbHttpTest.SelectedIndex = 0
        ElseIf j <= 6 Then
            cmbHttpTest.SelectedIndex = 1
        ElseIf j <= 12 Then
            cmbHttpTest.SelectedIndex = 2
        ElseIf j <= 30 Then
            cmbHttpTest.SelectedIndex = 3
        ElseIf j <= 60 Then
            cmbHttpTest.SelectedIndex = 4
        ElseIf j <= 180 Then
            cmbHttpTest.SelectedIndex = 5
        ElseIf j <= 360 Then
            cmbHttpTest.SelectedIndex = 6
        ElseIf j <= 720 Then
            cmbHttpTest.SelectedIndex = 7
        ElseIf j <= 2160 Then
            cmbHttpTest.SelectedIndex = 8
        ElseIf j <= 4320 Then
            cmbHttpTest.SelectedIndex = 9
        Else
            cmbHttpTest.SelectedIndex = 10
        End If

        ' A zero timer still selects index 0 above, but the box is unticked and the combo
        ' disabled.
        If j = 0 Then
            chkHttpTest.Checked = False
            cmbHttpTest.Enabled = False
        Else
            chkHttpTest.Checked = True
            cmbHttpTest.Enabled = True
        End If

        txtHttpUrl.Text = ""
        For i = 160 To 255
            If GsmSettings(i) = 0 Then Exit For
            txtHttpUrl.Text = txtHttpUrl.Text & Chr(GsmSettings(i))
        Next
    End Sub

    Private Sub btnWriteHttp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteHttp.Click
        Dim i As Integer, b(255) As Byte

        ' Only 96 bytes remain after offset 160 in the 256-byte block, so longer URLs are refused
        ' before login.
        If txtHttpUrl.Text.Length > 96 Then
            MsgBox("Adres URL jest zbyt długi !", MsgBoxStyle.Exclamation, "")
            Return
        End If

        If MyLogin() = False Then Return

        Array.Copy(GsmSettings, b, 256)

        b(157) = 0
        If chkHttpAlarmOn.Checked Then b(157) = b(157) Or 1
        If chkHttpAlarmOff.Checked Then b(157) = b(157) Or 2

        If chkHttpTest.Checked = False Then
            b(158) = 0
            b(159) = 0
        Else
            ' Each preset is split into a low byte at 158 and a high byte at 159, the order
            ' BitConverter.ToUInt16 reads back on a little-endian machine. Index 6 is 104 + 1*256
            ' = 360, index 8 is 112 + 8*256 = 2160 and index 10 is 192 + 33*256 = 8640.
            Select Case cmbHttpTest.SelectedIndex
                Case 0
                    b(158) = 3
                    b(159) = 0
                Case 1
                    b(158) = 6
                    b(159) = 0
                Case 2
                    b(158) = 12
                    b(159) = 0
                Case 3
                    b(158) = 30
                    b(159) = 0
                Case 4
                    b(158) = 60
                    b(159) = 0
                Case 5
                    b(158) = 180
                    b(159) = 0
                Case 6
                    b(158) = 104
                    b(159) = 1
                Case 7
                    b(158) = 208
                    b(159) = 2
                Case 8
                    b(158) = 112
                    b(159) = 8
                Case 9
                    b(158) = 224
                    b(159) = 16
                Case 10
                    b(158) = 192
                    b(159) = 33
            End Select
        End If

        For i = 0 To txtHttpUrl.Text.Length - 1
            b(i + 160) = Asc(txtHttpUrl.Text.Substring(i, 1))
        Next
        ' A 96-character URL reaches byte 255 with no room for a terminator. MakeMenuHttp still
        ' reads it correctly, because its loop stops at the end of the block.
        If i < 96 Then
            b(i + 160) = 0
        End If
        WriteSettingsGsm(b)
    End Sub

    ''' <summary>
    ''' Sends the 256-byte block d to the device in four phases and returns True only when every
    ''' write is acknowledged. On any failure it disconnects, reports write_error and returns False,
    ''' leaving GsmSettings untouched. d must hold at least 256 bytes, since the frames read up to
    ''' index 255.
    ''' </summary>
    Public Function WriteSettingsGsm(ByVal d() As Byte) As Boolean
        Dim s As String, i As Integer, j As Integer, handle As UInt16, b() As Byte

        ' A negative lookup result aborts the write. On success, the handle is taken from
        ' CharacteristicHandle right after each lookup.
        If ReadByUuid("2A07", 1, &HFFFF) < 0 Then
            MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
            Return False
        End If
        handle = CharacteristicHandle
        b = {7, 0}
        ' This first write must return exactly 1; the later writes only need a result of at least
        ' 1.
        If WriteAck(handle, b, 3000) <> 1 Then
            MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
            Return False
        End If

        If ReadByUuid("C47F18CD8F71452EBCE5893097437909", 1, &HFFFF) < 0 Then
            MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
            Return False
        End If
        handle = CharacteristicHandle
        ' A fixed opening command is sent on the second characteristic before the data frames.
        b = {&H38, &H31, &H30, &H30, &H30, &H30, &HD, &HA}
        If WriteAck(handle, b, 3000) < 1 Then
            MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
            Return False
        End If

        ' Each 20-byte data frame has a fixed two-byte prefix at 0-1 and a fixed two-byte ending
        ' at 18-19, leaving 16 bytes between for the payload.
        ReDim b(19)
        b(0) = &H38
        b(1) = &H33
        b(18) = &HD
        b(19) = &HA
        ' 32 frames of 8 bytes cover the whole block: frame j carries d(8j) through d(8j+7). Each
        ' byte is sent as two uppercase hex digit characters, so a byte of 10 becomes the
        ' characters "0" and "A".
        For j = 0 To 31
            For i = 0 To 7
                s = d(i + 8 * j).ToString("X2")
                Debug.Print(s)
                b(2 + 2 * i) = Asc(s.Substring(0, 1))
                b(3 + 2 * i) = Asc(s.Substring(1, 1))
            Next
            If WriteAck(handle, b, 3000) < 1 Then
                MyDisconnect()
                MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
                Return False
            End If
        Next

        ' A closing frame is sent after all 32 data frames.
        ReDim b(3)
        b(0) = &H38
        b(1) = &H34
        b(2) = &HD
        b(3) = &HA
        If WriteAck(handle, b, 3000) < 1 Then
            MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
            Return False
        End If
        ' The cache is updated only after the closing frame is acknowledged, so GsmSettings
        ' matches what was written.
        Array.Copy(d, GsmSettings, 256)
        ' Success also disconnects, so every call ends disconnected.
        MyDisconnect()
        Return True
    End Function

End Class
