''' <summary>
''' Edits a humidity sensor's alarm, correction and archive settings, which are held in the shared
''' 18-byte HigroSensorSettings buffer. Setting Language rebuilds the alarm list and texts, then
''' calls GetSettings, which decodes the buffer into the combo box, threshold spinners, correction
''' spinner and two check boxes. SetAlarmMode runs from GetSettings and on each combo change,
''' showing or enabling controls for the mode. In the two range modes, the ValueChanged handlers
''' keep the lower threshold below the upper one. btnWrite_Click encodes the controls into a copy of
''' the buffer and commits the copy only after the device accepts it.
''' </summary>
Public Class ucHigro
    Public WriteOnly Property Language() As String
        Set(ByVal value As String)
            cmbAlarm.Items.Clear()
            Select Case value
                Case "PL"
                    cmbAlarm.Items.Add("brak alarmu")
                    cmbAlarm.Items.Add("większa niż")
                    cmbAlarm.Items.Add("mniejsza niż")
                    ' The range modes are offered only when this test passes. The combo index is
                    ' used directly as the stored mode code, so the order of the items here
                    ' matters.
                    If (CurrDevice.Manuf And &HFFFFFFFF) <> 0 Then
                        cmbAlarm.Items.Add("poza zakresem")
                        cmbAlarm.Items.Add("w zakresie")
                    End If
                    lblHum.Text = "Alarm gdy wilgotność jest:"
                    chkHum3.Text = "Zapisuj w pamieci zdarzenia alarmowe"
                    chkHum4.Text = "Zapisuj w pamieci dane z higrometru"
                    lblCorrection.Text = "Korekcja wskazań higrometru:"
                    btnWrite.Text = "Zapisz"
                Case "EN"
                    cmbAlarm.Items.Add("no alert")
                    cmbAlarm.Items.Add("greater than")
                    cmbAlarm.Items.Add("less than")
                    If (CurrDevice.Manuf And &HFFFFFFFF) <> 0 Then
                        cmbAlarm.Items.Add("out of range")
                        cmbAlarm.Items.Add("in range")
                    End If
                    lblHum.Text = "Alert if humidity is:"
                    chkHum3.Text = "Archive alerts"
                    chkHum4.Text = "Archive humidity"
                    lblCorrection.Text = "Humidity correction:"
                    btnWrite.Text = "Write"
            End Select
            ' Clearing the items drops the selection, so the settings are reloaded to reselect the
            ' stored mode and refill the other controls.
            GetSettings()

        End Set
    End Property

    Public Sub GetSettings()
        Dim t As Integer
        Dim a As Byte
        Dim hum As Single

        If (CurrDevice.Manuf And &HFFFFFFFF) <> 0 Then
            'FORMAT OF HIGRO SETTINGS
            'byte 5 and bits 0..2: alarm mode
            a = HigroSensorSettings(5) And &H7
            ' Mode codes above 4 fall back to 0, so byte 5 = &H0E gives 6, and 6 is shown as no
            ' alarm.
            If a > 4 Then a = 0
            SetAlarmMode(a)
            ' Setting the index raises SelectedIndexChanged, which calls SetAlarmMode again. In
            ' modes 3 and 4 it also arms the ValueChanged handlers that couple the two spinners.
            cmbAlarm.SelectedIndex = a

            ' The full 1..99 ranges are restored before loading, because an earlier range mode may
            ' have narrowed them through the ValueChanged handlers.
            nudUp.Maximum = 99
            nudUp.Minimum = 1
            nudDown.Maximum = 99
            nudDown.Minimum = 1

            ' In mode 2 the byte pairs are read in swapped order. This matches how btnWrite_Click
            ' stores mode 2 on devices that pass its &H80 test.
            If a = 2 Then
                'bytes 10,11
                hum = GetHumidity(HigroSensorSettings, 10)
                If hum > nudUp.Maximum Then hum = nudUp.Maximum
                If hum < nudUp.Minimum Then hum = nudUp.Minimum
                nudUp.Value = hum
                'bytes 6,7
                hum = GetHumidity(HigroSensorSettings, 6)
                If hum > nudDown.Maximum Then hum = nudDown.Maximum
                If hum < nudDown.Minimum Then hum = nudDown.Minimum
                nudDown.Value = hum
            Else
                hum = GetHumidity(HigroSensorSettings, 6)
                If hum > nudUp.Maximum Then hum = nudUp.Maximum
                If hum < nudUp.Minimum Then hum = nudUp.Minimum
                nudUp.Value = hum
                'bytes 10,11
                hum = GetHumidity(HigroSensorSettings, 10)
                If hum > nudDown.Maximum Then hum = nudDown.Maximum
                If hum < nudDown.Minimum Then hum = nudDown.Minimum
                ' Loaded in every mode, since btnWrite_Click writes it back in every mode.
                nudDown.Value = hum
            End If

            If a > 2 Then
                nudDown.Value = hum
                ' If the stored levels leave less than 1 between upper and lower, the range modes
                ' get the 80/40 pair instead.
                If nudUp.Value - nudDown.Value < 1 Then
                    nudUp.Value = 80
                    nudDown.Value = 40
                End If
            End If
        Else
            ' Without the Manuf test only modes 0..2 exist, and both spinners start from bytes
            ' 6,7.
            nudUp.Minimum = 1
            nudUp.Value = GetHumidity(HigroSensorSettings, 6)
            nudDown.Maximum = 99
            nudDown.Value = GetHumidity(HigroSensorSettings, 6)
            'FORMAT OF HIGRO SETTINGS
            'byte 5 and bits 0..2: alarm mode, 0-no alarm, 1-above, 2-below
            a = HigroSensorSettings(5) And &H7
            If a > 2 Then a = 0
            SetAlarmMode(a)
            cmbAlarm.SelectedIndex = a
        End If

        'bytes 2,3: correction
        t = BitConverter.ToInt16(HigroSensorSettings, 2)
        nudCorrection.DecimalPlaces = 1
        nudCorrection.Increment = 0.5D
        nudCorrection.Maximum = 20
        nudCorrection.Minimum = -20
        ' The raw Int16 is scaled by 500/65536 and snapped to the nearest 0.5. For example, t =
        ' -655 gives -4.997, then Round(-9.99) * 0.5 = -5.
        hum = t * 500 / 65536
        hum = Math.Round(hum / 0.5) * 0.5
        If hum > 20 Then hum = 20
        If hum < -20 Then hum = -20
        nudCorrection.Value = hum
        ' Bit &H8 of byte 17 maps to archiving alerts and bit &H20 to archiving humidity.
        ' btnWrite_Click sets and clears the same bits.
        chkHum3.Checked = ((HigroSensorSettings(17) And &H8) > 0)
        chkHum4.Checked = ((HigroSensorSettings(17) And &H20) > 0)
    End Sub

    Private Sub nudUp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudUp.ValueChanged
        ' While a range mode is selected, nudDown can go no higher than one below nudUp.
        If cmbAlarm.SelectedIndex > 2 Then nudDown.Maximum = nudUp.Value - 1
    End Sub

    Private Sub nudDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudDown.ValueChanged
        ' This is the mirror rule: nudUp can go no lower than one above nudDown.
        If cmbAlarm.SelectedIndex > 2 Then nudUp.Minimum = nudDown.Value + 1
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim settings(17) As Byte
        ' Working on a copy leaves every byte this control does not edit unchanged, and it keeps
        ' the shared buffer untouched if the write fails.
        Array.Copy(HigroSensorSettings, settings, 18)

        'alarm mode
        settings(5) = settings(5) And &HF8
        settings(5) = settings(5) + cmbAlarm.SelectedIndex

        Dim t As Short

        ' When bit &H80 of Manuf is clear and the mode is 2, only bytes 6,7 are written, from
        ' nudDown. Bytes 10,11 keep their old contents.
        If (CurrDevice.Manuf And &H80) = 0 And cmbAlarm.SelectedIndex = 2 Then
            'for old device and mode below only one alarm level - stored in LU/LD
            t = (nudDown.Value + 6) * (&H10000 / 500)
            settings(6) = t And &HFF
            settings(7) = (t >> 8) And &HFF
        Else
            If cmbAlarm.SelectedIndex = 2 Then 'swap
                'bytes 10,11: upper alarm level
                t = (nudUp.Value + 6) * (&H10000 / 500)
                settings(10) = t And &HFF
                settings(11) = (t >> 8) And &HFF
                'bytes 6,7: lower alarm level
                t = (nudDown.Value + 6) * (&H10000 / 500)
                settings(6) = t And &HFF
                settings(7) = (t >> 8) And &HFF
            Else
                'bytes 6,7: upper alarm level
                t = (nudUp.Value + 6) * (&H10000 / 500)
                settings(6) = t And &HFF
                settings(7) = (t >> 8) And &HFF
                'bytes 10,11: lower alarm level
                t = (nudDown.Value + 6) * (&H10000 / 500)
                settings(10) = t And &HFF
                settings(11) = (t >> 8) And &HFF
            End If
        End If
        'bytes 2,3: correction fr -20 to 20 % in steps of 0.5 %
        t = nudCorrection.Value * (&H10000 / 500)
        settings(2) = t And &HFF
        settings(3) = (t >> 8) And &HFF
        If chkHum3.Checked = True Then
            settings(17) = settings(17) Or &H8
        Else
            settings(17) = settings(17) And &HF7
        End If
        If chkHum4.Checked = True Then
            settings(17) = settings(17) Or &H20
        Else
            settings(17) = settings(17) And &HDF
        End If

        ' If login fails, the method returns without writing or disconnecting.
        If frmDevice.MyLogin = False Then Return
        ' The device is disconnected on both outcomes. Only on success is the copy committed. Byte
        ' 17 is also mirrored into the temperature and pressure buffers so all three keep the same
        ' value.
        If frmDevice.WriteSettingsSensor(settings, 1) Then
            frmDevice.MyDisconnect()
            Array.Copy(settings, HigroSensorSettings, 18)
            TempSensorSettings(17) = settings(17)
            PressureSensorSettings(17) = settings(17)
        Else
            frmDevice.MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
        End If


    End Sub

    Private Sub cmbAlarm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAlarm.SelectedIndexChanged
        SetAlarmMode(cmbAlarm.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Mode 1 resets nudUp.Minimum and mode 2 resets nudDown.Maximum. This undoes limits left by a
    ''' range mode, since only modes 3 and 4 couple the spinners.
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
            Case 1 'above
                picU.Visible = True
                picUD1.Visible = False
                picUD2.Visible = False
                picD.Visible = False
                nudUp.Enabled = True
                nudUp.Minimum = 1
                nudDown.Enabled = False
                lblU.Enabled = True
                lblD.Enabled = False
            Case 2 'below
                picU.Visible = False
                picUD1.Visible = False
                picUD2.Visible = False
                picD.Visible = True
                nudUp.Enabled = False
                nudDown.Enabled = True
                nudDown.Maximum = 99
                lblU.Enabled = False
                lblD.Enabled = True
            Case 3 'out of range
                picU.Visible = True
                picUD1.Visible = False
                picUD2.Visible = False
                picD.Visible = True
                nudUp.Enabled = True
                nudDown.Enabled = True
                ' The limits are taken from the current values, so the pair must already be
                ' ordered when one of these modes is chosen.
                nudUp.Minimum = nudDown.Value + 1
                nudDown.Maximum = nudUp.Value - 1
                lblU.Enabled = True
                lblD.Enabled = True

            Case 4 'in range
                picU.Visible = False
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

    Private Sub ucHigro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DropDownList stops the user from typing text, so SelectedIndex always refers to a listed
        ' mode.
        cmbAlarm.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub
End Class
