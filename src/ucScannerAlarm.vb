''' <summary>
''' Edits a device's alarm-output settings: which groups (A–K) or which single port the alarm goes
''' to, which sensor sources raise it, a signature-time flag and, depending on device family, either
''' a second required alarm source or a scan range, a passive flag and a password. Setting Language
''' fills the labels and item lists and then calls GetSettings, so the lists exist before any index
''' or check is set. GetSettings loads values from Settings or the GsmSettings buffer and keeps the
''' 16-bit group word in the group field, which ShowAlarms reads whenever the radio buttons change.
''' btnWrite_Click rebuilds the same bit layout from the controls and sends it either as
''' acknowledged characteristic writes or as a patched copy of GsmSettings.
''' </summary>
Public Class ucScannerAlarm
    ''' <summary>
    ''' Loaded group word: bits 0–10 are groups A–K, bit 11 selects port mode, and in port mode the
    ''' low 11 bits hold the port number. Only GetSettings sets it, so toggling the radio buttons
    ''' shows loaded values, not unsaved edits.
    ''' </summary>
    Private group As UShort

    Public WriteOnly Property Language As String
        Set(ByVal value As String)
            ' Entry order is the bit layout: clbSensor item i maps to mask bit i and the
            ' cmbAndAlarm index to the four-bit field, so reordering entries changes what is
            ' stored. Any other code leaves the lists as they were but still reloads the settings.
            Select Case value
                Case "PL"
                    rbGroup.Text = "z grupy:"
                    rbPort.Text = "z portu:"
                    clbSensor.Items.Clear()
                    clbSensor.Items.Add("z czujnika ruchu")
                    clbSensor.Items.Add("z czujnika położenia")
                    clbSensor.Items.Add("z czujnika temperatury")
                    clbSensor.Items.Add("z czujnika wilgotności")
                    clbSensor.Items.Add("z czujnika Halla/wejścia")
                    clbSensor.Items.Add("z czujnika spoczynku")
                    clbSensor.Items.Add("z timera")
                    clbSensor.Items.Add("z czujnika zmiany poł.")
                    clbSensor.Items.Add("z magnetometru")
                    clbSensor.Items.Add("z czujnika ruchu i pojazdu")
                    cmbAndAlarm.Items.Clear()
                    cmbAndAlarm.Items.Add("-")
                    cmbAndAlarm.Items.Add("z czujnika ruchu")
                    cmbAndAlarm.Items.Add("z czujnika położenia")
                    cmbAndAlarm.Items.Add("z czujnika temperatury")
                    cmbAndAlarm.Items.Add("z czujnika wilgotności")
                    cmbAndAlarm.Items.Add("z czujnika Halla/wejścia")
                    cmbAndAlarm.Items.Add("z czujnika spoczynku")
                    cmbAndAlarm.Items.Add("z timera")
                    cmbAndAlarm.Items.Add("z czujnika zmiany poł.")
                    cmbAndAlarm.Items.Add("z magnetometru")
                    lblAndAlarm.Text = "i jednocześnie alarm z:"
                    lblRange.Text = "Zasięg skanowania:"
                    chkPassive.Text = "Skanowanie pasywne"
                    chkSign.Text = "Sprawdzaj czas w cyfrowym podpisie"
                    lblPswd.Text = "Hasło podpisu:"
                    btnWrite.Text = "Zapisz"
                Case "EN"
                    rbGroup.Text = "from group:"
                    rbPort.Text = "from port:"
                    clbSensor.Items.Clear()
                    clbSensor.Items.Add("move sensor")
                    clbSensor.Items.Add("proximity sensor")
                    clbSensor.Items.Add("temperature sensor")
                    clbSensor.Items.Add("humidity sensor")
                    clbSensor.Items.Add("Hall sensor/input")
                    clbSensor.Items.Add("sleep sensor")
                    clbSensor.Items.Add("timer")
                    clbSensor.Items.Add("rest position difference")
                    clbSensor.Items.Add("magnetometer")
                    clbSensor.Items.Add("move & vehicle sensor")
                    cmbAndAlarm.Items.Clear()
                    cmbAndAlarm.Items.Add("-")
                    cmbAndAlarm.Items.Add("move sensor")
                    cmbAndAlarm.Items.Add("proximity sensor")
                    cmbAndAlarm.Items.Add("temperature sensor")
                    cmbAndAlarm.Items.Add("humidity sensor")
                    cmbAndAlarm.Items.Add("Hall sensor/input")
                    cmbAndAlarm.Items.Add("sleep sensor")
                    cmbAndAlarm.Items.Add("timer")
                    cmbAndAlarm.Items.Add("rest position difference")
                    cmbAndAlarm.Items.Add("magnetometer")
                    lblAndAlarm.Text = "and alarm from:"
                    lblRange.Text = "Scan range:"
                    chkPassive.Text = "Passive scanning"
                    chkSign.Text = "Check time at digital signature"
                    lblPswd.Text = "Password:"
                    btnWrite.Text = "Write"
            End Select
            GetSettings()
        End Set
    End Property

    Private Sub GetSettings()
        Dim mask As UShort
        Dim i As Integer
        ' The mask keeps the high byte and bit 3 of the manufacturer word; for any value other
        ' than the two matched here the controls keep their contents and only the group/port
        ' display below runs.
        If (CurrDevice.Manuf And &HFF08) = &HB300 Then
            group = Settings.OutputGroup
            chkSign.Checked = Settings.OutputSign
            For i = 0 To clbSensor.Items.Count - 1
                ' Item i is checked when bit i of the mask is set, e.g. a mask of &H0201 checks
                ' items 0 and 9.
                clbSensor.SetItemChecked(i, (Settings.OutputMask And (2 ^ i)) <> 0)
            Next
            ' Bits 12–15 of the group word pick the second alarm source; &H3000 selects index 3,
            ' and 0 selects "-".
            cmbAndAlarm.SelectedIndex = Settings.OutputGroup >> 12
            txtAlarmPswd.Enabled = False
            lblRange.Visible = False
            cmbRange.Visible = False
            lblAndAlarm.Visible = True
            cmbAndAlarm.Visible = True
            chkPassive.Visible = False
        ElseIf (CurrDevice.Manuf And &HFF08) = &HB700 Then
            ' Bytes 8–11 hold the group word and the sensor mask as two 16-bit values in the
            ' machine's byte order, low byte first on little-endian machines, matching how
            ' btnWrite_Click stores them.
            group = BitConverter.ToUInt16(GsmSettings, 8)
            mask = BitConverter.ToUInt16(GsmSettings, 10)
            For i = 0 To clbSensor.Items.Count - 1
                clbSensor.SetItemChecked(i, (mask And (2 ^ i)) <> 0)
            Next
            ' Bit 7 of byte 12 is the signature-time flag; btnWrite_Click clears and sets only
            ' that bit.
            If (GsmSettings(12) And &H80) <> 0 Then
                chkSign.Checked = True
            Else
                chkSign.Checked = False
            End If
            ' The thresholds equal the values btnWrite_Click writes, so a stored 181 reads back as
            ' index 3 and round-trips unchanged; an in-between value such as 175 goes to index 3
            ' as well, and anything above 193 gives index 0.
            If GsmSettings(14) <= 128 Then
                cmbRange.SelectedIndex = 6
            ElseIf GsmSettings(14) <= 167 Then
                cmbRange.SelectedIndex = 5
            ElseIf GsmSettings(14) <= 173 Then
                cmbRange.SelectedIndex = 4
            ElseIf GsmSettings(14) <= 181 Then
                cmbRange.SelectedIndex = 3
            ElseIf GsmSettings(14) <= 187 Then
                cmbRange.SelectedIndex = 2
            ElseIf GsmSettings(14) <= 193 Then
                cmbRange.SelectedIndex = 1
            Else
                cmbRange.SelectedIndex = 0
            End If
            txtAlarmPswd.Enabled = True
            txtAlarmPswd.Text = ""
            ' The password is read from bytes 64–79, one byte per character, until a zero byte, so
            ' a full field with no zero yields 16 characters.
            For i = 64 To 79
                If GsmSettings(i) = 0 Then Exit For
                txtAlarmPswd.Text &= Chr(GsmSettings(i))
            Next i
            lblRange.Visible = True
            cmbRange.Visible = True
            lblAndAlarm.Visible = False
            cmbAndAlarm.Visible = False
            chkPassive.Visible = True
            ' Bit 0 of byte 15 is the passive-scan flag.
            chkPassive.Checked = (GsmSettings(15) And &H1) <> 0
        End If
        ' The radio handlers run on both checking and unchecking, and none fires when the state
        ' does not change, so ShowAlarms is called explicitly to leave the controls matching the
        ' loaded mode.
        If (group And &H800) <> 0 Then
            rbPort.Checked = True
            ShowAlarms(True)
        Else
            rbGroup.Checked = True
            ShowAlarms(False)
        End If
    End Sub

    ''' <summary>
    ''' Port mode disables and clears the eleven group boxes and shows the low 11 bits of group as
    ''' the port; group mode enables them, sets each from its bit (A = bit 0 through K = bit 10) and
    ''' empties the port field.
    ''' </summary>
    Private Sub ShowAlarms(ByVal PortMode As Boolean)
        If PortMode Then
            chkGroupA.Enabled = False
            chkGroupB.Enabled = False
            chkGroupC.Enabled = False
            chkGroupD.Enabled = False
            chkGroupE.Enabled = False
            chkGroupF.Enabled = False
            chkGroupG.Enabled = False
            chkGroupH.Enabled = False
            chkGroupI.Enabled = False
            chkGroupJ.Enabled = False
            chkGroupK.Enabled = False
            chkGroupA.Checked = False
            chkGroupB.Checked = False
            chkGroupC.Checked = False
            chkGroupD.Checked = False
            chkGroupE.Checked = False
            chkGroupF.Checked = False
            chkGroupG.Checked = False
            chkGroupH.Checked = False
            chkGroupI.Checked = False
            chkGroupJ.Checked = False
            chkGroupK.Checked = False
            txtPort.Enabled = True
            ' E.g. a group word of &H0BE8 has bit 11 set and shows port 1000.
            txtPort.Text = group And &H7FF
        Else
            chkGroupA.Enabled = True
            chkGroupB.Enabled = True
            chkGroupC.Enabled = True
            chkGroupD.Enabled = True
            chkGroupE.Enabled = True
            chkGroupF.Enabled = True
            chkGroupG.Enabled = True
            chkGroupH.Enabled = True
            chkGroupI.Enabled = True
            chkGroupJ.Enabled = True
            chkGroupK.Enabled = True
            chkGroupA.Checked = (group And &H1) <> 0
            chkGroupB.Checked = (group And &H2) <> 0
            chkGroupC.Checked = (group And &H4) <> 0
            chkGroupD.Checked = (group And &H8) <> 0
            chkGroupE.Checked = (group And &H10) <> 0
            chkGroupF.Checked = (group And &H20) <> 0
            chkGroupG.Checked = (group And &H40) <> 0
            chkGroupH.Checked = (group And &H80) <> 0
            chkGroupI.Checked = (group And &H100) <> 0
            chkGroupJ.Checked = (group And &H200) <> 0
            chkGroupK.Checked = (group And &H400) <> 0
            txtPort.Enabled = False
            txtPort.Text = ""
        End If
    End Sub

    Private Sub rbGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbGroup.CheckedChanged
        ShowAlarms(False)
    End Sub

    Private Sub rbPort_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPort.CheckedChanged
        ShowAlarms(True)
    End Sub

    Private Sub txtPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPort.KeyPress
        ' Only Enter (13), Backspace (8) and characters IsNumeric accepts reach the box; any other
        ' key is dropped by setting Handled.
        If Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Not IsNumeric(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        ' data holds the group word as two bytes, low then high, and starts as zeros, so with
        ' neither radio button checked both bytes stay 0.
        Dim data(1), data_gsm() As Byte
        Dim i As Integer
        Dim start, port As UShort
        Dim btn() As Byte
        If rbGroup.Checked Then
            If chkGroupA.Checked Then data(0) = data(0) Or 1
            If chkGroupB.Checked Then data(0) = data(0) Or 2
            If chkGroupC.Checked Then data(0) = data(0) Or 4
            If chkGroupD.Checked Then data(0) = data(0) Or 8
            If chkGroupE.Checked Then data(0) = data(0) Or 16
            If chkGroupF.Checked Then data(0) = data(0) Or 32
            If chkGroupG.Checked Then data(0) = data(0) Or 64
            If chkGroupH.Checked Then data(0) = data(0) Or 128
            If chkGroupI.Checked Then data(1) = data(1) Or 1
            If chkGroupJ.Checked Then data(1) = data(1) Or 2
            If chkGroupK.Checked Then data(1) = data(1) Or 4
        End If
        If rbPort.Checked Then
            ' The port number goes into the low 11 bits and &H8 in the high byte sets bit 11 for
            ' port mode; port 1000 = &H3E8 gives data(0) = &HE8 and data(1) = &H03 Or &H08 = &H0B.
            data(0) = Val(txtPort.Text) And &HFF
            data(1) = (Val(txtPort.Text) And &H7FF) >> 8
            data(1) = data(1) Or &H8
        End If
        If (CurrDevice.Manuf And &HFF08) = &HB300 Then
            If Not frmDevice.MyLogin Then Exit Sub
            ' Both characteristic handles are looked up before any write; a negative result jumps
            ' to ErrAlarm, which also disconnects.
            If ReadByUuid("56D9E5C2A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then GoTo ErrAlarm
            start = CharacteristicHandle
            If ReadByUuid("56D9E5C1A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then GoTo ErrAlarm
            port = CharacteristicHandle
            frmDevice.ShowPiercent(30)
            ' Each setting is written as a pair: a two-byte code to the start handle, then the
            ' value to the port handle. Every write must return 1, or the sequence stops at
            ' ErrAlarm with the earlier pairs already written.
            If WriteAck(start, New Byte() {3, 0}, 3000) <> 1 Then GoTo ErrAlarm
            ' The second-source index is shifted into the high nibble of the high byte, i.e. bits
            ' 12–15 of the word GetSettings reads back with >> 12; index 3 adds &H30.
            If WriteAck(port, New Byte() {data(0), data(1) Or (cmbAndAlarm.SelectedIndex << 4)}, 3000) <> 1 Then GoTo ErrAlarm
            frmDevice.ShowPiercent(60)
            If WriteAck(start, New Byte() {35, 0}, 3000) <> 1 Then GoTo ErrAlarm
            btn = New Byte() {0, 0}
            ' Items 0–7 fill the first byte and items from 8 on fill the second at bit i - 8; with
            ' ten items, checking item 9 gives btn(1) = 2.
            For i = 0 To 7
                If clbSensor.GetItemCheckState(i) = CheckState.Checked Then btn(0) = btn(0) Or (2 ^ i)
            Next
            For i = 8 To clbSensor.Items.Count - 1
                If clbSensor.GetItemCheckState(i) = CheckState.Checked Then btn(1) = btn(1) Or (2 ^ (i - 8))
            Next
            If WriteAck(port, btn, 3000) <> 1 Then GoTo ErrAlarm
            frmDevice.ShowPiercent(80)
            If WriteAck(start, New Byte() {23, 0}, 3000) <> 1 Then GoTo ErrAlarm
            ' btn is reused as the value buffer for the last pair; its second byte is cleared and
            ' the first carries 3 or 4 depending on chkSign.
            btn(1) = 0
            If chkSign.Checked Then btn(0) = 3 Else btn(0) = 4
            If WriteAck(port, btn, 3000) <> 1 Then GoTo ErrAlarm
            frmDevice.MyDisconnect()
            Exit Sub
' Reached only by GoTo; the success path exits above it, so the error message shows only on
' failure.
ErrAlarm:   frmDevice.MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
        ElseIf (CurrDevice.Manuf And &HFF08) = &HB700 Then
            ' Works on a 256-byte copy, so bytes this control does not edit go out unchanged and
            ' GsmSettings itself is not modified here; the copy is made only after login succeeds.
            ReDim data_gsm(255)
            If Not frmDevice.MyLogin Then Exit Sub
            Array.Copy(GsmSettings, data_gsm, 256)
            data_gsm(8) = data(0)
            data_gsm(9) = data(1)
            data_gsm(10) = 0
            For i = 0 To 7
                If clbSensor.GetItemCheckState(i) = CheckState.Checked Then data_gsm(10) = data_gsm(10) Or (2 ^ i)
            Next
            data_gsm(11) = 0
            ' The loop bound is the count of items past the eighth, so with ten items bits 0 and 1
            ' of byte 11 come from items 8 and 9.
            For i = 0 To clbSensor.Items.Count - 1 - 8
                If clbSensor.GetItemCheckState(i + 8) = CheckState.Checked Then data_gsm(11) = data_gsm(11) Or (2 ^ i)
            Next
            ' Only the flag bit is touched; the other bits of byte 12, like those of byte 15
            ' below, keep their loaded values.
            data_gsm(12) = data_gsm(12) And &H7F
            If chkSign.Checked Then data_gsm(12) = data_gsm(12) Or &H80
            ' Index 0 and an unset index (-1) both fall to Case Else and write 201, the value
            ' above every read threshold.
            Select Case cmbRange.SelectedIndex
                Case 6 : data_gsm(14) = 128
                Case 5 : data_gsm(14) = 167
                Case 4 : data_gsm(14) = 173
                Case 3 : data_gsm(14) = 181
                Case 2 : data_gsm(14) = 187
                Case 1 : data_gsm(14) = 193
                Case Else : data_gsm(14) = 201
            End Select
            data_gsm(15) = data_gsm(15) And &HFE
            If chkPassive.Checked Then data_gsm(15) = data_gsm(15) Or 1
            ' The whole 16-byte password field is zeroed first, so a shorter new password leaves
            ' no trailing characters from the old one.
            For i = 64 To 79
                data_gsm(i) = 0
            Next
            ' At most 16 characters: the device's login password follows at 80.
            For i = 0 To Math.Min(txtAlarmPswd.Text.Length, 16) - 1
                data_gsm(i + 64) = Asc(txtAlarmPswd.Text.Substring(i, 1))
            Next
            ' After the loop i equals the number of characters copied, so a password shorter than
            ' 16 gets a zero right after its last character.
            If i < 16 Then data_gsm(i + 64) = 0
            frmDevice.WriteSettingsGsm(data_gsm)
        End If
    End Sub

    Private Sub ucScannerAlarm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DropDownList limits both combo boxes to their listed entries, whose indexes are what
        ' btnWrite_Click stores.
        cmbAndAlarm.DropDownStyle = ComboBoxStyle.DropDownList
        cmbRange.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub
End Class
