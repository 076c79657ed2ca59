''' <summary>
''' A settings panel for a device's scanner: it shows the stored scan range, scan time, UUID filter,
''' manufacturer filter and stop-at-first-device option, then writes the user's choices back over
''' characteristic writes. The Language setter fills the labels, the time list and the two
''' manufacturer strings, then calls GetSettings, which needs those items and strings to exist
''' before it selects entries. btnWrite_Click sends each setting as a pair of writes: a two-byte
''' selector to one characteristic, then the value to the other, stopping at the first write that
''' fails.
''' </summary>
Public Class ucScanner2

    Private STR_MANUF_1 As String
    Private STR_MANUF_2 As String

    Public WriteOnly Property Language As String
        Set(Value As String)
            cmbTime.Items.Clear()
            Select Case Value
                Case "PL"
                    lblTime.Text = "Czas skanowania:"
                    cmbTime.Items.Add("1.5 sek.")
                    cmbTime.Items.Add("3 sek.")
                    cmbTime.Items.Add("4.5 sek.")
                    lblRange.Text = "Zasięg skanowania:"
                    lblDevice.Text = "Wykrywaj urządzenia:"
                    STR_MANUF_1 = "wszystkie"
                    STR_MANUF_2 = "inne nieznane"
                    lblUuid.Text = "Identyfikator UUID:"
                    chkBreak.Text = "Przerwij skanowanie po pierwszym urządzeniu"
                Case "EN"
                    lblTime.Text = "Scan time:"
                    cmbTime.Items.Add("1.5 sec.")
                    cmbTime.Items.Add("3 sec.")
                    cmbTime.Items.Add("4.5 sec.")
                    lblRange.Text = "Scan range:"
                    lblDevice.Text = "Detect devices:"
                    STR_MANUF_1 = "all"
                    STR_MANUF_2 = "other unknown"
                    lblUuid.Text = "UUID Ident:"
                    chkBreak.Text = "Stop scanning at the first device"
            End Select
            ' The time list is filled above, so GetSettings can now set cmbTime.SelectedIndex.
            GetSettings()
        End Set
    End Property

    Public Sub GetSettings()
        Dim manuf As Integer

        If Settings.ScannerRssi = &HFF80 Then
            cmbRange.SelectedIndex = 6
        ElseIf Settings.ScannerRssi <= &HFFA7 Then
            cmbRange.SelectedIndex = 5
        ElseIf Settings.ScannerRssi <= &HFFAD Then
            cmbRange.SelectedIndex = 4
        ElseIf Settings.ScannerRssi <= &HFFB5 Then
            cmbRange.SelectedIndex = 3
        ElseIf Settings.ScannerRssi <= &HFFBB Then
            cmbRange.SelectedIndex = 2
        ElseIf Settings.ScannerRssi <= &HFFC1 Then
            cmbRange.SelectedIndex = 1
        ElseIf Settings.ScannerRssi <= &HFFC9 Then
            cmbRange.SelectedIndex = 0
        End If

        ' Values above 3000 give index 2, values from 1501 to 3000 give index 1, and anything else
        ' gives index 0. These match the 4500, 3000 and 1500 ms values that the write sends.
        If Settings.ScannerTime > 3000 Then
            cmbTime.SelectedIndex = 2
        ElseIf Settings.ScannerTime > 1500 Then
            cmbTime.SelectedIndex = 1
        Else
            cmbTime.SelectedIndex = 0
        End If

        txtUuid.Text = Settings.ScannerUuid

        If Settings.ScannerMode = 2 Then
            chkBreak.Checked = True
        Else
            chkBreak.Checked = False
        End If

        cmbManuf.Items.Clear()
        cmbManuf.Items.Add(STR_MANUF_1)

        ' Only the high byte of the device's manufacturer code picks the second filter entry. For
        ' &HB200 the time and stop-at-first options are also disabled.
        manuf = CurrDevice.Manuf And &HFF00
        Select Case manuf
            Case &HB200
                cmbManuf.Items.Add("mireZa Control ID")
                cmbTime.Enabled = False
                lblTime.Enabled = False
                chkBreak.Enabled = False
            Case &HA200
                cmbManuf.Items.Add("mireZa Nav")
            Case Else
                cmbManuf.Items.Add(STR_MANUF_2)
        End Select

        ' Any nonzero stored filter selects the second entry.
        If Settings.ScannerManuf = 0 Then
            cmbManuf.SelectedIndex = 0
        Else
            cmbManuf.SelectedIndex = 1
        End If

    End Sub

    Private Sub ucScanner2_Load(sender As Object, e As EventArgs) Handles Me.Load
        cmbManuf.DropDownStyle = ComboBoxStyle.DropDownList
        cmbRange.DropDownStyle = ComboBoxStyle.DropDownList
        cmbTime.DropDownStyle = ComboBoxStyle.DropDownList
        ' This caps typed input at the 16 bytes that the UUID write pads to.
        txtUuid.MaxLength = 16
    End Sub


    Private Sub btnWrite_Click(sender As Object, e As EventArgs) Handles btnWrite.Click
        Dim dataOut As Byte()
        Dim str As String
        Dim handle1 As UShort
        Dim handle2 As UShort

        If Not frmDevice.MyLogin() Then
            Exit Sub
        End If

        frmDevice.lblWait.Text = "15%"
        ' CharacteristicHandle holds the result of the most recent lookup, so it is copied right
        ' after each call.
        If ReadByUuid("56D9E5C2A5F811E3A5E20800200C9A66", 1, &HFFFF) < 0 Then
            GoTo err
        End If
        handle1 = CharacteristicHandle

        If ReadByUuid("56D9E5C1A5F811E3A5E20800200C9A66", 1, &HFFFF) < 0 Then
            GoTo err
        End If
        handle2 = CharacteristicHandle

        frmDevice.lblWait.Text = "30%"
        ' Each setting is a selector written to handle1 followed by its value written to handle2.
        ' Each WriteAck must return 1 within 3000 ms, or control jumps to err.
        dataOut = New Byte(1) {&H10, &H0}
        If (WriteAck(handle1, dataOut, 3000) <> 1) Then
            GoTo err
        End If

        dataOut = New Byte(1) {&H0, &H0}
        ' With the "all" entry, or with a manufacturer code not matched below, the value stays {0,
        ' 0}.
        If cmbManuf.SelectedIndex <> 0 Then
            Select Case (CurrDevice.Manuf And &HFF00)
                Case &HB200
                    dataOut = New Byte(1) {&H10, &H88}
                Case &HA200
                    dataOut = New Byte(1) {&H0, &H0}
            End Select
        End If
        If (WriteAck(handle2, dataOut, 3000) <> 1) Then
            GoTo err
        End If


        frmDevice.lblWait.Text = "45%"
        dataOut = New Byte(1) {&H11, &H0}
        If (WriteAck(handle1, dataOut, 3000) <> 1) Then
            GoTo err
        End If

        str = txtUuid.Text
        ' The text is padded with zero characters to 16 before it is encoded.
        Do While (str.Length < 16)
            str = str + Chr(&H0)
        Loop

        dataOut = System.Text.Encoding.Default.GetBytes(str)
        If (WriteAck(handle2, dataOut, 3000) <> 1) Then
            GoTo err
        End If

        frmDevice.lblWait.Text = "60%"
        dataOut = New Byte(1) {&H15, &H0}
        If (WriteAck(handle1, dataOut, 3000) <> 1) Then
            GoTo err
        End If

        Select Case cmbTime.SelectedIndex
            Case 0
                ' These are little-endian milliseconds: &H05DC is 1500, &H0BB8 is 3000 and &H1194
                ' is 4500.
                dataOut = New Byte(1) {&HDC, &H5}
            Case 1
                dataOut = New Byte(1) {&HB8, &HB}
            Case Else
                dataOut = New Byte(1) {&H94, &H11}
        End Select
        If (WriteAck(handle2, dataOut, 3000) <> 1) Then
            GoTo err
        End If

        frmDevice.lblWait.Text = "75%"
        dataOut = New Byte(1) {&H16, &H0}
        If (WriteAck(handle1, dataOut, 3000) <> 1) Then
            GoTo err
        End If

        ' The index is shifted down by one, so index 0 falls to Case Else (&HFFC9) and index 6
        ' becomes Case 5 (&HFF80). This mirrors the thresholds in GetSettings.
        Select Case cmbRange.SelectedIndex - 1
            Case 5
                dataOut = New Byte(1) {&H80, &HFF}
            Case 4
                dataOut = New Byte(1) {&HA7, &HFF}
            Case 3
                dataOut = New Byte(1) {&HAD, &HFF}
            Case 2
                dataOut = New Byte(1) {&HB5, &HFF}
            Case 1
                dataOut = New Byte(1) {&HBB, &HFF}
            Case 0
                dataOut = New Byte(1) {&HC1, &HFF}
            Case Else
                dataOut = New Byte(1) {&HC9, &HFF}
        End Select
        If (WriteAck(handle2, dataOut, 3000) <> 1) Then
            GoTo err
        End If

        frmDevice.lblWait.Text = "90%"
        dataOut = New Byte(1) {&H17, &H0}
        If (WriteAck(handle1, dataOut, 3000) <> 1) Then
            GoTo err
        End If

        ' The value 2 here matches the ScannerMode value that GetSettings reads as checked.
        If chkBreak.Checked Then
            dataOut = New Byte(1) {&H2, &H0}
        Else
            dataOut = New Byte(1) {&H1, &H0}
        End If
        If (WriteAck(handle2, dataOut, 3000) <> 1) Then
            GoTo err
        End If

        ' A successful write disconnects without a message, while the err path disconnects and
        ' then reports the failure.
        frmDevice.MyDisconnect()
        Exit Sub
err:
        frmDevice.MyDisconnect()
        MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
    End Sub

End Class
