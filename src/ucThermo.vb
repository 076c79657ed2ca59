''' <summary>
''' Edits a thermometer's alarm, correction and archiving settings held in the shared
''' TempSensorSettings byte array. Setting Language fills the alarm-mode list and captions, then
''' calls GetSettings to decode the array into the controls. GetSettings scales temperatures and the
''' correction by a model code: CurrDevice.Manuf masked with &amp;HFF08. The list index is the alarm
''' mode. SetAlarmMode shows the matching pictures and enables the limit boxes, and in modes 3 and 4
''' the two ValueChanged handlers keep the upper limit at least 1 above the lower. btnWrite_Click
''' encodes the controls into a copy of the array, sends it to the device and stores the copy only
''' when the write succeeds.
''' </summary>
Public Class ucThermo

    Public WriteOnly Property Language() As String
        Set(ByVal lang As String)

            ' The items are rebuilt on each call. The two range modes are added only when Manuf
            ' bit 7 is set, so the list holds three or five modes and an index can be read
            ' directly as the mode number.
            cmbAlarm.Items.Clear()

            Select Case lang
                Case "PL"
                    cmbAlarm.Items.Add("brak alarmu")
                    cmbAlarm.Items.Add("większa niż")
                    cmbAlarm.Items.Add("mniejsza niż")
                    If (CurrDevice.Manuf And &H80) > 0 Then
                        cmbAlarm.Items.Add("poza zakresem")
                        cmbAlarm.Items.Add("w zakresie")
                    End If

                    lblTemp.Text = "Alarm gdy temperatura jest:"
                    chkThermo3.Text = "Zapisuj w pamieci zdarzenia alarmowe"
                    chkThermo4.Text = "Zapisuj w pamieci dane z termometru"
                    lblCorrection.Text = "Korekcja wskazań  termometru:"
                    btnWrite.Text = "Zapisz"

                Case "EN"
                    cmbAlarm.Items.Add("no alert")
                    cmbAlarm.Items.Add("greater then")
                    cmbAlarm.Items.Add("less than")
                    If (CurrDevice.Manuf And &H80) > 0 Then
                        cmbAlarm.Items.Add("out of range")
                        cmbAlarm.Items.Add("in range")
                    End If

                    lblTemp.Text = "Alert if temperature is:"
                    chkThermo3.Text = "Archive alerts"
                    chkThermo4.Text = "Archive temperature"
                    lblCorrection.Text = "Temperature correction:"
                    btnWrite.Text = "Write"

            End Select

            ' This call must follow the item fill, because GetSettings selects a list index taken
            ' from the stored mode.
            GetSettings()

        End Set
    End Property

    ''' <summary>
    ''' Decodes TempSensorSettings into the controls. The low three bits of byte 5 give the mode,
    ''' offsets 6 and 10 the two limits, bytes 2 and 3 the correction, and byte 17 the archive
    ''' flags.
    ''' </summary>
    Sub GetSettings()

        Dim bPop As Boolean
        Dim iCorrection As Integer
        Dim byAlarm As Byte
        Dim siSensorMul As Short
        Dim Val As Single

        ' Popup mode needs one of these model codes (high byte, with bit 3 clear) and Manuf bit 7
        ' clear, as btnWrite_Click and the range modes offered in Language take it.
        If (CurrDevice.Manuf And &HFF08) = &H9100 Or (CurrDevice.Manuf And &HFF08) = &H9200 Or _
            (CurrDevice.Manuf And &HFF08) = &H9300 Or (CurrDevice.Manuf And &HFF08) = &H9400 Or _
            (CurrDevice.Manuf And &HFF08) = &H9B00 Then
            If (CurrDevice.Manuf And &H80) = 0 Then
                bPop = True
            End If
        End If

        ' When bit 2 of SecuritySettings2(1) is set, values read here are divided by 16, so a raw
        ' correction of 48 in the last branch shows as 3.0.
        If SecuritySettings2(1) And 4 Then
            siSensorMul = 16
        Else
            siSensorMul = 1
        End If

        If bPop = False Then

            'Thermometer mode
            byAlarm = TempSensorSettings(5) And 7
            ' Codes 5 to 7 have no list entry and fall back to no alarm.
            If byAlarm > 4 Then
                byAlarm = 0
            End If

            SetAlarmMode(byAlarm)

            cmbAlarm.SelectedIndex = byAlarm
            ' Reopens the bounds that a range mode may have narrowed, since NumericUpDown rejects
            ' a Value outside Minimum and Maximum.
            nudUp.Minimum = -30
            nudDown.Maximum = 70

            ' Offset 6 holds the single active limit: the upper one for every mode except 2, and
            ' the lower one for mode 2. Offset 10 holds the other limit.
            If byAlarm = 2 Then
                nudUp.Value = (GetTemperature(TempSensorSettings, 10, CurrDevice.Manuf) / siSensorMul)
                nudDown.Value = (GetTemperature(TempSensorSettings, 6, CurrDevice.Manuf) / siSensorMul)
            Else
                nudUp.Value = (GetTemperature(TempSensorSettings, 6, CurrDevice.Manuf) / siSensorMul)
                nudDown.Value = (GetTemperature(TempSensorSettings, 10, CurrDevice.Manuf) / siSensorMul)
            End If

            ' Range modes need the upper limit at least 1 above the lower. Stored limits closer
            ' than that, such as 10 and 9.5, are replaced by 20 and 0.
            If byAlarm > 2 AndAlso (nudUp.Value - nudDown.Value) < 1 Then
                nudUp.Value = 20
                nudDown.Value = 0
            End If

        Else

            ' Both boxes show the single limit stored at offset 6.
            nudUp.Minimum = -30
            nudUp.Value = (GetTemperature(TempSensorSettings, 6, CurrDevice.Manuf) / siSensorMul)
            nudDown.Maximum = 70
            nudDown.Value = (GetTemperature(TempSensorSettings, 6, CurrDevice.Manuf) / siSensorMul)

            'Popup mode
            byAlarm = TempSensorSettings(5) And 7
            ' Popup mode is chosen only with Manuf bit 7 clear, when the list has three entries,
            ' so modes above 2 fall back to 0.
            If byAlarm > 2 Then
                byAlarm = 0
            End If

            SetAlarmMode(byAlarm)
            cmbAlarm.SelectedIndex = byAlarm
        End If

        'Correction
        iCorrection = BitConverter.ToInt16(TempSensorSettings, 2)

        ' Models &H9200, &H9A00 and &H9E00 count the correction in sixteenths. Raw 24 gives 1.5;
        ' raw 40 gives 2.5, which is clamped to 2 so the value fits the box.
        If (CurrDevice.Manuf And &HFF08) = &H9200 Or (CurrDevice.Manuf And &HFF08) = &H9A00 Or (CurrDevice.Manuf And &HFF08) = &H9E00 Then

            nudCorrection.DecimalPlaces = 4
            nudCorrection.Increment = CDec(0.0625)
            nudCorrection.Maximum = 2
            nudCorrection.Minimum = -2
            Val = iCorrection * 0.0625
            Val = Math.Round(Val / 0.0625) * 0.0625

            If Val > 2 Then Val = 2
            If Val < -2 Then Val = -2

            nudCorrection.Value = CDec(Val)

        ElseIf (CurrDevice.Manuf And &HFF08) = &H9C00 Or (CurrDevice.Manuf And &HFF08) = &H9D00 Then

            nudCorrection.DecimalPlaces = 4
            nudCorrection.Increment = CDec(0.01)
            nudCorrection.Maximum = 2
            nudCorrection.Minimum = -2
            ' Models &H9C00 and &H9D00 count in 1/480 of a degree, so raw 240 gives 0.5.
            Val = iCorrection / 480
            Val = Math.Round(Val * 480) / 480

            If Val > 2 Then Val = 2
            If Val < -2 Then Val = -2

            nudCorrection.Value = CDec(Val)

        ElseIf (CurrDevice.Manuf And &HFF08) = &H9300 Or (CurrDevice.Manuf And &HFF08) = &H9B00 Then

            nudCorrection.DecimalPlaces = 5
            nudCorrection.Increment = CDec(0.0625)
            nudCorrection.Maximum = 2
            nudCorrection.Minimum = -2
            ' One raw count is 702.88/65536, which is exactly the rounding step used below, so raw
            ' 100 gives about 1.07251, shown with five decimals.
            Val = 702.88 * iCorrection / 65536
            Val = Math.Round(Val / 0.01072509765625) * 0.01072509765625

            If Val > 2 Then Val = 2
            If Val < -2 Then Val = -2

            nudCorrection.Value = CDec(Val)

        Else

            nudCorrection.Increment = CDec(0.1)
            nudCorrection.DecimalPlaces = 1
            nudCorrection.Maximum = 5
            nudCorrection.Minimum = -5
            ' Other models divide the raw value by the multiplier and clamp it to ±5, so raw 48
            ' with multiplier 16 gives 3.0.
            Val = BitConverter.ToInt16(TempSensorSettings, 2) / siSensorMul

            If Val > 5 Then Val = 5
            If Val < -5 Then Val = -5

            nudCorrection.Value = CDec(Val)

        End If

        ' Bit 2 of byte 17 drives the alert archive box and bit 4 the temperature archive box;
        ' btnWrite_Click writes both bits back.
        chkThermo3.Checked = (TempSensorSettings(17) And 4) > 0
        chkThermo4.Checked = (TempSensorSettings(17) And &H10) > 0

    End Sub

    ''' <summary>
    ''' In range modes the lower limit may go no higher than one below the upper, so an upper limit
    ''' of 20 caps the lower at 19.
    ''' </summary>
    Private Sub nudUp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudUp.ValueChanged
        If cmbAlarm.SelectedIndex > 2 Then
            nudDown.Maximum = nudUp.Value - 1
        End If
    End Sub

    ''' <summary>
    ''' The mirror rule: a lower limit of 5 raises the upper limit's floor to 6.
    ''' </summary>
    Private Sub nudDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudDown.ValueChanged
        If cmbAlarm.SelectedIndex > 2 Then
            nudUp.Minimum = nudDown.Value + 1
        End If
    End Sub

    ''' <summary>
    ''' Works on an 18-byte copy, so TempSensorSettings changes only after the device accepts the
    ''' write. Limits and the correction are stored as signed 16-bit values, low byte first.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click

        Dim siSensorMul As Short
        Dim byCfg(17) As Byte
        Dim val As Single
        Dim siTemp As Short

        Array.Copy(TempSensorSettings, byCfg, 18)

        'A mode
        byCfg(5) = byCfg(5) And &HF8
        ' Bits 3 to 7 of byte 5 are kept, and the combo index (0 to 4) is the mode.
        byCfg(5) += cmbAlarm.SelectedIndex

        If SecuritySettings2(1) And 4 Then
            siSensorMul = 16
        Else
            siSensorMul = 1
        End If
        ' GetTemperature reads this family in sixteenths of a degree.
        If (CurrDevice.Manuf And &HFF08) = &H9E00 Then siSensorMul *= 16

        ' Each model family has its own encoding for limits and correction. The split between
        ' offsets 6 and 10 matches the one GetSettings reads.
        Select Case (CurrDevice.Manuf And &HFF08)
            Case &H9200, &H9A00

                ' In popup mode with mode 2, only the lower limit is sent, at offset 6, and offset
                ' 10 keeps its old bytes.
                If (CurrDevice.Manuf And &H80) = 0 And cmbAlarm.SelectedIndex = 2 Then

                    val = nudDown.Value
                    ' With multiplier 16, 25.5 gives 408, so byte 6 is &H98 and byte 7 is 1. The
                    ' value -5 gives -80, stored as &HB0 and &HFF.
                    siTemp = (val * siSensorMul)

                    byCfg(6) = siTemp And &HFF
                    byCfg(7) = (siTemp >> 8) And &HFF
                Else
                    If cmbAlarm.SelectedIndex = 2 Then
                        val = nudDown.Value
                        siTemp = val * siSensorMul
                        byCfg(6) = siTemp And &HFF
                        byCfg(7) = (siTemp >> 8) And &HFF


                        val = nudUp.Value
                        siTemp = val * siSensorMul
                        byCfg(10) = siTemp And &HFF
                        byCfg(11) = (siTemp >> 8) And &HFF
                    Else
                        val = nudUp.Value
                        siTemp = val * siSensorMul
                        byCfg(6) = siTemp And &HFF
                        byCfg(7) = (siTemp >> 8) And &HFF

                        val = nudDown.Value
                        siTemp = val * siSensorMul
                        byCfg(10) = siTemp And &HFF
                        byCfg(11) = (siTemp >> 8) And &HFF
                    End If
                End If

                val = nudCorrection.Value
                siTemp = val * siSensorMul
                byCfg(2) = siTemp And &HFF
                byCfg(3) = (siTemp >> 8) And &HFF

                'Zeroing divisor
                byCfg(4) = byCfg(4) And &HFC

            Case &H9300, &H9B00
                If (CurrDevice.Manuf And &H80) = 0 And cmbAlarm.SelectedIndex = 2 Then

                    val = nudDown.Value
                    ' For example, 25 gives (25 + 46.85) * 65536 / 702.88, about 6699, stored as
                    ' &H2B and &H1A.
                    siTemp = (val + 46.85) * 65536 / 702.88

                    byCfg(6) = siTemp And &HFF
                    byCfg(7) = (siTemp >> 8) And &HFF
                Else
                    If cmbAlarm.SelectedIndex = 2 Then
                        val = nudDown.Value
                        siTemp = (val + 46.85) * 65536 / 702.88
                        byCfg(6) = siTemp And &HFF
                        byCfg(7) = (siTemp >> 8) And &HFF

                        val = nudUp.Value
                        siTemp = (val + 46.85) * 65536 / 702.88
                        byCfg(10) = siTemp And &HFF
                        byCfg(11) = (siTemp >> 8) And &HFF

                    Else

                        val = nudUp.Value
                        siTemp = (val + 46.85) * 65536 / 702.88
                        byCfg(6) = siTemp And &HFF
                        byCfg(7) = (siTemp >> 8) And &HFF

                        val = nudDown.Value
                        siTemp = (val + 46.85) * 65536 / 702.88
                        byCfg(10) = siTemp And &HFF
                        byCfg(11) = (siTemp >> 8) And &HFF


                    End If

                End If

                val = nudCorrection.Value
                ' The correction has no offset, so 2 gives about 186 counts.
                siTemp = val * 65536 / 702.88
                byCfg(2) = siTemp And &HFF
                byCfg(3) = (siTemp >> 8) And &HFF

                'Zeroing divisor
                byCfg(4) = byCfg(4) And &HFC

            Case &H9C00, &H9D00
                If cmbAlarm.SelectedIndex = 2 Then
                    val = nudDown.Value
                    ' The floor keeps 480 * (val - 42.5) inside a Short. The value -25 gives
                    ' -32400, while anything below about -25.77 would pass -32768.
                    If val < -25 Then val = -25
                    ' GetTemperature reads 42.5 + raw / 480, so 0 °C is -20400.
                    siTemp = 480 * (val - 42.5)
                    byCfg(6) = siTemp And &HFF
                    byCfg(7) = (siTemp >> 8) And &HFF

                    val = nudUp.Value
                    If val < -25 Then val = -25
                    siTemp = 480 * (val - 42.5)
                    byCfg(10) = siTemp And &HFF
                    byCfg(11) = (siTemp >> 8) And &HFF
                Else

                    val = nudUp.Value
                    If val < -25 Then val = -25
                    ' Example: 25 °C gives -8400.
                    siTemp = 480 * (val - 42.5)
                    byCfg(6) = siTemp And &HFF
                    byCfg(7) = (siTemp >> 8) And &HFF

                    val = nudDown.Value
                    If val < -25 Then val = -25
                    siTemp = 480 * (val - 42.5)
                    byCfg(10) = siTemp And &HFF
                    byCfg(11) = (siTemp >> 8) And &HFF

                End If

                val = nudCorrection.Value
                ' A correction of 2 becomes 960 counts. Unlike the other families, this one leaves
                ' byte 4 as read.
                siTemp = 480 * val
                byCfg(2) = siTemp And &HFF
                byCfg(3) = (siTemp >> 8) And &HFF

            Case Else

                If (CurrDevice.Manuf And &H80) = 0 And cmbAlarm.SelectedIndex = 2 Then

                    ' Convert.ToInt16 rounds the decimal to the nearest whole number, with halves
                    ' going to even. For example, 21.53 times 16 is 344.48, which is stored as
                    ' 344.
                    siTemp = Convert.ToInt16(nudDown.Value * siSensorMul)
                    byCfg(6) = siTemp And &HFF
                    byCfg(7) = (siTemp >> 8) And &HFF
                Else
                    If cmbAlarm.SelectedIndex = 2 Then
                        siTemp = Convert.ToInt16(nudDown.Value * siSensorMul)
                        byCfg(6) = siTemp And &HFF
                        byCfg(7) = (siTemp >> 8) And &HFF

                        siTemp = Convert.ToInt16(nudUp.Value * siSensorMul)
                        byCfg(10) = siTemp And &HFF
                        byCfg(11) = (siTemp >> 8) And &HFF
                    Else
                        siTemp = Convert.ToInt16(nudUp.Value * siSensorMul)
                        byCfg(6) = siTemp And &HFF
                        byCfg(7) = (siTemp >> 8) And &HFF

                        siTemp = Convert.ToInt16(nudDown.Value * siSensorMul)
                        byCfg(10) = siTemp And &HFF
                        byCfg(11) = (siTemp >> 8) And &HFF
                    End If
                End If

                siTemp = Convert.ToInt16(nudCorrection.Value * siSensorMul)
                byCfg(2) = siTemp And &HFF
                byCfg(3) = (siTemp >> 8) And &HFF

                'Zeroing divisor
                byCfg(4) = byCfg(4) And &HFC

        End Select

        'Alarms event
        If chkThermo3.Checked = True Then
            ' All bits of byte 17 other than 2 and 4 keep their read values.
            byCfg(17) = byCfg(17) Or 4
        Else
            byCfg(17) = byCfg(17) And 251
        End If

        'Store data flag
        If chkThermo4.Checked = True Then
            byCfg(17) = byCfg(17) Or &H10
        Else
            byCfg(17) = byCfg(17) And &HEF
        End If

        ' A failed login leaves both the device and the stored arrays untouched.
        If Not frmDevice.MyLogin() Then Exit Sub

        If frmDevice.WriteSettingsSensor(byCfg, 0) Then

            ' The connection is closed on both outcomes.
            frmDevice.MyDisconnect()

            ' Only after success does the copy replace the shared settings, so a later GetSettings
            ' shows the written values.
            Array.Copy(byCfg, TempSensorSettings, 18)

            'For correct safe data bits in setting file
            HigroSensorSettings(17) = byCfg(17)
            PressureSensorSettings(17) = byCfg(17)

        Else

            frmDevice.MyDisconnect()

            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)

        End If

    End Sub

    ''' <summary>
    ''' Fires whenever the index changes, including when GetSettings sets it, so the controls follow
    ''' both user and loaded choices.
    ''' </summary>
    Private Sub cmbAlarm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAlarm.SelectedIndexChanged
        SetAlarmMode(cmbAlarm.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Maps a mode from 0 to 4 to the limit pictures that show and the boxes that accept input;
    ''' other values change nothing.
    ''' </summary>
    Private Sub SetAlarmMode(ByVal mode As Byte)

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
                ' Restores the floor that a range mode may have raised.
                nudUp.Minimum = -30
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
                ' Restores the upper limit that a range mode may have lowered.
                nudDown.Maximum = 70

                lblU.Enabled = False
                lblD.Enabled = True

            Case 3

                picU.Visible = True
                picUD1.Visible = False
                picUD2.Visible = False
                picD.Visible = True

                nudUp.Enabled = True
                nudDown.Enabled = True

                ' Ties the two boxes together at once: a lower limit of 0 and an upper of 20 give
                ' an upper floor of 1 and a lower ceiling of 19.
                nudUp.Minimum = nudDown.Value + 1
                nudDown.Maximum = nudUp.Value - 1

                lblU.Enabled = True
                lblD.Enabled = True

            Case 4

                picU.Visible = False
                ' Mode 4 differs from mode 3 only in the pictures shown.
                picUD1.Visible = True
                picUD2.Visible = True
                picD.Visible = False

                nudUp.Enabled = True
                nudDown.Enabled = True

                nudUp.Minimum = nudDown.Value + 1
                nudDown.Maximum = nudUp.Value - 1

                lblU.Enabled = True
                lblD.Enabled = True

        End Select

    End Sub

    Private Sub ucThermo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The list-only style keeps the index within the listed modes, which the rest of the code
        ' reads directly as the mode number.
        cmbAlarm.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub

End Class
