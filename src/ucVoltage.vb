''' <summary>
''' Shows and edits a voltage sensor's alarm settings and one ADC value, which are kept in the
''' shared byte arrays VoltageSensorSettings and AdcSettings. Setting Language refills the alarm
''' list with localized text and then calls GetSettings, which decodes the bytes into the controls.
''' SetAlarmMode enables the limit boxes that the chosen mode uses, and the ValueChanged handlers
''' keep the two limits apart in the range modes. The write button encodes the controls into a copy
''' of the settings and sends it to the device. The shared arrays are updated only after each device
''' write is accepted.
''' </summary>
Public Class ucVoltage

    Public WriteOnly Property Language As String
        Set(value As String)
            cmbAlarm.Items.Clear()
            ' The items are added in the order of the mode numbers 0 to 4 stored in byte 5, so a
            ' list index is a mode value.
            Select Case value
                Case "PL"
                    cmbAlarm.Items.Add("brak alarmu")
                    cmbAlarm.Items.Add("większa niż")
                    cmbAlarm.Items.Add("mniejsza niż")
                    cmbAlarm.Items.Add("poza zakresem")
                    cmbAlarm.Items.Add("w zakresie")

                    lblTemp.Text = "Alarm gdy napięcie jest:"
                    chkThermo3.Text = "Zapisuj w pamieci zdarzenia alarmowe"
                    chkThermo4.Text = "Zapisuj w pamieci dane z ADC"

                    btnWrite.Text = "Zapisz"
                Case "EN"
                    cmbAlarm.Items.Add("no alert")
                    cmbAlarm.Items.Add("greater then")
                    cmbAlarm.Items.Add("less than")
                    cmbAlarm.Items.Add("out of range")
                    cmbAlarm.Items.Add("in range")

                    lblTemp.Text = "Alert if voltage is:"
                    chkThermo3.Text = "Archive alerts"
                    chkThermo4.Text = "Archive voltage"

                    btnWrite.Text = "Write"
            End Select
            ' This is called after the items are added because GetSettings selects an item by
            ' index.
            GetSettings()
        End Set
    End Property

    Public Sub GetSettings()
        ' The mode is the low three bits of byte 5, so &H0B gives 3; values 5 to 7 fall back to 0,
        ' no alarm.
        Dim mode As Byte = VoltageSensorSettings(5) And &H7

        If mode > 4 Then mode = 0
        SetAlarmMode(mode)
        cmbAlarm.SelectedIndex = mode

        ' Limits are 16-bit millivolt values that are read as volts, so 1500 becomes 1.5. Mode 2
        ' keeps its lower limit in bytes 6 and 7, while the other modes keep the upper limit
        ' there.
        If mode = 2 Then
            nudUp.Value = BitConverter.ToUInt16(VoltageSensorSettings, 10) / 1000
            nudDown.Value = BitConverter.ToUInt16(VoltageSensorSettings, 6) / 1000
        Else
            nudUp.Value = BitConverter.ToUInt16(VoltageSensorSettings, 6) / 1000
            nudDown.Value = BitConverter.ToUInt16(VoltageSensorSettings, 10) / 1000
        End If
        ' In the range modes, limits less than one step apart are replaced with defaults of 1 V
        ' and 0.5 V.
        If mode > 2 AndAlso nudUp.Value - nudDown.Value < 0.01 Then
            nudUp.Value = 1
            nudDown.Value = 0.5
        End If

        chkThermo3.Checked = (VoltageSensorSettings(17) And &H4) > 0
        chkThermo4.Checked = (VoltageSensorSettings(17) And &H10) > 0

        ' Maximum is set before Value because a NumericUpDown rejects a value above its Maximum.
        nudPower.Maximum = BitConverter.ToUInt16(AdcSettings, 8)
        nudPower.Value = BitConverter.ToUInt16(AdcSettings, 6)
    End Sub

    Private Sub nudUp_ValueChanged(sender As Object, e As EventArgs) Handles nudUp.ValueChanged
        If cmbAlarm.SelectedIndex > 2 Then
            ' In modes 3 and 4 the lower limit's ceiling stays one increment below the upper
            ' limit, so the two limits can never meet.
            nudDown.Maximum = nudUp.Value - nudUp.Increment
        End If
    End Sub

    Private Sub nudDown_ValueChanged(sender As Object, e As EventArgs) Handles nudDown.ValueChanged
        If cmbAlarm.SelectedIndex > 2 Then
            nudUp.Minimum = nudDown.Value + nudDown.Increment
        End If
    End Sub

    Private Sub btnWrite_Click(sender As Object, e As EventArgs) Handles btnWrite.Click
        ' Changes go into an 18-byte copy so that the shared settings change only after the device
        ' accepts the write.
        Dim data(17) As Byte, dataTemp As Int16

        Array.Copy(VoltageSensorSettings, data, 18)

        ' Keeps bits 3 to 7 of byte 5 and puts the list index, 0 to 4, in the lower three.
        data(5) = data(5) And &HF8
        ' Clearing the low bits first lets the addition act as a bit insert: &H2B with index 3
        ' gives &H28 + 3 = &H2B.
        data(5) = data(5) + cmbAlarm.SelectedIndex
        'dodaje dolny
        If cmbAlarm.SelectedIndex = 2 Then
            ' Limits are written low byte first, in the layout GetSettings reads; 1.25 V gives
            ' 1250, stored as &HE2 and &H04.
            dataTemp = CShort(nudDown.Value * 1000)
            data(6) = dataTemp And &HFF
            data(7) = (dataTemp >> 8) And &HFF

            dataTemp = CShort(nudUp.Value * 1000)
            data(10) = dataTemp And &HFF
            data(11) = (dataTemp >> 8) And &HFF

        Else
            'alarm to typ: gornyT, dolnyT
            dataTemp = CShort(nudUp.Value * 1000)
            data(6) = dataTemp And &HFF
            data(7) = (dataTemp >> 8) And &HFF

            dataTemp = CShort(nudDown.Value * 1000)
            data(10) = dataTemp And &HFF
            data(11) = (dataTemp >> 8) And &HFF
        End If


        ' Only bits &H4 and &H10 of byte 17 are set or cleared; the other flags are kept.
        If chkThermo3.Checked Then data(17) = data(17) Or &H4 Else data(17) = data(17) And (Not &H4)
        If chkThermo4.Checked Then data(17) = data(17) Or &H10 Else data(17) = data(17) And (Not &H10)

        ' If the login fails, nothing is sent and no disconnect is made.
        If Not frmDevice.MyLogin Then Exit Sub
        If Not frmDevice.WriteSettingsSensor(data, 16) Then GoTo connectionError
        Array.Copy(data, VoltageSensorSettings, 18)

        ' The ADC block is four bytes: nudPower low byte first, so 300 gives &H2C and &H01,
        ' followed by AdcSettings bytes 10 and 11 unchanged.
        ReDim data(3)
        data(0) = CLng(nudPower.Value) And &HFF
        data(1) = CLng(nudPower.Value) >> 8
        data(2) = AdcSettings(10)
        data(3) = AdcSettings(11)

        ' A result below 16 is treated as a connection failure before the write through
        ' CharacteristicHandle.
        If ReadByUuid("D3D48372BB0411E3A5E20800200C9A66", 1, &HFFFF) < 16 Then GoTo connectionError

        If Not WriteAck(CharacteristicHandle, data, 3000) = 1 Then GoTo connectionError
        ' Only the power bytes are copied back, because bytes 10 and 11 were sent unchanged.
        AdcSettings(6) = data(0)
        AdcSettings(7) = data(1)

        frmDevice.MyDisconnect()
        Exit Sub
' Every failed step ends here. The sensor settings may already have been saved if only the ADC
' write failed.
connectionError:
        frmDevice.MyDisconnect()
        MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
    End Sub

    Private Sub cmbAlarm_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAlarm.SelectedIndexChanged
        SetAlarmMode(cmbAlarm.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Mode 0 disables both limits, 1 uses only the upper limit, 2 only the lower limit capped at
    ''' 1.3, and 3 and 4 use both. The pictures show the alarm shape, and other values change
    ''' nothing.
    ''' </summary>
    Private Sub SetAlarmMode(mode As Byte)

        Select Case mode
            Case 0
                picU.Visible = False
                picUD1.Visible = False
                picUD2.Visible = False
                picD.Visible = False
                nudUp.Enabled = False
                nudDown.Enabled = False
                lblU.Enabled = False
                lblD.Enabled = False
            Case 1
                picU.Visible = True
                picUD1.Visible = False
                picUD2.Visible = False
                picD.Visible = False
                nudUp.Enabled = True
                nudUp.Minimum = 0
                nudDown.Enabled = False
                lblU.Enabled = True
                lblD.Enabled = False
            Case 2
                picU.Visible = False
                picUD1.Visible = False
                picUD2.Visible = False
                picD.Visible = True

                nudUp.Enabled = False
                nudDown.Enabled = True
                nudDown.Maximum = 1.3D
                lblU.Enabled = False
                lblD.Enabled = True
            Case 3
                picU.Visible = True
                picUD1.Visible = False
                picUD2.Visible = False
                picD.Visible = True

                nudUp.Enabled = True
                nudDown.Enabled = True
                lblU.Enabled = True
                lblD.Enabled = True
            Case 4
                picU.Visible = False
                picUD1.Visible = True
                picUD2.Visible = True
                picD.Visible = False

                nudUp.Enabled = True
                nudDown.Enabled = True
                lblU.Enabled = True
                lblD.Enabled = True
        End Select

    End Sub

    Private Sub ucThermo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A drop-down list lets the user pick only one of the listed modes.
        cmbAlarm.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    Private Sub nudPower_ValueChanged(sender As Object, e As EventArgs) Handles nudPower.ValueChanged
        ' The step is 10 above 100 and 1 below it; at exactly 100 the previous step is kept.
        If nudPower.Value > 100 Then nudPower.Increment = 10
        If nudPower.Value < 100 Then nudPower.Increment = 1
    End Sub

End Class
