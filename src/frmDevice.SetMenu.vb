' Drives the device window's side menu, along with a few settings write handlers. A click on a
' toolbox tile goes through onMenuClick, which turns the tile's Tag into a menuTab and passes it
' to SetMenu. SetMenu highlights that tile, swaps every tile's icon between its "2" (selected) and
' "1" (unselected) image, hides every settings panel, then shows the one panel for the chosen tab.
' The write handlers each call MyLogin first and stop if it fails; most then call MyDisconnect on
' both success and failure and show the "write_error" message on failure. The security write looks
' up a handle with ReadByUuid and then sends two WriteAck writes to it.
Imports calriTix.modMain
Imports System.IO.Ports
Imports calriTix.modMireza
Imports System.Text

Partial Public Class frmDevice
    Inherits Form

    ''' <summary>
    ''' Restyles every tile in pnlToolbox and then swaps the visible settings panel. A tile counts
    ''' as selected when its Tag equals mnu; the comparison is late-bound on Object. An icon's image
    ''' key comes from the picture box's own Tag, not from the panel's Tag. A picture box whose Tag
    ''' matches no case keeps its current image.
    ''' </summary>
    Private Sub SetMenu(ByVal mnu As menuTab)
        Dim i As Control
        ' The loop variable is typed Panel, so any non-Panel child placed directly in pnlToolbox
        ' would throw an InvalidCastException when the loop casts it.
        For Each p As Panel In pnlToolbox.Controls
            If p.Tag = mnu Then
                p.BackColor = Color.FromArgb(27, 198, 180)

                ' Only Label and PictureBox children are restyled; any other control on a tile
                ' keeps its look.
                For Each i In p.Controls
                    If TypeOf (i) Is Label Then
                        i.ForeColor = Color.White
                    End If
                    If TypeOf (i) Is PictureBox Then
                        Dim pb As PictureBox = CType(i, PictureBox)

                        With i
                            ' Several tabs share one icon: Acc and AccMag both use "acc2", and
                            ' Out, Out2 and Led all use "out2". If a key is not in imlIcon,
                            ' ImageList returns Nothing and the picture is cleared.
                            Select Case .Tag
                                Case menuTab.Bluetooth
                                    pb.Image = imlIcon.Images("radio2")
                                Case menuTab.Security
                                    pb.Image = imlIcon.Images("key2")
                                Case menuTab.Data
                                    pb.Image = imlIcon.Images("data2")
                                Case menuTab.Scanner2
                                    pb.Image = imlIcon.Images("scan2")
                                Case menuTab.Firmware
                                    pb.Image = imlIcon.Images("firmware2")
                                Case menuTab.Acc
                                    pb.Image = imlIcon.Images("acc2")
                                Case menuTab.AccMag
                                    pb.Image = imlIcon.Images("acc2")
                                Case menuTab.Thermo
                                    pb.Image = imlIcon.Images("thermo2")
                                Case menuTab.Higro
                                    pb.Image = imlIcon.Images("higro2")
                                Case menuTab.Out
                                    pb.Image = imlIcon.Images("out2")
                                Case menuTab.Out2
                                    pb.Image = imlIcon.Images("out2")
                                Case menuTab.Led
                                    pb.Image = imlIcon.Images("out2")
                                Case menuTab.Scanner1
                                    pb.Image = imlIcon.Images("scan2")
                                Case menuTab.Hall
                                    pb.Image = imlIcon.Images("kont2")
                                Case menuTab.Input
                                    pb.Image = imlIcon.Images("input2")
                                Case menuTab.Uart
                                    pb.Image = imlIcon.Images("link2")
                                Case menuTab.Energy
                                    pb.Image = imlIcon.Images("energy2")
                                Case menuTab.Gsm
                                    pb.Image = imlIcon.Images("gsm2")
                                Case menuTab.Alarm
                                    pb.Image = imlIcon.Images("alarm2")
                                Case menuTab.Sms
                                    pb.Image = imlIcon.Images("clip2")
                                Case menuTab.Http
                                    pb.Image = imlIcon.Images("http2")
                                Case menuTab.Gprs
                                    pb.Image = imlIcon.Images("link2")
                                Case menuTab.Mag
                                    pb.Image = imlIcon.Images("kont2")
                                Case menuTab.Beacon
                                    pb.Image = imlIcon.Images("beacon2")
                                Case menuTab.Terminal
                                    pb.Image = imlIcon.Images("terminal2")
                                Case menuTab.Pressure
                                    pb.Image = imlIcon.Images("press2")
                                Case menuTab.SensorAlarm
                                    pb.Image = imlIcon.Images("alarm2")
                                Case menuTab.ScannerAlarm
                                    pb.Image = imlIcon.Images("alarm2")
                                Case menuTab.DemoNav
                                    pb.Image = imlIcon.Images("demo2")
                                Case menuTab.Thermocouple
                                    pb.Image = imlIcon.Images("thermocoupe2")
                                Case menuTab.Voltage
                                    pb.Image = imlIcon.Images("adc2")
                                Case menuTab.DemoVoltage
                                    pb.Image = imlIcon.Images("demo2")
                            End Select
                        End With
                    End If
                Next
            Else
                ' Unselected tiles return to a white background with dark grey labels.
                p.BackColor = Color.White

                For Each i In p.Controls
                    If TypeOf (i) Is Label Then
                        i.ForeColor = Color.FromArgb(64, 64, 64)
                    End If
                    If TypeOf (i) Is PictureBox Then
                        Dim pb As PictureBox = CType(i, PictureBox)

                        With i
                            ' This block mirrors the one above with "1" keys instead of "2". A new
                            ' tab needs a case in both blocks, or its icon will not switch when
                            ' selected.
                            Select Case .Tag
                                Case menuTab.Bluetooth
                                    pb.Image = imlIcon.Images("radio1")
                                Case menuTab.Security
                                    pb.Image = imlIcon.Images("key1")
                                Case menuTab.Data
                                    pb.Image = imlIcon.Images("data1")
                                Case menuTab.Scanner2
                                    pb.Image = imlIcon.Images("scan1")
                                Case menuTab.Firmware
                                    pb.Image = imlIcon.Images("firmware1")
                                Case menuTab.Acc
                                    pb.Image = imlIcon.Images("acc1")
                                Case menuTab.AccMag
                                    pb.Image = imlIcon.Images("acc1")
                                Case menuTab.Thermo
                                    pb.Image = imlIcon.Images("thermo1")
                                Case menuTab.Higro
                                    pb.Image = imlIcon.Images("higro1")
                                Case menuTab.Out
                                    pb.Image = imlIcon.Images("out1")
                                Case menuTab.Out2
                                    pb.Image = imlIcon.Images("out1")
                                Case menuTab.Led
                                    pb.Image = imlIcon.Images("out1")
                                Case menuTab.Scanner1
                                    pb.Image = imlIcon.Images("scan1")
                                Case menuTab.Hall
                                    pb.Image = imlIcon.Images("kont1")
                                Case menuTab.Input
                                    pb.Image = imlIcon.Images("input1")
                                Case menuTab.Uart
                                    pb.Image = imlIcon.Images("link1")
                                Case menuTab.Energy
                                    pb.Image = imlIcon.Images("energy1")
                                Case menuTab.Gsm
                                    pb.Image = imlIcon.Images("gsm1")
                                Case menuTab.Alarm
                                    pb.Image = imlIcon.Images("alarm1")
                                Case menuTab.Sms
                                    pb.Image = imlIcon.Images("clip1")
                                Case menuTab.Http
                                    pb.Image = imlIcon.Images("http1")
                                Case menuTab.Gprs
                                    pb.Image = imlIcon.Images("link1")
                                Case menuTab.Mag
                                    pb.Image = imlIcon.Images("kont1")
                                Case menuTab.Beacon
                                    pb.Image = imlIcon.Images("beacon1")
                                Case menuTab.Terminal
                                    pb.Image = imlIcon.Images("terminal1")
                                Case menuTab.Pressure
                                    pb.Image = imlIcon.Images("press1")
                                Case menuTab.SensorAlarm
                                    pb.Image = imlIcon.Images("alarm1")
                                Case menuTab.ScannerAlarm
                                    pb.Image = imlIcon.Images("alarm1")
                                Case menuTab.DemoNav
                                    pb.Image = imlIcon.Images("demo1")
                                Case menuTab.Thermocouple
                                    pb.Image = imlIcon.Images("thermocoupe1")
                                Case menuTab.Voltage
                                    pb.Image = imlIcon.Images("adc1")
                                Case menuTab.DemoVoltage
                                    pb.Image = imlIcon.Images("demo1")
                            End Select
                        End With
                    End If
                Next
            End If
        Next

        'ukrywam wszystkie kontolki
        gbSecurity.Visible = False
        ' These group boxes are hidden unconditionally; only gbOut2, gbLed, gbGsm, gbSms, gbHttp
        ' and gbGprs are shown again by the Select below.
        gbScanner.Visible = False
        gbAcc.Visible = False

        gbOut2.Visible = False
        gbLed.Visible = False
        gbGsm.Visible = False
        gbAlarm.Visible = False
        gbSms.Visible = False
        gbHttp.Visible = False
        gbGprs.Visible = False


        ' Each user control is checked for Nothing before it is hidden, so a panel that does not
        ' exist yet is simply skipped here.
        If Not IsNothing(ucAccMag) Then
            ucAccMag.Visible = False
        End If
        If Not IsNothing(ucEnergy) Then
            ucEnergy.Visible = False
        End If
        If Not IsNothing(ucBluetooth) Then
            ucBluetooth.Visible = False
        End If
        If Not IsNothing(ucData) Then
            ucData.Visible = False
        End If
        If Not IsNothing(ucBeacon) Then
            ucBeacon.Visible = False
        End If
        If Not IsNothing(ucFirmware) Then
            ucFirmware.Visible = False
        End If
        If Not IsNothing(ucOut) Then
            ucOut.Visible = False
        End If
        If Not IsNothing(ucScanner1) Then
            ucScanner1.Visible = False
        End If
        If Not IsNothing(ucScanner2) Then
            ucScanner2.Visible = False
        End If
        If Not IsNothing(ucThermo) Then
            ucThermo.Visible = False
        End If
        If Not IsNothing(ucHigro) Then
            ucHigro.Visible = False
        End If
        If Not IsNothing(ucSecurity) Then
            ucSecurity.Visible = False
        End If

        If Not IsNothing(ucMag) Then
            ucMag.Visible = False
        End If
        If Not IsNothing(ucGsmAlarm) Then
            ucGsmAlarm.Visible = False
        End If
        If Not IsNothing(ucTerminal) Then
            ucTerminal.Visible = False
        End If
        If Not IsNothing(ucUart) Then
            ucUart.Visible = False
        End If
        If Not IsNothing(ucHall) Then
            ucHall.Visible = False
        End If
        If Not IsNothing(ucInput) Then
            ucInput.Visible = False
        End If
        If Not IsNothing(ucAcc) Then
            ucAcc.Visible = False
        End If

        If Not IsNothing(ucPressure) Then
            ucPressure.Visible = False
        End If
        If Not IsNothing(ucSensorAlarm) Then
            ucSensorAlarm.Visible = False
        End If
        If Not IsNothing(ucScannerAlarm) Then
            ucScannerAlarm.Visible = False
        End If
        If Not IsNothing(ucDemoNav) Then
            ucDemoNav.Visible = False
        End If
        If Not IsNothing(ucThermocouple) Then
            ucThermocouple.Visible = False
        End If
        If Not IsNothing(ucVoltage) Then
            ucVoltage.Visible = False
        End If
        If Not IsNothing(ucDemoVoltage) Then
            ucDemoVoltage.Visible = False
        End If

        ' Everything is hidden first, so only the chosen panel stays visible and the previous one
        ' never lingers. Unlike the hiding step, this step does not check for Nothing. The
        ' selected tab's control must therefore already exist, or setting Visible throws a
        ' NullReferenceException.
        Select Case mnu
            Case menuTab.Bluetooth
                ucBluetooth.Visible = True
            Case menuTab.Security
                ucSecurity.Visible = True
            Case menuTab.Data
                ucData.Visible = True
            Case menuTab.Scanner2
                ucScanner2.Visible = True
            Case menuTab.Firmware
                ucFirmware.Visible = True
            Case menuTab.Thermo
                ucThermo.Visible = True
            Case menuTab.Acc
                ucAcc.Visible = True
            Case menuTab.AccMag
                ucAccMag.Visible = True
            Case menuTab.Higro
                ucHigro.Visible = True
            Case menuTab.Pressure
                ucPressure.Visible = True
            Case menuTab.SensorAlarm
                ucSensorAlarm.Visible = True
            Case menuTab.ScannerAlarm
                ucScannerAlarm.Visible = True
            Case menuTab.Out
                ucOut.Visible = True
            Case menuTab.Out2
                gbOut2.Visible = True
            Case menuTab.Led
                gbLed.Visible = True
            Case menuTab.Scanner1
                ucScanner1.Visible = True
            Case menuTab.Hall
                ucHall.Visible = True
            Case menuTab.Input
                ucInput.Visible = True
            Case menuTab.Uart
                ucUart.Visible = True
            Case menuTab.Energy
                ucEnergy.Visible = True
            Case menuTab.Gsm
                gbGsm.Visible = True
            Case menuTab.Alarm
                ucGsmAlarm.Visible = True
            Case menuTab.Sms
                gbSms.Visible = True
            Case menuTab.Http
                gbHttp.Visible = True
            Case menuTab.Gprs
                gbGprs.Visible = True
            Case menuTab.Mag
                ucMag.Visible = True
            Case menuTab.Beacon
                ucBeacon.Visible = True
            Case menuTab.Terminal
                ucTerminal.Visible = True
            Case menuTab.DemoNav
                ucDemoNav.Visible = True
            Case menuTab.Thermocouple
                ucThermocouple.Visible = True
            Case menuTab.Voltage
                ucVoltage.Visible = True
            Case menuTab.DemoVoltage
                ucDemoVoltage.Visible = True
        End Select

    End Sub

    ''' <summary>
    ''' This method has no Handles clause, so it runs only for controls it is attached to at run
    ''' time. The sender's Tag must hold a value that converts to menuTab.
    ''' </summary>
    Private Sub onMenuClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctrl As Control
        ctrl = sender
        Dim mnu As menuTab = CType(ctrl.Tag, menuTab)
        SetMenu(mnu)
    End Sub

    ''' <summary>
    ''' Maps a power value to an index through descending thresholds, so a higher power gives a
    ''' lower index. A value equal to a threshold falls to the next lower index. For example, -20
    ''' gives 7, -14 gives 6, -4 gives 4, 0 gives 3, 2 gives 2, 7 gives 1, and 8 or more gives 0.
    ''' </summary>
    Private Function PowerToIndex(ByVal power As Integer) As Integer
        If (power < -14) Then Return 7
        If (power < -10) Then Return 6
        If (power < -4) Then Return 5
        If (power < -2) Then Return 4
        If (power < 2) Then Return 3
        If (power < 6) Then Return 2
        If (power < 8) Then Return 1
        Return 0
    End Function

    'Metoda podwyzsyjacy procent paska progresu
    Public Sub ShowPiercent(ByVal percent As Byte)
        ' The byte is concatenated as text, so 45 is shown as "45%".
        lblWait.Text = percent & "%"
        ' Drawn at once, since the work that reports it keeps the window's thread busy.
        lblWait.Refresh()
    End Sub

    'Metoda pokazyjaca programovanie
    Private Sub ShowPrograming()
        ' Forces a repaint for the same reason as ShowPiercent, so the label appears before the
        ' blocking work starts.
        lblWait.Text = "Programowanie ..."
        lblWait.Refresh()
    End Sub

    Private Sub frmDevice_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the title panel 5 pixels narrower than the form. Debug.Print writes only in builds
        ' where DEBUG is defined.
        pnlTitle.Width = Me.Width - 5
        Debug.Print(Me.Width)
    End Sub

#Region "Odczyt danych"

    ''' <summary>
    ''' This method has no Handles clause. It passes the current time to ClearEepromData and
    ''' disconnects whatever the outcome. On failure, the error box appears only after the link is
    ''' closed.
    ''' </summary>
    Private Sub btnDataRead_Click(sender As System.Object, e As EventArgs)

        If Not MyLogin() Then Exit Sub
        If ClearEepromData(DateTime.Now) Then
            MyDisconnect()
        Else
            MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
        End If

    End Sub

#End Region

#Region "Ustawienia bezpieczeństwa"

    ''' <summary>
    ''' The password box is editable only while the password checkbox is ticked.
    ''' </summary>
    Private Sub chkSecurity2_Click(sender As System.Object, e As EventArgs) Handles chkSecurityPswd.Click
        txtSecuriryPswd.Enabled = chkSecurityPswd.Checked
    End Sub

    Private Sub btnSecurityWrite_Click(sender As Object, e As EventArgs) Handles btnSecurityWrite.Click
        If Not MyLogin() Then Exit Sub
        ' Masking with &HFF08 keeps the high byte and bit 3. The test passes only when the high
        ' byte is &HB7 and bit 3 is clear: &HB701 masks to &HB700 and matches, but &HB708 masks to
        ' &HB708 and does not. This branch saves through SaveGSMSecuruty and does not call
        ' MyDisconnect or show an error on failure here.
        If (CurrDevice.Manuf And &HFF08) = &HB700 Then
            If SaveGSMSecuruty() Then
                ' After a successful password change the flag is reset, and the form closes only
                ' while timAct is running.
                If changePswd Then
                    changePswd = False
                    If timAct.Enabled Then
                        Close()
                    End If
                End If
            End If
        Else
            ' All other devices write over BLE through WriteSettingsSecurity and then disconnect
            ' on both outcomes.
            If WriteSettingsSecurity() Then
                MyDisconnect()
                If changePswd Then
                    changePswd = False
                    If timAct.Enabled Then
                        Close()
                    End If
                End If
            Else
                MyDisconnect()
                MsgBox(modMireza.GetStringMsg("write_error"), MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    'metoda zapisjuca ustawienie zabepieczen
    Private Function WriteSettingsSecurity() As Boolean
        ' Sends two writes to the same handle: first a 16-byte password block, then a 2-byte flag
        ' block. It returns False at the first failed step, so a failure in the password write
        ' leaves the flags unwritten.
        Dim value() As Byte
        Dim handle As UShort
        ' An empty password turns protection off: the checkbox is cleared, so the branch below
        ' sends all zeros instead of text.
        If txtSecuriryPswd.Text = "" Then
            txtSecuriryPswd.Enabled = False
            chkSecurityPswd.Checked = False
        End If

        lblWait.Text = "30%"
        'Szukam serwisu 
        If ReadByUuid("A477E47694DF4E22A81BCF8A6748898C", 1, &HFFFF) < 0 Then Return False
        'Ustawiam CharacteristicHandle jako handle szukanego serwisu
        handle = CharacteristicHandle

        ' The handle found by ReadByUuid just above is used for both writes.
        If chkSecurityPswd.Checked Then

            lblWait.Text = "50%" 'Setting new password
            Dim pswd As String = txtSecuriryPswd.Text
            ' Pads the password with NUL characters up to 16. For example, "abc" becomes "abc"
            ' followed by 13 NULs. Text that already has 16 or more characters is sent unchanged,
            ' so the byte array can be longer than 16.
            While pswd.Length < 16
                pswd = pswd & Chr(0)
            End While

            value = System.Text.Encoding.Default.GetBytes(pswd)

            ' Only a WriteAck result of exactly 1 counts as success; any other value aborts the
            ' whole write.
            If WriteAck(handle, value, 3000) <> 1 Then Return False

        Else
            ' Sixteen zero bytes take the place of the password when protection is off.
            value = New Byte() {0, 0, 0, 0, 0, 0, 0, 0, _
                                0, 0, 0, 0, 0, 0, 0, 0}
            If WriteAck(handle, value, 3000) <> 1 Then Return False
        End If

        lblWait.Text = "70%" 'Initialize new ...
        ' ReDim gives a fresh two-byte array, both zero. Byte 0 stays 0 and byte 1 carries the
        ' flags: bit 0 for password and bit 1 for MAC. Both ticked gives {0, 3}, only MAC gives
        ' {0, 2}, and neither gives {0, 0}.
        ReDim value(1)
        If chkSecurityPswd.Checked Then value(1) = 1
        If chkSecurityMac.Checked Then value(1) = value(1) Or &H2

        ' This goes to the same handle as the password write, so the order matters: password block
        ' first, then flags.
        If modMireza.WriteAck(handle, value, 3000) <> 1 Then Return False

        Return True
    End Function

#End Region

#Region "Ustawienia Scanera"

    ''' <summary>
    ''' Follows the same pattern as the data handler: log in, write, disconnect on both outcomes,
    ''' and report an error only after the link is closed.
    ''' </summary>
    Private Sub btnScannerWrite_Click(sender As Object, e As EventArgs) Handles btnScannerWrite.Click
        If Not MyLogin() Then Exit Sub
        If WriteSettingsScanner() Then
            MyDisconnect()
        Else
            MyDisconnect()
            MsgBox(modMireza.GetStringMsg("write_error"), MsgBoxStyle.Critical)
        End If

    End Sub

#End Region

End Class
