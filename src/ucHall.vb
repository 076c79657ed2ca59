''' <summary>
''' Lets the user view and change a sensor's magnetic-field alarm mode and alert archiving, which
''' are stored as bits in bytes 16 and 17 of the shared TempSensorSettings array. Setting Language
''' relabels the controls and then loads the boxes from that array. The two alarm boxes exclude each
''' other and gate the archive box. The write button packs the boxes into a copy of the first 18
''' bytes, sends it through frmDevice, and stores it back only on success.
''' </summary>
Public Class ucHall

    Public WriteOnly Property Language() As String
        Set(ByVal value As String)
            Select Case value
                Case "PL"
                    chkAlarm1.Text = "Alarm gdy pole magnetyczne jest duże"
                    chkAlarm2.Text = "Alarm gdy brak pola magntycznego"
                    chkEeprom.Text = "Zapisuj w pamięci zdarzenia alarmowe"
                    btnWrite.Text = "Zapisz"
                Case "EN"
                    chkAlarm1.Text = "Alert if magnetic field is present"
                    chkAlarm2.Text = "Alert if magnetic field is not present"
                    chkEeprom.Text = "Archive alerts"
                    btnWrite.Text = "Write"
            End Select

            ' The boxes are refreshed from the cached settings each time a language is set.
            GetSettings()

        End Set
    End Property

    ''' <summary>
    ''' Pobierz ustawienia czujnika
    ''' </summary>
    Private Sub GetSettings()

        ' Only bits 0x0C of byte 16 pick the mode. For example, 0x3F And 0xC gives 0xC, which
        ' matches neither case, so both boxes end up unchecked, just as with 0.
        Select Case TempSensorSettings(16) And &HC

            Case &H8
                chkAlarm1.Checked = False
                chkAlarm2.Checked = True

            Case &H4
                chkAlarm1.Checked = True
                chkAlarm2.Checked = False

            Case Else
                chkAlarm1.Checked = False
                chkAlarm2.Checked = False

        End Select

        ' Set after the alarm boxes, whose CheckedChanged handlers may clear it.
        'zapis do EEPROMU
        If (TempSensorSettings(17) And &H8) <> 0 Then
            chkEeprom.Checked = True
        Else
            chkEeprom.Checked = False
        End If

    End Sub

    Private Sub btnWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWrite.Click

        Dim TempSettings(17) As Byte

        ' The copy keeps the shared array untouched until the device accepts the write;
        ' TempSensorSettings must hold at least 18 bytes.
        Array.Copy(TempSensorSettings, TempSettings, 18)

        If chkEeprom.Checked = True Then
            TempSettings(17) = TempSettings(17) Or &H8
        Else
            TempSettings(17) = TempSettings(17) And (Not &H8)
        End If

        ' Both alarm bits are cleared before one is set. For example, 0x3F becomes 0x33, and with
        ' alarm 1 checked it becomes 0x37.
        TempSettings(16) = TempSettings(16) And (Not &HC)

        If chkAlarm2.Checked = True Then
            TempSettings(16) = TempSettings(16) Or &H8
        End If

        If chkAlarm1.Checked = True Then
            TempSettings(16) = TempSettings(16) Or &H4
        End If

        ' When MyLogin is False, the method quits silently with nothing sent.
        If frmDevice.MyLogin = False Then Return

        If frmDevice.WriteSettingsSensor(TempSettings, 0) = True Then
            frmDevice.MyDisconnect()
            ' Later GetSettings calls therefore show only what the device accepted.
            Array.Copy(TempSettings, TempSensorSettings, 18)
        Else
            frmDevice.MyDisconnect()
            MsgBox(modMireza.GetStringMsg("write_error"), MsgBoxStyle.Critical)
            Return
        End If

    End Sub

    ''' <summary>
    ''' Unchecking the other box fires its own handler too. The archive box stays usable only while
    ''' an alarm is selected, and is cleared only when none is.
    ''' </summary>
    Private Sub chkAlarm1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlarm1.CheckedChanged
        If chkAlarm1.Checked = True Then chkAlarm2.Checked = False
        If chkAlarm1.Checked = False AndAlso chkAlarm2.Checked = False Then
            chkEeprom.Checked = False
            chkEeprom.Enabled = False
        End If
        ' Unchecking chkAlarm2 above runs its handler, which disables the archive box; this line
        ' re-enables it.
        chkEeprom.Enabled = chkAlarm1.Checked
    End Sub

    Private Sub chkAlarm2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlarm2.CheckedChanged
        If chkAlarm2.Checked = True Then chkAlarm1.Checked = False
        If chkAlarm2.Checked = False AndAlso chkAlarm1.Checked = False Then
            chkEeprom.Checked = False
            chkEeprom.Enabled = False
        End If
        chkEeprom.Enabled = chkAlarm2.Checked
    End Sub
End Class
