''' <summary>
''' Edits where a sensor's alarms go, stored in bytes 0 and 1 of the shared TempSensorSettings
''' array, as either eleven group flags or an 11-bit port number. Setting Language relabels the
''' controls and then calls GetSettings, which picks the mode from bit 3 of byte 1 and has
''' showAlarms fill either the group checkboxes or the port box. Switching the radio buttons redraws
''' through showAlarms from TempSensorSettings. btnWrite_Click encodes the controls into an 18-byte
''' copy, logs in through frmDevice and writes it. On success it stores the copy back in
''' TempSensorSettings and copies byte 17 into the humidity and pressure arrays.
''' </summary>
Public Class ucSensorAlarm

    Public WriteOnly Property Language() As String
        Set(ByVal value As String)
            ' An unrecognised code leaves the captions as they are, but the settings are still
            ' reloaded below.
            Select Case value
                Case "PL"
                    Me.rbGroup.Text = "Wysyłaj alarmy do grupy:"
                    Me.rbPort.Text = "Wysyłaj alarmy do portu:"
                    Me.btnWrite.Text = "Zapisz"
                Case "EN"
                    Me.rbGroup.Text = "Send alerts to group:"
                    Me.rbPort.Text = "Send alerts to port:"
                    Me.btnWrite.Text = "Write"
            End Select

            ' Assigning Language is what loads the stored settings into the controls.
            GetSettings()
        End Set
    End Property

    Private Sub GetSettings()
        ' Bit 3 of byte 1 is the mode flag: set means port mode, clear means group mode.
        If ((TempSensorSettings(1) And &H8) <> 0) Then
            Me.rbPort.Checked = True
            showAlarms(True)
        Else
            Me.rbGroup.Checked = True
            showAlarms(False)
        End If
    End Sub

    ''' <summary>
    ''' Port mode clears and disables every group box and shows the port. Group mode enables the
    ''' boxes, ticks them from the flag bits and empties the port box.
    ''' </summary>
    Private Sub showAlarms(ByVal PortMode As Boolean)
        If PortMode Then
            Me.chkGroupA.Checked = False
            Me.chkGroupB.Checked = False
            Me.chkGroupC.Checked = False
            Me.chkGroupD.Checked = False
            Me.chkGroupE.Checked = False
            Me.chkGroupF.Checked = False
            Me.chkGroupG.Checked = False
            Me.chkGroupH.Checked = False
            Me.chkGroupI.Checked = False
            Me.chkGroupJ.Checked = False
            Me.chkGroupK.Checked = False

            Me.chkGroupA.Enabled = False
            Me.chkGroupB.Enabled = False
            Me.chkGroupC.Enabled = False
            Me.chkGroupD.Enabled = False
            Me.chkGroupE.Enabled = False
            Me.chkGroupF.Enabled = False
            Me.chkGroupG.Enabled = False
            Me.chkGroupH.Enabled = False
            Me.chkGroupI.Enabled = False
            Me.chkGroupJ.Enabled = False
            Me.chkGroupK.Enabled = False

            Me.txtPort.Enabled = True
            ' The low 8 bits come from byte 0 and the high 3 from bits 0-2 of byte 1. For example,
            ' bytes &HE8 and &H0B give 232 + (3 << 8) = 1000.
            Me.txtPort.Text = ((TempSensorSettings(0) + ((TempSensorSettings(1) And 7) << 8))).ToString

        Else
            Me.chkGroupA.Enabled = True
            Me.chkGroupB.Enabled = True
            Me.chkGroupC.Enabled = True
            Me.chkGroupD.Enabled = True
            Me.chkGroupE.Enabled = True
            Me.chkGroupF.Enabled = True
            Me.chkGroupG.Enabled = True
            Me.chkGroupH.Enabled = True
            Me.chkGroupI.Enabled = True
            Me.chkGroupJ.Enabled = True
            Me.chkGroupK.Enabled = True

            ' Groups A to H are bits 0 to 7 of byte 0; for example, byte 0 = &H05 ticks A and C.
            Me.chkGroupA.Checked = ((TempSensorSettings(0) And 1) <> 0)
            Me.chkGroupB.Checked = ((TempSensorSettings(0) And 2) <> 0)
            Me.chkGroupC.Checked = ((TempSensorSettings(0) And 4) <> 0)
            Me.chkGroupD.Checked = ((TempSensorSettings(0) And 8) <> 0)
            Me.chkGroupE.Checked = ((TempSensorSettings(0) And &H10) <> 0)
            Me.chkGroupF.Checked = ((TempSensorSettings(0) And &H20) <> 0)
            Me.chkGroupG.Checked = ((TempSensorSettings(0) And &H40) <> 0)
            Me.chkGroupH.Checked = ((TempSensorSettings(0) And &H80) <> 0)

            Me.chkGroupI.Checked = ((TempSensorSettings(1) And 1) <> 0)
            Me.chkGroupJ.Checked = ((TempSensorSettings(1) And 2) <> 0)
            Me.chkGroupK.Checked = ((TempSensorSettings(1) And 4) <> 0)

            Me.txtPort.Enabled = False
            Me.txtPort.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' The handler ignores whether rbGroup became checked or unchecked. Any ticks not yet written
    ''' are replaced by the stored values.
    ''' </summary>
    Private Sub rbGroup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGroup.CheckedChanged
        showAlarms(False)
    End Sub

    Private Sub rbPort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPort.CheckedChanged
        showAlarms(True)
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        ' Array.Copy needs TempSensorSettings to hold at least 18 bytes.
        Dim SettingsSensor(17) As Byte
        Array.Copy(TempSensorSettings, SettingsSensor, 18)

        ' Clears byte 0 and the low nibble of byte 1, which holds groups I-K or the port's high
        ' bits, plus the mode flag. The upper nibble is kept.
        SettingsSensor(0) = 0
        SettingsSensor(1) = SettingsSensor(1) And &HF0

        ' If neither radio button is checked, both fields stay cleared.
        If Me.rbGroup.Checked Then
            If Me.chkGroupA.Checked Then SettingsSensor(0) = SettingsSensor(0) Or &H1
            If Me.chkGroupB.Checked Then SettingsSensor(0) = SettingsSensor(0) Or &H2
            If Me.chkGroupC.Checked Then SettingsSensor(0) = SettingsSensor(0) Or &H4
            If Me.chkGroupD.Checked Then SettingsSensor(0) = SettingsSensor(0) Or &H8
            If Me.chkGroupE.Checked Then SettingsSensor(0) = SettingsSensor(0) Or &H10
            If Me.chkGroupF.Checked Then SettingsSensor(0) = SettingsSensor(0) Or &H20
            If Me.chkGroupG.Checked Then SettingsSensor(0) = SettingsSensor(0) Or &H40
            If Me.chkGroupH.Checked Then SettingsSensor(0) = SettingsSensor(0) Or &H80

            If Me.chkGroupI.Checked Then SettingsSensor(1) = SettingsSensor(1) Or &H1
            If Me.chkGroupJ.Checked Then SettingsSensor(1) = SettingsSensor(1) Or &H2
            If Me.chkGroupK.Checked Then SettingsSensor(1) = SettingsSensor(1) Or &H4
        End If

        If Me.rbPort.Checked Then
            SettingsSensor(0) = Val(Me.txtPort.Text) And &HFF
            ' The port is 11 bits: the low 8 go in byte 0 and the high 3 in bits 0-2 of byte 1.
            ' For example, 1000 (&H3E8) gives &HE8 and 3, and byte 1 becomes &H0B with the flag
            ' added, and its upper nibble as read. Above 2047 only the low 11 bits are kept.
            SettingsSensor(1) = SettingsSensor(1) Or ((Val(Me.txtPort.Text) And &H7FF) >> 8)
            SettingsSensor(1) = SettingsSensor(1) Or &H8
        End If

        ' If the login fails, nothing is written and no message is shown.
        If Not frmDevice.MyLogin Then Exit Sub
        If frmDevice.WriteSettingsSensor(SettingsSensor, &H0) Then
            frmDevice.MyDisconnect()
            ' The shared copy is updated only after a successful write, so a failed write leaves
            ' the previous settings in place.
            Array.Copy(SettingsSensor, TempSensorSettings, 18)
            HigroSensorSettings(17) = SettingsSensor(17)
            PressureSensorSettings(17) = SettingsSensor(17)
        Else
            ' The device is disconnected on both outcomes.
            frmDevice.MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub txtPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPort.KeyPress
        ' Only Enter, Backspace and characters that IsNumeric accepts get through; every other key
        ' press is swallowed.
        If (Not Microsoft.VisualBasic.Asc(e.KeyChar) = Keys.Enter) And (Not Microsoft.VisualBasic.Asc(e.KeyChar) = Keys.Back) And (Not IsNumeric(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub
End Class
