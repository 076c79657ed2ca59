''' <summary>
''' Shows and edits a device's UART configuration, held as a 9-byte settings block in UartSettings.
''' Setting Language relabels the controls, refills the mode list and then calls GetSettings, which
''' decodes the block into combo box and text box selections. btnWrite_Click reverses that mapping
''' into a copy of the block and writes it to the characteristic found by UUID. It commits the copy
''' to UartSettings only after the device acknowledges the write. The byte layout is: 0–1 speed
''' code, 2–3 frame code, 4 end-of-line character, 5–6 timeout, 7–8 mode, with 16-bit fields stored
''' low byte first.
''' </summary>
Public Class ucUart

    Public WriteOnly Property Language As String
        Set(value As String)
            ' The mode list is rebuilt on every language change, so GetSettings has to run after
            ' it is refilled, because it selects a mode by index.
            cmbMode.Items.Clear()

            Select Case value
                Case "PL"
                    lblSpeed.Text = "Prędkość:"
                    lblFrame.Text = "Format ramki:"
                    lblTime.Text = "Czas kompletowania danych:"
                    lblChar.Text = "Znak powodujący wysłanie danych: 0x"
                    lblMode.Text = "Tryb pracy"
                    btnWrite.Text = "Zapisz"
                    cmbMode.Items.Add("Tryb skanowania")
                    cmbMode.Items.Add("Tryb czuwania")

                Case "EN"
                    lblSpeed.Text = "Baudrate:"
                    lblFrame.Text = "Frame:"
                    lblTime.Text = "Timeout:"
                    lblChar.Text = "EOL character: 0x"
                    lblMode.Text = "Mode"
                    btnWrite.Text = "Write"
                    cmbMode.Items.Add("Scan mode")
                    cmbMode.Items.Add("Standby mode")
            End Select

            GetSettings()
        End Set
    End Property

    Public ReadOnly Property MenuName
        Get
            Return "UART"
        End Get
    End Property

    Public Sub GetSettings()
        Dim BaudRate As UInt32
        Dim temp As UInt32

        cmbSpeed.DropDownStyle = ComboBoxStyle.DropDownList
        cmbFrame.DropDownStyle = ComboBoxStyle.DropDownList

        ' The stored speed code is matched to the first bucket whose upper limit it does not
        ' exceed, so 100 selects index 3 (limit 158). Codes above 15100 leave the current
        ' selection unchanged.
        BaudRate = BitConverter.ToUInt16(UartSettings, 0)

        If BaudRate <= 10 Then
            cmbSpeed.SelectedIndex = 0
        ElseIf BaudRate <= 40 Then
            cmbSpeed.SelectedIndex = 1
        ElseIf BaudRate <= 78 Then
            cmbSpeed.SelectedIndex = 2
        ElseIf BaudRate <= 158 Then
            cmbSpeed.SelectedIndex = 3
        ElseIf BaudRate <= 235 Then
            cmbSpeed.SelectedIndex = 4
        ElseIf BaudRate <= 473 Then
            cmbSpeed.SelectedIndex = 5
        ElseIf BaudRate <= 943 Then
            cmbSpeed.SelectedIndex = 6
        ElseIf BaudRate <= 1888 Then
            cmbSpeed.SelectedIndex = 7
        ElseIf BaudRate <= 3775 Then
            cmbSpeed.SelectedIndex = 8
        ElseIf BaudRate <= 5663 Then
            cmbSpeed.SelectedIndex = 9
        ElseIf BaudRate <= 7550 Then
            cmbSpeed.SelectedIndex = 10
        ElseIf BaudRate <= 11325 Then
            cmbSpeed.SelectedIndex = 11
        ElseIf BaudRate <= 15100 Then
            cmbSpeed.SelectedIndex = 12
        End If

        ' Frame codes 0 to 5 map directly to the same list index, and any other code leaves the
        ' frame selection unchanged.
        temp = BitConverter.ToUInt16(UartSettings, 2)
        Select Case (temp)
            Case 0
                cmbFrame.SelectedIndex = 0
            Case 1
                cmbFrame.SelectedIndex = 1
            Case 2
                cmbFrame.SelectedIndex = 2
            Case 3
                cmbFrame.SelectedIndex = 3
            Case 4
                cmbFrame.SelectedIndex = 4
            Case 5
                cmbFrame.SelectedIndex = 5
        End Select

        ' Timeout values are bucketed the same way, but anything above 5000 falls through to index
        ' 9 instead of being ignored.
        temp = BitConverter.ToUInt16(UartSettings, 5)

        If temp <= 10 Then
            cmbTime.SelectedIndex = 0
        ElseIf temp <= 20 Then
            cmbTime.SelectedIndex = 1
        ElseIf temp <= 50 Then
            cmbTime.SelectedIndex = 2
        ElseIf temp <= 100 Then
            cmbTime.SelectedIndex = 3
        ElseIf temp <= 200 Then
            cmbTime.SelectedIndex = 4
        ElseIf temp <= 500 Then
            cmbTime.SelectedIndex = 5
        ElseIf temp <= 1000 Then
            cmbTime.SelectedIndex = 6
        ElseIf temp <= 2000 Then
            cmbTime.SelectedIndex = 7
        ElseIf temp <= 5000 Then
            cmbTime.SelectedIndex = 8
        Else
            cmbTime.SelectedIndex = 9
        End If

        ' The end-of-line character is shown as two hex digits to follow the fixed "0x" label, so
        ' 13 appears as "0D".
        txtChar.Text = UartSettings(4).ToString("X2")

        temp = BitConverter.ToUInt16(UartSettings, 7)
        ' Only the exact value 1 selects the second entry; every other mode value shows the first.
        If temp = 1 Then
            cmbMode.SelectedIndex = 1
        Else
            cmbMode.SelectedIndex = 0
        End If

    End Sub

    Private Sub btnWrite_Click(sender As System.Object, e As System.EventArgs) Handles btnWrite.Click
        Dim BaudRate As UInt32
        Dim tempByteArray(8) As Byte
        Dim handle As UInt16

        ' Nothing is sent unless the device form reports a logged-in session.
        If frmDevice.MyLogin = False Then
            Return
        End If

        ' The current block is copied first, so the working buffer starts out matching the stored
        ' settings.
        Array.Copy(UartSettings, tempByteArray, 9)

        ' Each speed index is written back as its bucket's upper limit. Index 12 gives 15100 =
        ' &H3AFC, stored as &HFC then &H3A.
        Select Case cmbSpeed.SelectedIndex
            Case 0
                BaudRate = 10
            Case 1
                BaudRate = 40
            Case 2
                BaudRate = 78
            Case 3
                BaudRate = 158
            Case 4
                BaudRate = 235
            Case 5
                BaudRate = 473
            Case 6
                BaudRate = 943
            Case 7
                BaudRate = 1888
            Case 8
                BaudRate = 3775
            Case 9
                BaudRate = 5663
            Case 10
                BaudRate = 7550
            Case 11
                BaudRate = 11325
            Case 12
                BaudRate = 15100
        End Select

        'Baudrate
        tempByteArray(0) = BaudRate And &HFF
        tempByteArray(1) = BaudRate >> 8

        ' The BaudRate variable is reused as scratch for the frame code and later for the timeout.
        Select Case cmbFrame.SelectedIndex
            Case 0
                BaudRate = 0
            Case 1
                BaudRate = 1
            Case 2
                BaudRate = 2
            Case 3
                BaudRate = 3
            Case 4
                BaudRate = 4
            Case 5
                BaudRate = 5
        End Select
        'Data frame
        tempByteArray(2) = BaudRate And &HFF
        tempByteArray(3) = BaudRate >> 8

        'Character
        If txtChar.Text = "" Then
            tempByteArray(4) = 0
        Else
            ' The text is read as hexadecimal, so "0D" stores 13. An empty box stores 0.
            tempByteArray(4) = Val("&h" & txtChar.Text)
        End If

        Select Case cmbTime.SelectedIndex
            Case 0
                BaudRate = 10
            Case 1
                BaudRate = 20
            Case 2
                BaudRate = 50
            Case 3
                BaudRate = 100
            Case 4
                BaudRate = 200
            Case 5
                BaudRate = 500
            Case 6
                BaudRate = 1000
            Case 7
                BaudRate = 2000
            Case 8
                BaudRate = 5000
            Case 9
                ' 10000 is &H2710, so bytes 5 and 6 become &H10 and &H27.
                BaudRate = 10000
        End Select
        'Timeout
        tempByteArray(5) = BaudRate And &HFF
        tempByteArray(6) = BaudRate >> 8

        'Mode
        tempByteArray(7) = cmbMode.SelectedIndex
        tempByteArray(8) = 0

        ' A negative result from the UUID lookup across handles 1 to &HFFFF aborts before any
        ' write is attempted.
        If ReadByUuid("C47F18CE8F71452EBCE5893097437909", 1, &HFFFF) < 0 Then
            GoTo ErrorLabel
        End If

        ' The handle is read from CharacteristicHandle only after the lookup has succeeded.
        handle = CharacteristicHandle

        ' The write waits up to 3000 for an acknowledgement, and a result below 1 counts as
        ' failure.
        If WriteAck(handle, tempByteArray, 3000) < 1 Then
            GoTo ErrorLabel
        End If

        ' UartSettings is updated only after an acknowledged write, so a failed write leaves the
        ' displayed settings matching the stored block.
        Array.Copy(tempByteArray, UartSettings, 9)
        frmDevice.MyDisconnect()

        Return

ErrorLabel:
        ' Both the success path and the error path disconnect the device, and only the error path
        ' shows the write-error message.
        frmDevice.MyDisconnect()
        MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
    End Sub
End Class
