' Shows and edits the 18-byte thermocouple settings block held in the shared
' ThermocoupleSensorSettings array. Setting Language fills the alarm list and captions, then calls
' GetSettings, so the array must already be loaded when Language is set. GetSettings unpacks the
' bytes into the controls. btnWrite_Click packs the controls into a copy, logs in through
' frmDevice and writes it. Only after a successful write does it store the copy back and share
' byte 17 with the other sensor blocks. SetAlarmMode and the LostFocus handlers keep the limit
' inputs consistent with the chosen alarm mode and thermocouple type.
Imports calriTix.modMain
Imports calriTix.modMireza

Public Class ucThermocouple
    Public WriteOnly Property Language() As String
        Set(value As String)
            ' The list is rebuilt on every call, so setting the language twice does not duplicate
            ' entries. Item order must match alarm modes 0-4, because SelectedIndex is used
            ' directly as the mode in byte 5.
            cmbAlarm.Items.Clear()
            Select Case value
                Case "PL"
                    cmbAlarm.Items.Add("brak alarmu")
                    cmbAlarm.Items.Add("większa niż")
                    cmbAlarm.Items.Add("mniejsza niż")
                    cmbAlarm.Items.Add("poza zakresem")
                    cmbAlarm.Items.Add("w zakresie")

                    lblTemp.Text = "Alarm gdy temperatura jest:"
                    chkThermo3.Text = "zdarzenia alarmowe"
                    chkThermo4.Text = "dane z termometru"

                    lblCorrection.Text = "Korekcja wskazań  termometru:"
                    lblThermo.Text = "Zapisuj w pamięci:"
                    chkThermo4.Text = "Dane z termometru"
                    chkThermo3.Text = "Zdarzenia alarmowe"
                    btnWrite.Text = "Zapisz"
                Case "EN"
                    cmbAlarm.Items.Add("no alert")
                    cmbAlarm.Items.Add("greater then")
                    cmbAlarm.Items.Add("less than")
                    cmbAlarm.Items.Add("out of range")
                    cmbAlarm.Items.Add("in range")

                    lblTemp.Text = "Alert if temperature is:"
                    chkThermo3.Text = "alerts"
                    chkThermo4.Text = "temperature"

                    lblCorrection.Text = "Temperature correction:"
                    lblThermo.Text = "Save:"
                    chkThermo4.Text = "Themperature"
                    chkThermo3.Text = "Alerts"
                    btnWrite.Text = "Write"

            End Select

            ' Reloads the controls after the list is refilled, so the saved alarm mode is selected
            ' in the new list.
            GetSettings()
        End Set
    End Property


    Sub GetSettings()

        ' The type sits in bits 2-4 of byte 4. For example, byte 4 = 20 gives 20 >> 2 = 5, and 5
        ' And 7 = 5, which selects type index 5.
        cmbType.SelectedIndex = (ThermocoupleSensorSettings(4) >> 2) And 7

        ' The mode is the low three bits of byte 5. Values 5-7 have no list entry, so they are
        ' shown as mode 0 (no alarm).
        Dim alarmMode As Byte = ThermocoupleSensorSettings(5) And 7
        If alarmMode > 4 Then alarmMode = 0
        SetAlarmMode(alarmMode)
        cmbAlarm.SelectedIndex = alarmMode

        ' In mode 2 the one active limit (txtDown) is stored at offset 6, and offset 10 goes to
        ' txtUp. btnWrite_Click uses the same swap.
        If alarmMode = 2 Then
            txtUp.Text = GetTemperature(ThermocoupleSensorSettings, 10, CurrDevice.Manuf)
            txtDown.Text = GetTemperature(ThermocoupleSensorSettings, 6, CurrDevice.Manuf)
        Else
            txtUp.Text = GetTemperature(ThermocoupleSensorSettings, 6, CurrDevice.Manuf)
            txtDown.Text = GetTemperature(ThermocoupleSensorSettings, 10, CurrDevice.Manuf)
        End If


        Dim iTmp As Integer

        ' The correction is a signed 16-bit value in bytes 2-3, counted in sixteenths of a degree.
        ' For example, a raw value of 24 gives 24 * 0.0625 = 1.5.
        iTmp = BitConverter.ToInt16(ThermocoupleSensorSettings, 2)

        ' Step, range and decimals are set before Value is assigned, so a stored correction must
        ' lie within ±10 (raw ±160) to be accepted.
        nudCorrection.DecimalPlaces = 4
        nudCorrection.Increment = New Decimal(0.0625)
        nudCorrection.Maximum = 10
        nudCorrection.Minimum = -10

        Dim sTmp As Single
        sTmp = iTmp * 0.0625
        sTmp = Math.Round(sTmp / 0.0625) * 0.0625

        If iTmp > 2 Then iTmp = 2
        If iTmp < -2 Then iTmp = -2

        nudCorrection.Value = sTmp
        ' In byte 17, bit 3 (value 8) controls saving alarm events and bit 5 (value 32) controls
        ' saving thermometer data.
        chkThermo3.Checked = (ThermocoupleSensorSettings(17) And 8) > 0
        chkThermo4.Checked = (ThermocoupleSensorSettings(17) And 32) > 0
    End Sub

    Private Sub btnWrite_Click(sender As System.Object, e As System.EventArgs) Handles btnWrite.Click
        ' Edits happen on an 18-byte copy (indexes 0-17), so the shared array stays unchanged if
        ' the write fails.
        Dim aData(17) As Byte
        Array.Copy(ThermocoupleSensorSettings, aData, 18)

        ' This clears bits 2-4 before the type goes into them; the other bits are kept.
        aData(4) = aData(4) And 227

        ' Type indexes 0-7 shift into bits 2-4. For example, index 3 becomes 12.
        aData(4) = aData(4) Or (cmbType.SelectedIndex << 2)

        ' The mode (0-4) fits in the cleared low three bits, so the addition acts as an OR.
        aData(5) = aData(5) And 248
        aData(5) = aData(5) + (cmbAlarm.SelectedIndex + 0)

        Dim iTmp As Short
        ' Limits are stored as value * 16, low byte first. For example, "-12" gives -192 = &HFF40,
        ' so the bytes are 64 and 255. The offset swap for mode 2 matches GetSettings.
        If cmbAlarm.SelectedIndex = 2 Then
            iTmp = Val(txtDown.Text) * 16
            aData(6) = iTmp And &HFFS
            aData(7) = (iTmp >> 8) And &HFFS
            iTmp = Val(txtUp.Text) * 16
            aData(10) = iTmp And &HFFS
            aData(11) = (iTmp >> 8) And &HFFS
        Else
            iTmp = Val(txtUp.Text) * 16
            aData(6) = iTmp And &HFFS
            aData(7) = (iTmp >> 8) And &HFFS
            iTmp = Val(txtDown.Text) * 16
            aData(10) = iTmp And &HFFS
            aData(11) = (iTmp >> 8) And &HFFS
        End If

        ' A correction of 1.5 becomes 24, written as bytes 24 and 0.
        iTmp = CShort(nudCorrection.Value * 16)
        aData(2) = iTmp And &HFFS
        aData(3) = (iTmp >> 8) And &HFFS

        ' Each option bit is set or cleared alone, so the other bits in byte 17 keep their values.
        If chkThermo3.Checked Then
            aData(17) = aData(17) Or 8
        Else
            aData(17) = aData(17) And 247
        End If

        If chkThermo4.Checked Then
            aData(17) = aData(17) Or 32
        Else
            aData(17) = aData(17) And 223
        End If



        ' If login fails, nothing is written and the shared arrays are left as they were.
        If Not frmDevice.MyLogin() Then Exit Sub

        ' The connection is closed on both outcomes. The copy becomes the new shared block only
        ' when the write succeeds.
        If frmDevice.WriteSettingsSensor(aData, 4) Then
            frmDevice.MyDisconnect()
            Array.Copy(aData, ThermocoupleSensorSettings, 18)

            ' Byte 17 is copied into the temperature, humidity and pressure blocks too, so all
            ' four blocks keep the same option bits.
            TempSensorSettings(17) = aData(17)
            HigroSensorSettings(17) = aData(17)
            PressureSensorSettings(17) = aData(17)

        Else
            frmDevice.MyDisconnect()
            MsgBox(GetStringMsg("write_error"), vbCritical)
        End If


    End Sub

    Private Sub cmbAlarm_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbAlarm.SelectedIndexChanged
        ' The selected index is the mode number, so the indicators follow the user's choice
        ' straight away.
        SetAlarmMode(CByte(cmbAlarm.SelectedIndex))
    End Sub
    ''' <summary>
    ''' Mode 0 disables both limits, 1 enables only the upper one, and 2 only the lower one. Modes 3
    ''' and 4 enable both, with 3 showing the U and D pictures and 4 the UD pair. Any other value
    ''' changes nothing.
    ''' </summary>
    Private Sub SetAlarmMode(mode As Byte)

        Select Case mode
            Case 0
                picU.Visible = False
                picUD1.Visible = False
                picUD2.Visible = False
                picD.Visible = False
                txtUp.Enabled = False
                txtDown.Enabled = False
                lblU.Enabled = False
                lblD.Enabled = False
            Case 1
                picU.Visible = True
                picUD1.Visible = False
                picUD2.Visible = False
                picD.Visible = False
                txtUp.Enabled = True
                txtDown.Enabled = False
                lblU.Enabled = True
                lblD.Enabled = False
            Case 2
                picU.Visible = False
                picUD1.Visible = False
                picUD2.Visible = False
                picD.Visible = True
                txtUp.Enabled = False
                txtDown.Enabled = True
                lblU.Enabled = False
                lblD.Enabled = True
            Case 3
                picU.Visible = True
                picUD1.Visible = False
                picUD2.Visible = False
                picD.Visible = True
                txtUp.Enabled = True
                txtDown.Enabled = True
                lblU.Enabled = True
                lblD.Enabled = True
            Case 4
                picU.Visible = False
                picUD1.Visible = True
                picUD2.Visible = True
                picD.Visible = False
                txtUp.Enabled = True
                txtDown.Enabled = True
                lblU.Enabled = True
                lblD.Enabled = True

        End Select

    End Sub


    Private Sub ucThermo_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Drop-down lists stop free typing, so SelectedIndex always points at a list entry or is
        ' -1.
        cmbAlarm.DropDownStyle = ComboBoxStyle.DropDownList
        cmbType.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    Private Sub txtUp_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtUp.LostFocus
        ' Val reads the leading number of the text, and text with no number gives 0. The value is
        ' then clamped to the range of the selected type. For example, with type index 6, entering
        ' 500 becomes 1000. With no type selected, the value is not clamped.
        Dim iTmp As Integer = Val(txtUp.Text)

        Select Case cmbType.SelectedIndex
            Case 0 ' K 
                If iTmp > 1372 Then iTmp = 1372
                If iTmp < -200 Then iTmp = -200
            Case 1 ' J 
                If iTmp > 1200 Then iTmp = 1200
                If iTmp < -150 Then iTmp = -150
            Case 2 ' T 
                If iTmp > 400 Then iTmp = 400
                If iTmp < -200 Then iTmp = -200
            Case 3 ' N
                If iTmp > 1300 Then iTmp = 1300
                If iTmp < -150 Then iTmp = -150
            Case 4 ' S 
                If iTmp > 1664 Then iTmp = 1664
                If iTmp < 250 Then iTmp = 250
            Case 5 ' E 
                If iTmp > 1000 Then iTmp = 1000
                If iTmp < -200 Then iTmp = -200
            Case 6 ' B 
                If iTmp > 1800 Then iTmp = 1800
                If iTmp < 1000 Then iTmp = 1000
            Case 7 ' R 
                If iTmp > 1664 Then iTmp = 1664
                If iTmp < 250 Then iTmp = 250
        End Select
        txtUp.Text = iTmp
    End Sub

    Private Sub txtDown_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtDown.LostFocus
        ' Applies the same per-type clamping as txtUp_LostFocus to the lower limit.
        Dim iTmp As Integer = Val(txtDown.Text)

        Select Case cmbType.SelectedIndex
            Case 0 ' K 
                If iTmp > 1372 Then iTmp = 1372
                If iTmp < -200 Then iTmp = -200
            Case 1 ' J 
                If iTmp > 1200 Then iTmp = 1200
                If iTmp < -150 Then iTmp = -150
            Case 2 ' T 
                If iTmp > 400 Then iTmp = 400
                If iTmp < -200 Then iTmp = -200
            Case 3 ' N
                If iTmp > 1300 Then iTmp = 1300
                If iTmp < -150 Then iTmp = -150
            Case 4 ' S 
                If iTmp > 1664 Then iTmp = 1664
                If iTmp < 250 Then iTmp = 250
            Case 5 ' E 
                If iTmp > 1000 Then iTmp = 1000
                If iTmp < -200 Then iTmp = -200
            Case 6 ' B 
                If iTmp > 1800 Then iTmp = 1800
                If iTmp < 1000 Then iTmp = 1000
            Case 7 ' R 
                If iTmp > 1664 Then iTmp = 1664
                If iTmp < 250 Then iTmp = 250
        End Select
        txtDown.Text = iTmp

    End Sub

End Class
