' Shuts the device window down in a fixed order: the FormClosing handler first detaches the
' disconnect event, then ends any open link, then disposes and clears every panel field.
' CloseWindow stops the activity timer and then closes, so the handler's timer test sees it
' disabled. The demo panels' Connect flags are read before those panels are disposed and set to
' Nothing, which is why the disconnect steps come first.
Partial Public Class frmDevice
    Inherits System.Windows.Forms.Form


    Private Sub frmDevice_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Debug.Print("close ...")

        ' Detached first, so any EvnDisconnect raised during the shutdown steps below no longer
        ' reaches DisconnetEvent.
        RemoveHandler EvnDisconnect, AddressOf DisconnetEvent

        Debug.Print("close #1")

        ' Each demo panel is checked separately, so Disconnect runs once per demo panel that
        ' reports Connect.
        If Not IsNothing(ucDemoNav) Then
            If ucDemoNav.Connect Then Disconnect()
        End If

        If Not IsNothing(ucDemoVoltage) Then
            If ucDemoVoltage.Connect Then Disconnect()
        End If

        Debug.Print("close #2")

        ' The empty Then branch means Disconnect runs when the timer is enabled or the high byte
        ' of Manuf is &HB5. For example, Manuf = &HB512 gives &HB500 and disconnects even with the
        ' timer off, while &H1234 with the timer off skips it.
        If Not timAct.Enabled And (CurrDevice.Manuf And &HFF00) <> &HB500 Then
        Else
            Disconnect()
        End If


        Debug.Print("close #3")

        ' Dispose and Nothing all user controls; Dispose also removes each from the form and frees
        ' its window handle.
        If Me.Controls.Contains(ucBluetooth) = True Then ucBluetooth.Dispose()
        ' Panels not currently in the form's Controls collection are skipped.
        If Me.Controls.Contains(ucBeacon) = True Then ucBeacon.Dispose()
        If Me.Controls.Contains(ucAccMag) = True Then ucAccMag.Dispose()
        If Me.Controls.Contains(ucEnergy) = True Then ucEnergy.Dispose()
        If Me.Controls.Contains(ucData) = True Then ucData.Dispose()
        If Me.Controls.Contains(ucFirmware) = True Then ucFirmware.Dispose()

        If Me.Controls.Contains(ucOut) = True Then ucOut.Dispose()
        If Me.Controls.Contains(ucScanner1) = True Then ucScanner1.Dispose()
        If Me.Controls.Contains(ucScanner2) = True Then ucScanner2.Dispose()
        If Me.Controls.Contains(ucThermo) = True Then ucThermo.Dispose()
        If Me.Controls.Contains(ucHigro) = True Then ucHigro.Dispose()
        If Me.Controls.Contains(ucSecurity) = True Then ucSecurity.Dispose()
        If Me.Controls.Contains(ucMag) = True Then ucMag.Dispose()
        If Me.Controls.Contains(ucGsmAlarm) = True Then ucGsmAlarm.Dispose()
        If Me.Controls.Contains(ucTerminal) = True Then ucTerminal.Dispose()
        If Me.Controls.Contains(ucUart) = True Then ucUart.Dispose()
        If Me.Controls.Contains(ucHall) = True Then ucHall.Dispose()
        If Me.Controls.Contains(ucInput) = True Then ucInput.Dispose()
        If Me.Controls.Contains(ucAcc) = True Then ucAcc.Dispose()
        If Me.Controls.Contains(ucPressure) = True Then ucPressure.Dispose()

        If Me.Controls.Contains(ucSensorAlarm) = True Then ucSensorAlarm.Dispose()
        If Me.Controls.Contains(ucScannerAlarm) = True Then ucScannerAlarm.Dispose()
        ' Disposed only after its Connect flag was read above, so that check must stay ahead of
        ' this block.
        If Me.Controls.Contains(ucDemoNav) = True Then ucDemoNav.Dispose()
        If Me.Controls.Contains(ucThermocouple) = True Then ucThermocouple.Dispose()
        If Me.Controls.Contains(ucVoltage) = True Then ucVoltage.Dispose()
        If Me.Controls.Contains(ucDemoVoltage) = True Then ucDemoVoltage.Dispose()

        ' Clearing each field drops this form's own reference to the disposed panel.
        ucBluetooth = Nothing
        ucBeacon = Nothing
        ucAccMag = Nothing
        ucEnergy = Nothing
        ucData = Nothing
        ucFirmware = Nothing

        ucOut = Nothing
        ucScanner1 = Nothing
        ucScanner2 = Nothing
        ucThermo = Nothing
        ucHigro = Nothing
        ucSecurity = Nothing
        ucMag = Nothing
        ucGsmAlarm = Nothing
        ucTerminal = Nothing
        ucUart = Nothing
        ucHall = Nothing
        ucInput = Nothing
        ucAcc = Nothing
        ucPressure = Nothing

        ucSensorAlarm = Nothing
        ucScannerAlarm = Nothing
        ucDemoNav = Nothing
        ucThermocouple = Nothing
        ucVoltage = Nothing
        ucDemoVoltage = Nothing

        Debug.Print("close #4")


    End Sub

    Public Sub CloseWindow()

        ' Stopping the timer first means the FormClosing test on timAct sees it off, leaving
        ' Disconnect to depend only on Manuf.
        timAct.Enabled = False
        Close()
    End Sub

End Class
