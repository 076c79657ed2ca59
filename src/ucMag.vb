''' <summary>
''' Shows and edits the magnetic-field alarm settings held in the shared HigroSensorSettings byte
''' array, and writes them to the device. Setting Language relabels the controls, rebuilds cmbTime's
''' items and then calls GetSettings, which maps bytes 2, 5, 6–7 and 17 onto checkboxes and combo
''' selections. GetSettings needs cmbTime filled first, which is why Language calls it last.
''' btnWrite_Click does the reverse on an 18-byte copy, logs in and writes through frmDevice, and
''' copies the result back into the shared array only when the write succeeds.
''' </summary>
Public Class ucMag

    Public WriteOnly Property Language() As String
        Set(ByVal Value As String)
            ' Any other value leaves the labels and cmbTime items as they were, but GetSettings
            ' still runs.
            Select Case Value
                Case "PL"
                    lblMag1.Text = "Wartość progowa zmiany"
                    lblMag2.Text = "Minimalny czas trwania zmiany"

                    chkTimer.Text = "Zeruj timer czasu trwania zmiany"
                    chkMag1.Text = "Alarm gdy pole magnetyczne wzrosło"
                    chkMag2.Text = "Alarm gdy pole magnetyczne zmalało"
                    chkMag3.Text = "Zapisuj w pamięci zdarzenia alarmowe"
                    btnWrite.Text = "Zapisz"

                    cmbTime.Items.Clear()
                    cmbTime.Items.Add("0.08 sek.")
                    cmbTime.Items.Add("0.20 sek.")
                    cmbTime.Items.Add("0.48 sek.")
                    cmbTime.Items.Add("1 sek.")
                    cmbTime.Items.Add("2 sek.")
                    cmbTime.Items.Add("5 sek.")
                    cmbTime.Items.Add("10 sek.")
                Case "EN"
                    lblMag1.Text = "Threshold level of magnetic field change"
                    lblMag2.Text = "Minimum time of magnetic field change"

                    chkTimer.Text = "Reset debounce timer"
                    chkMag1.Text = "Alert if magnetic field increased"
                    chkMag2.Text = "Alert if magnetic field decreased"
                    chkMag3.Text = "Archive alerts"
                    btnWrite.Text = "Write"

                    cmbTime.Items.Clear()
                    cmbTime.Items.Add("0.08 sec.")
                    cmbTime.Items.Add("0.20 sec.")
                    cmbTime.Items.Add("0.48 sec.")
                    cmbTime.Items.Add("1 sec.")
                    cmbTime.Items.Add("2 sec.")
                    cmbTime.Items.Add("5 sec.")
                    cmbTime.Items.Add("10 sec.")

            End Select

            ' Called after the list is rebuilt because Items.Clear drops the selection, and
            ' GetSettings restores it from the stored bytes.
            GetSettings()
        End Set
    End Property

    ''' <summary>
    ''' Loads the controls from HigroSensorSettings without touching the device. Byte 5 selects one
    ''' alert direction: 1 checks chkMag1, 2 checks chkMag2, and anything else clears both.
    ''' </summary>
    Private Sub GetSettings()
        'Get stored settings
        Select Case HigroSensorSettings(5)
            Case 1
                chkMag1.Checked = True
                chkMag2.Checked = False
            Case 2
                chkMag1.Checked = False
                chkMag2.Checked = True
            Case Else
                chkMag1.Checked = False
                chkMag2.Checked = False
        End Select

        ' Only bit 3 of byte 17 is read here, and btnWrite_Click sets or clears just that bit
        ' while keeping the others.
        chkMag3.Checked = (HigroSensorSettings(17) And &H8) > 0

        ' Bytes 6 and 7 form one 16-bit value: bit 15 is the timer-reset flag and the lower 15
        ' bits are the threshold.
        Dim tmpData As UShort = BitConverter.ToUInt16(HigroSensorSettings, 6)
        If (tmpData And &H8000) <> 0 Then
            chkTimer.Checked = True
        Else
            chkTimer.Checked = False
        End If

        tmpData = CUShort(tmpData And 32767)

        ' Stored thresholds round up to the next listed step. For example, 150 falls in the <=200
        ' branch, giving index 5, which btnWrite_Click writes back as exactly 200.
        If tmpData <= 5 Then
            cmbVal.SelectedIndex = 0
        ElseIf tmpData <= 10 Then
            cmbVal.SelectedIndex = 1
        ElseIf tmpData <= 20 Then
            cmbVal.SelectedIndex = 2
        ElseIf tmpData <= 50 Then
            cmbVal.SelectedIndex = 3
        ElseIf tmpData <= 100 Then
            cmbVal.SelectedIndex = 4
        ElseIf tmpData <= 200 Then
            cmbVal.SelectedIndex = 5
        ElseIf tmpData <= 500 Then
            cmbVal.SelectedIndex = 6
        ElseIf tmpData <= 1000 Then
            cmbVal.SelectedIndex = 7
        ElseIf tmpData <= 2000 Then
            cmbVal.SelectedIndex = 8
        ElseIf tmpData <= 5000 Then
            cmbVal.SelectedIndex = 9
        Else
            cmbVal.SelectedIndex = 10
        End If

        ' Byte 2 is rounded the same way, so 10 gives index 2 and is written back as 16. A value
        ' above 250 leaves the previous selection in place.
        If HigroSensorSettings(2) <= 2 Then
            cmbTime.SelectedIndex = 0
        ElseIf HigroSensorSettings(2) <= 5 Then
            cmbTime.SelectedIndex = 1
        ElseIf HigroSensorSettings(2) <= 16 Then
            cmbTime.SelectedIndex = 2
        ElseIf HigroSensorSettings(2) <= 25 Then
            cmbTime.SelectedIndex = 3
        ElseIf HigroSensorSettings(2) <= 50 Then
            cmbTime.SelectedIndex = 4
        ElseIf HigroSensorSettings(2) <= 125 Then
            cmbTime.SelectedIndex = 5
        ElseIf HigroSensorSettings(2) <= 250 Then
            cmbTime.SelectedIndex = 6
        End If

    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        ' Indices 0 to 17 match the 18 bytes copied. Edits go to this copy, so the shared array
        ' stays unchanged if the write fails.
        Dim tmpBuf(17) As Byte

        Array.Copy(HigroSensorSettings, tmpBuf, 18)

        ' If both direction boxes are checked, the later assignment wins and 2 is stored.
        tmpBuf(5) = 0
        If chkMag1.Checked Then
            tmpBuf(5) = 1
        End If

        If chkMag2.Checked Then
            tmpBuf(5) = 2
        End If

        If chkMag3.Checked Then
            tmpBuf(17) = CByte(tmpBuf(17) Or &H8)
        Else
            tmpBuf(17) = CByte(tmpBuf(17) And &HF7)
        End If

        ' The low byte is written first, the order BitConverter reads on a little-endian host: 244
        ' + 1 × 256 = 500, which matches the <=500 bucket. With no selection, bytes 6–7 keep their
        ' copied values.
        Select Case cmbVal.SelectedIndex
            Case 0
                tmpBuf(6) = 0
                tmpBuf(7) = 0
            Case 1
                tmpBuf(6) = 10
                tmpBuf(7) = 0
            Case 2
                tmpBuf(6) = 20
                tmpBuf(7) = 0
            Case 3
                tmpBuf(6) = 50
                tmpBuf(7) = 0
            Case 4
                tmpBuf(6) = 100
                tmpBuf(7) = 0
            Case 5
                tmpBuf(6) = 200
                tmpBuf(7) = 0
            Case 6
                tmpBuf(6) = 244
                tmpBuf(7) = 1
            Case 7
                tmpBuf(6) = 232
                tmpBuf(7) = 3
            Case 8
                tmpBuf(6) = 208
                tmpBuf(7) = 7
            Case 9
                tmpBuf(6) = 136
                tmpBuf(7) = 19
            Case 10
                tmpBuf(6) = 16
                tmpBuf(7) = 39
        End Select

        ' This is applied after the threshold bytes because each case above rewrites byte 7 and
        ' would otherwise drop this bit.
        If chkTimer.Checked Then
            tmpBuf(7) = CByte(tmpBuf(7) Or &H80) 'Reset timer 
        End If

        Select Case cmbTime.SelectedIndex
            Case 0
                tmpBuf(2) = 2
            Case 1
                tmpBuf(2) = 5
            Case 2
                tmpBuf(2) = 16
            Case 3
                tmpBuf(2) = 25
            Case 4
                tmpBuf(2) = 50
            Case 5
                tmpBuf(2) = 125
            Case 6
                tmpBuf(2) = 250
        End Select

        ' A failed login ends the handler here with nothing written.
        If frmDevice.MyLogin() = False Then Exit Sub

        ' Both outcomes disconnect. Only success updates the shared array, so a later GetSettings
        ' shows what the device accepted.
        If frmDevice.WriteSettingsSensor(tmpBuf, 1) = True Then
            frmDevice.MyDisconnect()
            Array.Copy(tmpBuf, HigroSensorSettings, 18)

        Else
            frmDevice.MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
        End If

    End Sub

    Private Sub ucMag_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DropDownList blocks typed text, so SelectedIndex is either a listed item or -1.
        cmbVal.DropDownStyle = ComboBoxStyle.DropDownList
        cmbTime.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

End Class
