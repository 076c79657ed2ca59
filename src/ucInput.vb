''' <summary>
''' Edits two mutually exclusive input alarms and an alert-archiving option stored in bytes 16 and
''' 17 of the shared TempSensorSettings array. Setting Language relabels the controls and reloads
''' the check boxes from that array. btnWrite_Click writes an edited copy through frmDevice and
''' stores it back into TempSensorSettings only when the write succeeds.
''' </summary>
Public Class ucInput

    Public WriteOnly Property Language() As String
        Set(ByVal value As String)
            Select Case value
                Case "PL"
                    chkAlarm1.Text = "Alarm gdy na wejsciu jest napięcie"
                    chkAlarm2.Text = "Alarm gdy na wejsciu brak napięcia"
                    chkEeprom.Text = "Zapisuj w pamięci zdarzenia alarmowe"
                    btnWrite.Text = "Zapisz"
                Case "EN"
                    chkAlarm1.Text = "Alert if voltage is present on the input"
                    chkAlarm2.Text = "Alert if no voltage is present on the input"
                    chkEeprom.Text = "Archive alerts"
                    btnWrite.Text = "Write"
            End Select
            ' This runs for any value, even an unmatched one, so every assignment reloads the
            ' boxes.
            GetSettings()
        End Set
    End Property

    ''' <summary>
    ''' chkEeprom is set after the alarm boxes, whose CheckedChanged handlers may clear it.
    ''' </summary>
    Private Sub GetSettings()
        ' Subtracting &H4 maps the two-bit field: &H8 gives 4 (chkAlarm2), and &H4 gives 0
        ' (chkAlarm1). Both 0 and &HC fall to Case Else, which clears both boxes.
        Select Case (CInt(TempSensorSettings(16)) And &HC) - &H4
            Case &H4
                chkAlarm1.Checked = False
                chkAlarm2.Checked = True
            Case &H0
                chkAlarm1.Checked = True
                chkAlarm2.Checked = False
            Case Else
                chkAlarm1.Checked = False
                chkAlarm2.Checked = False
        End Select

        'eeprom event logs
        If (CInt(TempSensorSettings(17)) And &H8) <> 0 Then
            chkEeprom.Checked = True
        Else
            chkEeprom.Checked = False
        End If
    End Sub

    Private Sub btnWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        ' An upper bound of 17 holds 18 bytes. Editing a copy leaves TempSensorSettings untouched
        ' if the write fails.
        Dim settings(17) As Byte
        Array.Copy(TempSensorSettings, settings, 18)
        If chkEeprom.Checked Then
            settings(17) = CByte(settings(17) Or &H8)
        Else
            settings(17) = CByte(settings(17) And Not &H8)
        End If

        ' Clearing both bits first makes the checked alarm replace the old field. With no alarm
        ' checked, the field stays 0.
        settings(16) = CByte(settings(16) And Not &HC)
        If chkAlarm2.Checked Then
            settings(16) = CByte(settings(16) Or &H8)
        End If

        If chkAlarm1.Checked Then
            settings(16) = CByte(settings(16) Or &H4)
        End If

        ' A failed login returns without disconnecting or showing a message.
        If frmDevice.MyLogin() = False Then
            Exit Sub
        End If

        If frmDevice.WriteSettingsSensor(settings, 0) Then
            frmDevice.MyDisconnect()
            ' TempSensorSettings is updated only after the device accepted the bytes.
            Array.Copy(settings, TempSensorSettings, 18)
            Exit Sub
        End If

        frmDevice.MyDisconnect()
        MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Checking one alarm unchecks the other, whose handler disables chkEeprom. The last line here
    ''' then enables it again. chkEeprom is cleared only when no alarm is left.
    ''' </summary>
    Private Sub chkAlarm1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAlarm1.CheckedChanged
        If chkAlarm1.Checked Then
            chkAlarm2.Checked = False
        End If
        If chkAlarm1.Checked = False AndAlso chkAlarm2.Checked = False Then
            chkEeprom.Checked = False
            chkEeprom.Enabled = False
        End If
        chkEeprom.Enabled = chkAlarm1.Checked
    End Sub

    Private Sub chkAlarm2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAlarm2.CheckedChanged
        If chkAlarm2.Checked Then
            chkAlarm1.Checked = False
        End If
        If chkAlarm2.Checked = False AndAlso chkAlarm1.Checked = False Then
            chkEeprom.Checked = False
            chkEeprom.Enabled = False
        End If
        chkEeprom.Enabled = chkAlarm2.Checked
    End Sub
End Class
