''' <summary>
''' Shows and edits the GSM alarm part of the shared GsmSettings byte buffer. The group and sensor
''' checklists map to bit masks at offsets 8 to 11, the signature flag to bit 7 of byte 12, the scan
''' range to a threshold byte at 14, and the signature password to the zero-terminated field at
''' &amp;H40. Setting Language fills the labels and checklists, then calls GetSettings to copy the
''' buffer into the controls. The Write button reverses that mapping into a copy of the buffer and
''' passes it to frmDevice.WriteSettingsGsm, but only when frmDevice.MyLogin is True.
''' </summary>
Public Class ucGsmAlarm

    Public WriteOnly Property Language() As String
        Set(ByVal value As String)
            ' Any value other than PL or EN leaves the texts and lists as they are, yet
            ' GetSettings still runs below, so the lists must already have been filled by an
            ' earlier call.
            Select Case value
                Case "PL"
                    lblAlarm.Text = "Powiadamiaj przez GSM o alarmach z:"
                    chkSign.Text = "Sprawdzaj cyfrowy podpis"
                    lblPswd.Text = "Hasło podpisu:"
                    lblRange.Text = "Zasięg skanowania:"
                    btnWrite.Text = "Zapisz"

                    clbGroup.Items.Clear()
                    clbGroup.Items.Add("grupy A")
                    clbGroup.Items.Add("grupy B")
                    clbGroup.Items.Add("grupy C")
                    clbGroup.Items.Add("grupy D")
                    clbGroup.Items.Add("grupy E")
                    clbGroup.Items.Add("grupy F")
                    clbGroup.Items.Add("grupy G")
                    clbGroup.Items.Add("grupy H")
                    clbGroup.Items.Add("grupy I")
                    clbGroup.Items.Add("grupy J")
                    clbGroup.Items.Add("grupy K")
                    clbGroup.Items.Add("grupy L")

                    ' There are nine sensor entries here and ten in the English list. The sensor
                    ' loops in GetSettings and btnWrite_Click take their bound from Items.Count,
                    ' so each language reads and writes as many bits as it shows.
                    clbSensor.Items.Clear()
                    clbSensor.Items.Add("czujnika ruchu")
                    clbSensor.Items.Add("czujnika położenia")
                    clbSensor.Items.Add("czujnika temperatury")
                    clbSensor.Items.Add("czujnika wilgotności")
                    clbSensor.Items.Add("czujnika Halla/wejścia")
                    clbSensor.Items.Add("czujnika spoczynku")
                    clbSensor.Items.Add("timera")
                    clbSensor.Items.Add("czujnika zmiany poł.")
                    clbSensor.Items.Add("magnetometru")

                Case "EN"
                    lblAlarm.Text = "Notify via GSM of alerts from:"
                    chkSign.Text = "Check the digital signature"
                    lblPswd.Text = "Signature password:"
                    lblRange.Text = "Scan range:"
                    btnWrite.Text = "Write"

                    clbGroup.Items.Clear()
                    clbGroup.Items.Add("group A")
                    clbGroup.Items.Add("group B")
                    clbGroup.Items.Add("group C")
                    clbGroup.Items.Add("group D")
                    clbGroup.Items.Add("group E")
                    clbGroup.Items.Add("group F")
                    clbGroup.Items.Add("group G")
                    clbGroup.Items.Add("group H")
                    clbGroup.Items.Add("group I")
                    clbGroup.Items.Add("group J")
                    clbGroup.Items.Add("group K")
                    clbGroup.Items.Add("group L")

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

            End Select

            ' This runs after the lists are rebuilt because Items.Clear drops the check states,
            ' which GetSettings restores from the buffer.
            GetSettings()

        End Set
    End Property

    Public Sub GetSettings()

        '*** Czujniki przez GSM ***
        Dim buf As UInt16
        ' Bytes 8 and 9 form one 16-bit mask, with bit i checking group i. On a little-endian
        ' machine byte 8 is the low half, matching how btnWrite_Click writes it; byte 8 = &H05 and
        ' byte 9 = &H01 give &H0105, which checks groups A, C and I.
        buf = BitConverter.ToUInt16(GsmSettings, &H8)
        For i As Integer = 0 To 11
            clbGroup.SetItemChecked(i, Not (buf And 2 ^ i) = 0)
        Next
        buf = BitConverter.ToUInt16(GsmSettings, &HA)
        For i As Integer = 0 To clbSensor.Items.Count - 1
            clbSensor.SetItemChecked(i, Not (buf And 2 ^ i) = 0)
        Next

        ' Only bit 7 of byte 12 is read here; btnWrite_Click keeps the other bits.
        If (Not (GsmSettings(12) And (1 << 7)) = 0) Then
            chkSign.Checked = True
        Else
            chkSign.Checked = False
        End If

        'range
        If GsmSettings(14) <= &H80 Then
            ' Each threshold is the upper bound of one band, tested from the smallest up, so the
            ' first match wins. For example, &HAA passes &HA7 but not &HAD and selects index 4,
            ' and anything above &HC1 gives index 0.
            cmbRange.SelectedIndex = 6
        ElseIf GsmSettings(14) <= &HA7 Then
            cmbRange.SelectedIndex = 5
        ElseIf GsmSettings(14) <= &HAD Then
            cmbRange.SelectedIndex = 4
        ElseIf GsmSettings(14) <= &HB5 Then
            cmbRange.SelectedIndex = 3
        ElseIf GsmSettings(14) <= &HBB Then
            cmbRange.SelectedIndex = 2
        ElseIf GsmSettings(14) <= &HC1 Then
            cmbRange.SelectedIndex = 1
        Else
            cmbRange.SelectedIndex = 0
        End If

        '*** Password ***
        txtAlarmPswd.Text = ""
        ' This reads at most 16 bytes, &H40 to &H4F, and stops at the first zero. The device's
        ' login password follows at &H50.
        For i As Integer = &H40 To &H4F
            If GsmSettings(i) = 0 Then
                Exit For
            End If
            txtAlarmPswd.Text += Chr(GsmSettings(i))
        Next
    End Sub
    Private Sub ucGsmAlarm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DropDownList stops free text, so SelectedIndex is the only range input btnWrite_Click
        ' reads.
        cmbRange.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        If frmDevice.MyLogin = False Then Exit Sub

        Dim temp(255) As Byte
        Dim i As Integer
        ' Copying 256 bytes needs GsmSettings to hold at least that many. Starting from a copy
        ' keeps every byte this control doesn't edit.
        Array.Copy(GsmSettings, temp, 256)

        '*** Czujniki GSM ***
        temp(8) = 0
        ' Groups 0 to 7 go to byte 8 and groups 8 to 11 to byte 9, bit i for item i, which is the
        ' reverse of the mask read in GetSettings.
        For i = 0 To 7
            If clbGroup.GetItemCheckState(i) = CheckState.Checked Then
                temp(8) = temp(8) Or (2 ^ i)
            End If
        Next
        temp(9) = 0
        For i = 0 To 3
            If clbGroup.GetItemCheckState(i + 8) = CheckState.Checked Then
                temp(9) = temp(9) Or (2 ^ i)
            End If
        Next

        temp(10) = 0
        For i = 0 To 7
            If clbSensor.GetItemCheckState(i) = CheckState.Checked Then
                temp(10) = temp(10) Or (2 ^ i)
            End If
        Next
        temp(11) = 0
        ' Sensors past the eighth fill byte 11 from bit 0. With ten items this runs for i = 0 and
        ' 1, with nine only for i = 0.
        For i = 0 To clbSensor.Items.Count - 1 - 8
            If clbSensor.GetItemCheckState(i + 8) = CheckState.Checked Then
                temp(11) = temp(11) Or (2 ^ i)
            End If
        Next

        ' Only bit 7 is cleared and then set again from the checkbox, so the other flags in byte
        ' 12 survive.
        temp(12) = temp(12) And &H7F
        If chkSign.Checked Then
            temp(12) = temp(12) Or &H80
        End If

        'range
        Select Case cmbRange.SelectedIndex - 1
            ' SelectedIndex is shifted down by one, so index 6 writes &H80 and index 1 writes
            ' &HC1. Index 0, or no selection (-1), falls to Case Else and writes &HC9. Each value
            ' is the top of a band that GetSettings maps back to the same index.
            Case 5
                temp(14) = &H80
            Case 4
                temp(14) = &HA7
            Case 3
                temp(14) = &HAD
            Case 2
                temp(14) = &HB5
            Case 1
                temp(14) = &HBB
            Case 0
                temp(14) = &HC1
            Case Else
                temp(14) = &HC9
        End Select

        ' Zeroing all sixteen bytes first means a shorter new password leaves none of the old one
        ' behind.
        For i = &H40 To &H4F
            temp(i) = 0
        Next

        '*** Password ***
        ' At most 16 characters, the field cleared above.
        For i = 0 To Math.Min(txtAlarmPswd.Text.Length, 16) - 1
            ' Characters past the sixteenth are not written.
            temp(i + &H40) = Asc(txtAlarmPswd.Text.Substring(i, 1))
        Next
        ' After the loop, i equals the length written, so the zero ends the password right after
        ' its last character.
        If (i < 16) Then
            temp(i + &H40) = 0
        End If

        ' Only the edited copy is passed on; GsmSettings itself is not changed here.
        frmDevice.WriteSettingsGsm(temp)
    End Sub
End Class
