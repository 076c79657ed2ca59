''' <summary>
''' Shows localized text for a data-clearing operation and a logging-period selector whose value
''' lives in bits 4–5 of byte 5 of TempSensorSettings. On click, it clears the device data and, if
''' the selector is enabled, writes the updated settings back. Setting Language reloads the selector
''' through GetSettings, so TempSensorSettings and CurrDevice must already be filled.
''' </summary>
Public Class ucData
    Dim InfoMsg As String

    Public WriteOnly Property Language() As String
        Set(ByVal value As String)

            Select Case value
                Case "PL"
                    btnClear.Text = "Skasuj dane"
                    lblInfo.Text = "Operacja skasowania danych:" & Chr(10) & _
                    "- usuwa wszystkie zarejestrowane dane" & Chr(10) & _
                    "- ustawia zegarek urządzenia" & Chr(10) & _
                    "- włącza możliwość rejestracji danych" & Chr(10) & _
                    "- nie wpływa na ustawienia konfiguracyjne" & Chr(10) & Chr(10) & _
                    "Zalecane jest wykonanie tej operacji:" & Chr(10) & _
                    "- w nowym urządzeniu" & Chr(10) & _
                    "- po wymianie firmware" & Chr(10) & _
                    "- po całkowitym rozładowaniu baterii" & Chr(10) & _
                    "- po zmianie czasu zimowy-letni"
                    lblPeriod.Text = "Gdy nie ma alarmu zapisuj dane co"
                Case "EN"
                    btnClear.Text = "Clear data"
                    lblInfo.Text = "This operation:" & Chr(10) & _
                    "- delete all registered data" & Chr(10) & _
                    "- set device RTC" & Chr(10) & _
                    "- enable data logging" & Chr(10) & _
                    "- doesn't affect device settings" & Chr(10) & Chr(10) & _
                    "This operation is suggested in case of:" & Chr(10) & _
                    "- a new device" & Chr(10) & _
                    "- firmware change" & Chr(10) & _
                    "- battery replacement" & Chr(10) & _
                    "- DST change"
                    lblPeriod.Text = "If no alert is present archive data every"
            End Select

            ' Any value other than "PL" or "EN" leaves the texts unchanged but still reloads the
            ' settings.
            Call GetSettings()

        End Set
    End Property

    Public Sub GetSettings()
        ' Shifting right by 4 and masking with 3 extracts bits 4–5; for example, &H2A gives 2,
        ' which selects the third entry.
        cmbPeriod.SelectedIndex = (TempSensorSettings(5) >> 4) And 3

        ' Only bits 15–12 and bit 3 are compared; for example, &H9001 masks to &H9000 (enabled),
        ' while &H9008 stays &H9008 (disabled).
        If (CurrDevice.Manuf And &HF008) = &H9000 Then
            cmbPeriod.Enabled = True
        Else
            cmbPeriod.Enabled = False
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim TSS(17) As Byte

        If Not frmDevice.MyLogin Then Exit Sub
        ' Works on a copy, so the shared TempSensorSettings changes only after a successful write.
        Array.Copy(TempSensorSettings, TSS, 18)

        ' Keeps the low nibble and clears bits 4–7 before the selected index is placed in bits
        ' 4–5.
        TSS(5) = TSS(5) And &HF
        TSS(5) = TSS(5) Or cmbPeriod.SelectedIndex << 4

        If Not ClearEepromData(Date.Now) Then
            GoTo exitsub
        End If

        If cmbPeriod.Enabled Then
            If Not frmDevice.WriteSettingsSensor(TSS, 0) Then GoTo exitsub
            Array.Copy(TSS, TempSensorSettings, 18)
        End If

        frmDevice.MyDisconnect()
        Exit Sub
' Every failure path reaches here, so the device is disconnected before the error is shown.
exitsub:
        frmDevice.MyDisconnect()
        MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)

    End Sub

    Private Sub ucData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbPeriod.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub
End Class
