''' <summary>
''' Shows and edits an accelerometer alarm setup that is kept in the shared byte arrays
''' TempSensorSettings and AccSensorSettings. Setting Language fills the alarm list, the timer combo
''' and the captions, then calls GetSettings to turn the stored bytes into check marks, a timer
''' choice and a trackbar position. btnWrite_Click turns the controls back into bytes and writes
''' them through frmDevice in two steps: TempSensorSettings first with 0, then AccSensorSettings
''' with 8. Each shared array is updated only after its own write succeeds. Language must be set
''' first, because until then the lists have no items to check or select.
''' </summary>
Public Class ucAcc
    ''' <summary>
    ''' Prefix for lblTb. It stays Nothing until Language gets "PL" or "EN", so the label would then
    ''' show only the percentage.
    ''' </summary>
    Private msgSensitivity As String
    Public WriteOnly Property Language As String
        Set(value As String)
            ' Both lists are emptied here, so a value other than "PL" or "EN" leaves them empty,
            ' while GetSettings needs six alarm items and nine timer items to address by index.
            clbAlarm.Items.Clear()
            cmbTime.Items.Clear()

            Select Case value
                ' Item order is the contract with GetSettings and btnWrite_Click. Alarm items 0, 1
                ' and 5 map to single bits, items 2-4 are mutually exclusive, and timer indexes
                ' 0-8 stand for 0, 15, 30, 60, 120, 300, 600, 1800 and 3600 seconds.
                Case "PL"
                    msgSensitivity = "Czułość"
                    clbAlarm.Items.Add("Alarm gdy urządzenie poruszono")
                    clbAlarm.Items.Add("Alarm gdy urządzenie jest w spoczynku")
                    clbAlarm.Items.Add("Alarm gdy urządzenie leży poziomo")
                    clbAlarm.Items.Add("Alarm gdy urządzenie ustawiono pionowo")
                    clbAlarm.Items.Add("Alarm gdy urządzenie obrócono")
                    clbAlarm.Items.Add("Alarm gdy urządzenie zmieniło pozycję")
                    lblTime.Text = "Timer uruchamiany alarmem:"
                    cmbTime.Items.Add("0 min.")
                    cmbTime.Items.Add("15 sek.")
                    cmbTime.Items.Add("30 sek.")
                    cmbTime.Items.Add("1 min.")
                    cmbTime.Items.Add("2 min.")
                    cmbTime.Items.Add("5 min.")
                    cmbTime.Items.Add("10 min.")
                    cmbTime.Items.Add("30 min.")
                    cmbTime.Items.Add("60 min.")
                    chkEeprom.Text = "Zapisuj w pamięci  zdarzenia alarmowe"
                    btnWrite.Text = "Zapisz"
                Case "EN"
                    msgSensitivity = "Sensitivity"
                    clbAlarm.Items.Add("Alert when the device is in move")
                    clbAlarm.Items.Add("Alert when the device is at rest")
                    clbAlarm.Items.Add("Alert when the device is horizontally")
                    clbAlarm.Items.Add("Alert when the device is upright")
                    clbAlarm.Items.Add("Alert when the device is rotated")
                    clbAlarm.Items.Add("Alert if the device changed position")
                    lblTime.Text = "Alert timer:"
                    cmbTime.Items.Add("0 min.")
                    cmbTime.Items.Add("15 sec.")
                    cmbTime.Items.Add("30 sec.")
                    cmbTime.Items.Add("1 min.")
                    cmbTime.Items.Add("2 min.")
                    cmbTime.Items.Add("5 min.")
                    cmbTime.Items.Add("10 min.")
                    cmbTime.Items.Add("30 min.")
                    cmbTime.Items.Add("60 min.")
                    chkEeprom.Text = "Archive alerts"
                    btnWrite.Text = "Write"
            End Select
            ' Clearing the lists dropped their check states and selection, so they are read again
            ' from the stored bytes.
            GetSettings()
        End Set
    End Property

    Private Sub GetSettings()
        ' Byte 14 is the low byte and byte 15 the high byte of a count of seconds, as
        ' btnWrite_Click writes them. For example, &H2C and &H01 give 300, which selects "5 min.".
        Dim iTime As UInt16 = BitConverter.ToUInt16(AccSensorSettings, 14)
        'Czytanie konfiguracji do GUI
        If TempSensorSettings(16) And &H10 Then
            clbAlarm.SetItemChecked(0, True)
        Else
            clbAlarm.SetItemChecked(0, False)
        End If
        If TempSensorSettings(16) And &H20 Then
            clbAlarm.SetItemChecked(1, True)
        Else
            clbAlarm.SetItemChecked(1, False)
        End If
        If TempSensorSettings(16) And &H40 Then
            clbAlarm.SetItemChecked(5, True)
        Else
            clbAlarm.SetItemChecked(5, False)
        End If

        ' The two low bits, 1, 2 or 3, select exactly one of items 2-4; 0 leaves all three
        ' unchecked. Bits 2-3 are the Hall alarm's (ucHall).
        Select Case (TempSensorSettings(16) And 3) - 1
            Case 0
                clbAlarm.SetItemChecked(2, True)
                clbAlarm.SetItemChecked(3, False)
                clbAlarm.SetItemChecked(4, False)
            Case 1
                clbAlarm.SetItemChecked(2, False)
                clbAlarm.SetItemChecked(3, True)
                clbAlarm.SetItemChecked(4, False)
            Case 2
                clbAlarm.SetItemChecked(2, False)
                clbAlarm.SetItemChecked(3, False)
                clbAlarm.SetItemChecked(4, True)
            Case Else
                clbAlarm.SetItemChecked(2, False)
                clbAlarm.SetItemChecked(3, False)
                clbAlarm.SetItemChecked(4, False)
        End Select
        ' The box is checked if either of the two low bits of byte 17 is set. Writing sets or
        ' clears both bits together.
        If (TempSensorSettings(17) And &H3) > 0 Then
            chkEeprom.Checked = True
        Else
            chkEeprom.Checked = False
        End If
        ' A stored value between presets is rounded up to the next option. For example, 45 gives
        ' index 3 ("1 min."), and anything above 1800 gives "60 min.".
        If (iTime = 0) Then
            cmbTime.SelectedIndex = 0
        ElseIf (iTime <= 15) Then
            cmbTime.SelectedIndex = 1
        ElseIf (iTime <= 30) Then
            cmbTime.SelectedIndex = 2
        ElseIf (iTime <= 60) Then
            cmbTime.SelectedIndex = 3
        ElseIf (iTime <= 120) Then
            cmbTime.SelectedIndex = 4
        ElseIf (iTime <= 300) Then
            cmbTime.SelectedIndex = 5
        ElseIf (iTime <= 600) Then
            cmbTime.SelectedIndex = 6
        ElseIf (iTime <= 1800) Then
            cmbTime.SelectedIndex = 7
        Else
            cmbTime.SelectedIndex = 8
        End If
        ' A larger byte 6 means a lower percentage. For example, &H06 is below &H08 but at least
        ' &H04, so it gives position 3 and 25%. Values 0 and 1 both give 100%.
        If (AccSensorSettings(6) >= &H10) Then
            tbSensitivity.Value = 1
            lblTb.Text = msgSensitivity & " 6%"
        ElseIf (AccSensorSettings(6) >= &H8) Then
            tbSensitivity.Value = 2
            lblTb.Text = msgSensitivity & " 12%"
        ElseIf (AccSensorSettings(6) >= &H4) Then
            tbSensitivity.Value = 3
            lblTb.Text = msgSensitivity & " 25%"
        ElseIf (AccSensorSettings(6) >= &H2) Then
            tbSensitivity.Value = 4
            lblTb.Text = msgSensitivity & " 50%"
        Else
            tbSensitivity.Value = 5
            lblTb.Text = msgSensitivity & " 100%"
        End If
    End Sub
    Private Sub btnWrite_Click(sender As Object, e As EventArgs) Handles btnWrite.Click
        ' Both settings arrays are handled as their first 18 bytes, indexes 0-17.
        Dim baConfig(17) As Byte

        Array.Copy(TempSensorSettings, baConfig, 18)

        ' If several of items 2-4 were checked, the last one would win. For example, item 3 with
        ' stored Hall bits &H4 and item 0 checked gives 2 Or &H4 Or &H10 = &H16.
        baConfig(16) = 0
        If clbAlarm.GetItemChecked(2) = True Then baConfig(16) = 1
        If clbAlarm.GetItemChecked(3) = True Then baConfig(16) = 2
        If clbAlarm.GetItemChecked(4) = True Then baConfig(16) = 3
        ' The Hall alarm's bits (ucHall) are kept.
        baConfig(16) = baConfig(16) Or (TempSensorSettings(16) And &HC)
        If clbAlarm.GetItemChecked(0) = True Then baConfig(16) = baConfig(16) Or &H10
        If clbAlarm.GetItemChecked(1) = True Then baConfig(16) = baConfig(16) Or &H20
        If clbAlarm.GetItemChecked(5) = True Then baConfig(16) = baConfig(16) Or &H40

        ' Only the two low bits of byte 17 change; the other bits keep the copied values.
        If chkEeprom.Checked = True Then
            baConfig(17) = baConfig(17) Or &H3
        Else
            baConfig(17) = baConfig(17) And &HFC
        End If

        ' When not logged in, nothing is written and no message is shown.
        If frmDevice.MyLogin = False Then
            Return
        End If
        ' If this first write fails, the device is disconnected, an error is shown and the
        ' accelerometer bytes are not sent.
        If frmDevice.WriteSettingsSensor(baConfig, 0) = True Then
            Array.Copy(baConfig, TempSensorSettings, 18)
        Else
            frmDevice.MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
            Return
        End If

        ' baConfig is reused, now starting from AccSensorSettings, and byte 7 is zeroed on every
        ' write.
        Array.Copy(AccSensorSettings, baConfig, 18)
        baConfig(7) = 0

        ' This reverses the GetSettings mapping: position 1 gives &H10 and position 5 gives &H1.
        ' Any other value leaves byte 6 as copied.
        Select Case (tbSensitivity.Value - 1)
            Case 4
                baConfig(6) = &H1
            Case 3
                baConfig(6) = &H2
            Case 2
                baConfig(6) = &H4
            Case 1
                baConfig(6) = &H8
            Case 0
                baConfig(6) = &H10
        End Select
        ' Seconds are written as explicit low and high bytes. For example, index 7 gives &H07 and
        ' &H08, which is &H0708 = 1800, and index 8 gives &H0E10 = 3600. With no selection (-1),
        ' the copied bytes stay.
        Select Case (cmbTime.SelectedIndex)
            Case 0
                baConfig(15) = &H0
                baConfig(14) = &H0
            Case 1
                baConfig(15) = &H0
                baConfig(14) = &HF
            Case 2
                baConfig(15) = &H0
                baConfig(14) = &H1E
            Case 3
                baConfig(15) = &H0
                baConfig(14) = &H3C
            Case 4
                baConfig(15) = &H0
                baConfig(14) = &H78
            Case 5
                baConfig(15) = &H1
                baConfig(14) = &H2C
            Case 6
                baConfig(15) = &H2
                baConfig(14) = &H58
            Case 7
                baConfig(15) = &H7
                baConfig(14) = &H8
            Case 8
                baConfig(15) = &HE
                baConfig(14) = &H10
        End Select

        ' The device is disconnected in both branches, so the connection ends after this write
        ' whatever the result.
        If frmDevice.WriteSettingsSensor(baConfig, 8) = True Then
            frmDevice.MyDisconnect()
            Array.Copy(baConfig, AccSensorSettings, 18)
        Else
            frmDevice.MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
        End If
    End Sub
    ''' <summary>
    ''' Only the label changes while scrolling. The bytes change only when Write is clicked, using
    ''' the same percentages as GetSettings.
    ''' </summary>
    Private Sub tbSensitivity_Scroll(sender As Object, e As EventArgs) Handles tbSensitivity.Scroll
        Dim iV As Integer
        Dim tb As TrackBar
        tb = sender
        iV = tb.Value - 1
        Select Case iV
            Case 0
                lblTb.Text = msgSensitivity & " 6%"
            Case 1
                lblTb.Text = msgSensitivity & " 12%"
            Case 2
                lblTb.Text = msgSensitivity & " 25%"
            Case 3
                lblTb.Text = msgSensitivity & " 50%"
            Case 4
                lblTb.Text = msgSensitivity & " 100%"
        End Select
    End Sub
    ''' <summary>
    ''' ItemCheck is raised before the new state is applied. Unchecking the other two orientation
    ''' items here keeps at most one of items 2-4 checked. The nested SetItemChecked calls raise
    ''' this handler again with Unchecked, which it ignores.
    ''' </summary>
    Private Sub clbAlarm_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles clbAlarm.ItemCheck
        If (e.NewValue = CheckState.Checked) Then
            Select Case (e.Index - 2)
                Case 0
                    clbAlarm.SetItemChecked(3, False)
                    clbAlarm.SetItemChecked(4, False)
                Case 1
                    clbAlarm.SetItemChecked(2, False)
                    clbAlarm.SetItemChecked(4, False)
                Case 2
                    clbAlarm.SetItemChecked(2, False)
                    clbAlarm.SetItemChecked(3, False)
            End Select
        End If
    End Sub
End Class
