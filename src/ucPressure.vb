''' <summary>
''' A user control that edits a pressure sensor's alarm settings. It reads them from the 18-byte
''' PressureSensorSettings array and writes them back to the device. Setting Language fills the
''' alarm combo with five modes in a fixed order and then calls GetSettings, which decodes the bytes
''' into the controls. SetAlarmMode and the two ValueChanged handlers keep the threshold boxes
''' consistent with the chosen mode; in range modes the upper value stays at least one above the
''' lower. btnWrite_Click encodes the controls into a copy of the array. It sends the copy with
''' frmDevice and replaces the cached bytes only after the write succeeds.
''' </summary>
Public Class ucPressure

    Public WriteOnly Property Language() As String
        Set(ByVal value As String)
            ' The items are cleared first so that repeated language changes do not append a second
            ' set of modes; the index of each item is the mode number stored in the device.
            cmbAlarm.Items.Clear()

            Select Case value
                Case "PL"
                    cmbAlarm.Items.Add("brak alarmu")
                    cmbAlarm.Items.Add("większa niż")
                    cmbAlarm.Items.Add("mniejsza niż")
                    cmbAlarm.Items.Add("poza zakresem")
                    cmbAlarm.Items.Add("w zakresie")

                    lblHum.Text = "Alarm gdy ciśnienie jest:"
                    chk3.Text = "Zapisuj w pamieci zdarzenia alarmowe"
                    chk4.Text = "Zapisuj w pamieci dane z barometru"
                    lblCorrection.Text = "Korekcja wskazań barometru:"
                    btnWrite.Text = "Zapisz"

                Case "EN"
                    cmbAlarm.Items.Add("no alert")
                    cmbAlarm.Items.Add("greater than")
                    cmbAlarm.Items.Add("less than")
                    cmbAlarm.Items.Add("out of range")
                    cmbAlarm.Items.Add("in range")

                    lblHum.Text = "Alert if pressure is:"
                    chk3.Text = "Archive alerts"
                    chk4.Text = "Archive pressure"
                    lblCorrection.Text = "Pressure correction:"
                    btnWrite.Text = "Write"


            End Select

            ' Reloads the controls because clearing the combo dropped its selection.
            Call GetSettings()
        End Set
    End Property

    Public Sub GetSettings()

        Dim b As Int32
        ' The mode is the low three bits of byte 5, so it can read 0 to 7; values 5 to 7 have no
        ' combo item and fall back to 0 below.
        Dim Alarm As Byte = PressureSensorSettings(5) And 7

        Dim Temp As Single


        If Alarm > 4 Then
            Alarm = 0
        End If

        SetAlarmMode(Alarm)
        cmbAlarm.SelectedIndex = Alarm


        nudUp.Maximum = 1269
        nudUp.Minimum = 261
        nudDown.Maximum = 1269
        nudDown.Minimum = 261

        ' In mode 2 ("less than") the thresholds at offsets 10 and 6 are read the other way round.
        ' As a result, offset 6 always holds the single active threshold: it fills nudUp in mode 1
        ' and nudDown in mode 2. btnWrite_Click uses the same swap.
        If Alarm = 2 Then

            Temp = GetPressure(PressureSensorSettings, 10)
            If Temp < nudUp.Minimum Then Temp = nudUp.Minimum
            If Temp > nudUp.Maximum Then Temp = nudUp.Maximum
            nudUp.Value = Temp

            Temp = GetPressure(PressureSensorSettings, 6)
            If Temp < nudDown.Minimum Then Temp = nudDown.Minimum
            If Temp > nudDown.Maximum Then Temp = nudDown.Maximum
            nudDown.Value = Temp

        Else


            Temp = GetPressure(PressureSensorSettings, 6)
            If Temp < nudUp.Minimum Then Temp = nudUp.Minimum
            If Temp > nudUp.Maximum Then Temp = nudUp.Maximum
            nudUp.Value = Temp


            Temp = GetPressure(PressureSensorSettings, 10)
            If Temp < nudDown.Minimum Then Temp = nudDown.Minimum
            If Temp > nudDown.Maximum Then Temp = nudDown.Maximum
            nudDown.Value = Temp

        End If

        ' Range modes need the upper value above the lower; if the stored pair is inverted or
        ' equal, fixed defaults of 1000 and 900 are used instead.
        If Alarm > 2 AndAlso nudUp.Value - nudDown.Value < 1 Then
            nudUp.Value = 1000
            nudDown.Value = 900
        End If


        ' The correction is a signed 16-bit value in sixteenths, so a raw value of 40 shows as 2.5
        ' and -40 as -2.5.
        b = BitConverter.ToInt16(PressureSensorSettings, 2)
        nudCorrection.DecimalPlaces = 1
        nudCorrection.Increment = 0.5
        nudCorrection.Maximum = 100
        nudCorrection.Minimum = -100
        Temp = (b / 16)
        If Temp > 100 Then Temp = 100
        If Temp < -100 Then Temp = -100
        nudCorrection.Value = Temp


        ' Byte 17 is a flag byte: bit 0 archives alerts and bit 6 archives pressure.
        chk3.Checked = (PressureSensorSettings(17) And 1) > 0
        chk4.Checked = (PressureSensorSettings(17) And 64) > 0

    End Sub

    Private Sub nudUp_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudUp.ValueChanged

        ' Only in range modes does raising the upper value also raise the largest value the lower
        ' box allows. This keeps the lower value at least one below the upper.
        If cmbAlarm.SelectedIndex > 2 Then
            nudDown.Maximum = nudUp.Value - 1
        End If

    End Sub

    Private Sub nudDown_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudDown.ValueChanged

        If cmbAlarm.SelectedIndex > 2 Then
            nudUp.Minimum = nudDown.Value + 1
        End If

    End Sub

    Private Sub btnWrite_Click(sender As System.Object, e As System.EventArgs) Handles btnWrite.Click
        Dim Temp(17) As Byte
        Dim d As Int16

        Array.Copy(PressureSensorSettings, Temp, 18)

        ' Keeps bits 3 to 7 of byte 5 and puts the mode in the low three bits, as GetSettings reads
        ' it; the combo order must match mode numbers 0 to 4.
        Temp(5) = Temp(5) And &HF8      'hisorereza
        Temp(5) = Temp(5) + cmbAlarm.SelectedIndex

        If cmbAlarm.SelectedIndex = 2 Then
            ' Values are stored as sixteenths, low byte first. For example, 1000 becomes 16000,
            ' which is written as 128 then 62.
            d = nudUp.Value * 16
            Temp(10) = d And 255
            Temp(11) = (d >> 8) And 255

            d = nudDown.Value * 16
            Temp(6) = d And 255
            Temp(7) = (d >> 8) And 255

        Else
            d = nudUp.Value * 16
            Temp(6) = d And 255
            Temp(7) = (d >> 8) And 255

            d = nudDown.Value * 16
            Temp(10) = d And 255
            Temp(11) = (d >> 8) And 255

        End If

        ' A negative correction keeps its sign in the high byte: -2.5 gives -40, which is written
        ' as 216 then 255.
        d = nudCorrection.Value * 16
        Temp(2) = d And 255
        Temp(3) = (d >> 8) And 255

        If chk3.Checked Then
            Temp(17) = Temp(17) Or 1
        Else
            Temp(17) = Temp(17) And Not 1
        End If

        If chk4.Checked Then
            Temp(17) = Temp(17) Or 64
        Else
            Temp(17) = Temp(17) And Not 64
        End If


        ' The settings are encoded before this check, but nothing is sent unless login succeeds.
        If frmDevice.MyLogin = False Then Exit Sub

        If frmDevice.WriteSettingsSensor(Temp, 2) = True Then
            frmDevice.MyDisconnect()
            ' The cached bytes change only after a successful write, so a failed write leaves
            ' GetSettings showing the old device state.
            Array.Copy(Temp, PressureSensorSettings, 18)

            ' Byte 17 is copied into the humidity and temperature arrays as well, so their cached
            ' flag byte matches what was just written.
            HigroSensorSettings(17) = Temp(17)
            TempSensorSettings(17) = Temp(17)
        Else
            frmDevice.MyDisconnect()
            MsgBox(GetStringMsg(("write_error")), MsgBoxStyle.Critical)
        End If

    End Sub

    Private Sub cmbAlarm_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbAlarm.SelectedIndexChanged
        SetAlarmMode(cmbAlarm.SelectedIndex)

    End Sub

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
                ' Restores the floor that range modes may have raised, so a single upper threshold
                ' can again go down to 261.
                nudUp.Minimum = 261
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
                nudDown.Maximum = 1269

                lblU.Enabled = False
                lblD.Enabled = True

            Case 3
                picU.Visible = True
                picUD1.Visible = False
                picUD2.Visible = False
                picD.Visible = True

                nudUp.Enabled = True
                nudDown.Enabled = True

                ' In modes 3 and 4, each box's limit is tied to the other's current value. This is
                ' the same rule the ValueChanged handlers then keep up.
                nudUp.Minimum = nudDown.Value + 1
                nudDown.Maximum = nudUp.Value - 1

                lblU.Enabled = True
                lblD.Enabled = True

            Case 4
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

    Private Sub ucPressure_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' DropDownList stops free text, so SelectedIndex is always one of the listed modes or -1.
        cmbAlarm.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

End Class
