' Writes the scanner and security settings from the form's user controls to the connected device,
' and holds the menu tab enumeration and a small position structure. Each write routine logs in,
' finds device characteristics by UUID, sends acknowledged writes and advances lblWait as a
' percentage. The scanner routine and the non-GSM security path call MyDisconnect on both success
' and failure, and report any failure through a single error message box.
Imports System.Text
Imports System.Windows.Forms


Imports system.threading

Partial Public Class frmDevice
    Inherits System.Windows.Forms.Form

    Public Structure Pbox
        Dim handle As IntPtr
        Dim top As Integer
        Dim left As Integer
    End Structure

    ''' <summary>
    ''' Members take consecutive values from 0 (Data = 0 up to DemoVoltage = 31), so inserting or
    ''' reordering members changes every value after the change.
    ''' </summary>
    Public Enum menuTab
        Data
        Bluetooth
        Security
        Scanner2
        Firmware
        Thermo
        Acc
        AccMag
        Higro
        Out
        Out2
        Led
        Scanner1
        Hall
        Input
        Uart
        Energy
        Gsm
        Alarm
        Sms
        Http
        Gprs
        Mag
        Beacon
        Terminal
        Pressure
        SensorAlarm
        ScannerAlarm
        DemoNav
        Thermocouple
        Voltage
        DemoVoltage
    End Enum


    Private Sub ucScanner1_Write()
        Dim b() As Byte
        Dim h_data As UInt16
        Dim h_config As UInt16

        If MyLogin() = False Then Exit Sub

        lblWait.Text = "15%"
        ' The first lookup gives the handle that receives two-byte selectors and the second gives
        ' the handle that receives values. Each handle is captured from CharacteristicHandle right
        ' after its own lookup, so this order of lookup and capture matters.
        If ReadByUuid("56D9E5C2A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then GoTo write_error

        h_config = modMireza.CharacteristicHandle

        If ReadByUuid("56D9E5C1A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then GoTo write_error

        h_data = modMireza.CharacteristicHandle

        lblWait.Text = "40%"
        ' Each step writes a selector to h_config and then the value to h_data: &H2 is followed by
        ' the scanner mode, &H12 by the on/off flag, and &H16 by the RSSI value.
        b = {&H2, &H0}
        If WriteAck(h_config, b, 3000) <> 1 Then GoTo write_error
        b = BitConverter.GetBytes(ucScanner1.ScannerMode)
        If WriteAck(h_data, b, 3000) <> 1 Then GoTo write_error

        b = {&H12, &H0}
        If WriteAck(h_config, b, 3000) <> 1 Then GoTo write_error
        ' The flag is read back first, expecting exactly 2 bytes, so only its first byte changes
        ' and the second byte is written back as read in CharacteristicValue.
        If ReadByHandle(h_data) <> 2 Then GoTo write_error

        ' Mode 3 sets the flag on whatever ScannerActive holds.
        If ucScanner1.ScannerMode = 3 Then
            CharacteristicValue(0) = 1
        ElseIf ucScanner1.ScannerActive = True Then
            CharacteristicValue(0) = 1
        Else
            CharacteristicValue(0) = 0
        End If

        If WriteAck(h_data, CharacteristicValue, 3000) <> 1 Then GoTo write_error

        lblWait.Text = "60%"
        b = {&H16, &H0}
        If WriteAck(h_config, b, 3000) <> 1 Then GoTo write_error
        b = BitConverter.GetBytes(ucScanner1.ScannerRssi)
        If WriteAck(h_data, b, 3000) <> 1 Then GoTo write_error

        MyDisconnect()
        Exit Sub

' Any failed lookup or unacknowledged write jumps here, and writes that were already made stay in
' effect.
write_error:
        MyDisconnect()
        MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
    End Sub

    Private Sub ucSecurity_Write()
        Dim handle As UInt16
        Dim s As String
        Dim b1() As Byte
        Dim b() As Byte
        Dim bb() As Byte
        Dim k1 As Integer

        If MyLogin() = False Then Exit Sub

        b = ucSecurity.Settings

        ' Devices whose Manuf matches &HB700 under mask &HFF08 take these settings inside the
        ' 256-byte GSM block. This branch returns without the disconnect used on the path below.
        If (CurrDevice.Manuf And &HFF08) = &HB700 Then
            ReDim bb(256)
            Array.Copy(GsmSettings, bb, 256)
            ' Byte 102 keeps the flags byte: bit 0 controls the password in bytes 80 to 95, and
            ' bit 1 controls the address in bytes 96 to 101.
            bb(102) = b(1)
            If (b(1) And 1) <> 0 Then
                For k1 = 0 To ucSecurity.Pswd.Length - 1
                    bb(k1 + 80) = Asc(ucSecurity.Pswd.Substring(k1, 1))
                Next
                ' After the loop, k1 equals the password length, so a zero follows the last
                ' character. For example, "abc" fills bytes 80 to 82 and sets byte 83 to 0, and
                ' the bytes after that keep their GsmSettings values.
                If k1 < 17 Then bb(k1 + 80) = 0
            Else
                For k As Integer = 0 To 15
                    bb(k + 80) = 0
                Next
            End If

            If (b(1) And 2) <> 0 Then
                ' MyAddr is read as 12 hex digits with the pairs stored in reverse order:
                ' "112233445566" gives bb(96)=&H66 up to bb(101)=&H11.
                bb(96) = Val("&h" + modMireza.MyAddr.Substring(10, 2))
                bb(97) = Val("&h" + modMireza.MyAddr.Substring(8, 2))
                bb(98) = Val("&h" + modMireza.MyAddr.Substring(6, 2))
                bb(99) = Val("&h" + modMireza.MyAddr.Substring(4, 2))
                bb(100) = Val("&h" + modMireza.MyAddr.Substring(2, 2))
                bb(101) = Val("&h" + modMireza.MyAddr.Substring(0, 2))
            Else
                bb(96) = 0
                bb(97) = 0
                bb(98) = 0
                bb(99) = 0
                bb(100) = 0
                bb(101) = 0
            End If

            WriteSettingsGsm(bb)
            Exit Sub
        End If

        lblWait.Text = "30%"
        If ReadByUuid("A477E47694DF4E22A81BCF8A6748898C", 1, 65535) < 0 Then GoTo write_error

        handle = modMireza.CharacteristicHandle

        If (b(1) And 1) <> 0 Then
            lblWait.Text = "50%"
            s = ucSecurity.Pswd
            ' The password is padded with Chr(0) to 16 characters before encoding. When the
            ' password flag is off, 16 zero bytes are sent instead.
            While s.Length < 16
                s = s & Chr(0)
            End While
            b1 = System.Text.Encoding.Default.GetBytes(s)
            If WriteAck(handle, b1, 3000) <> 1 Then GoTo write_error
        Else
            b1 = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
            If WriteAck(handle, b1, 3000) <> 1 Then GoTo write_error
        End If

        lblWait.Text = "70%"
        ' The settings bytes go to the same handle, after the password write.
        If WriteAck(handle, b, 3000) <> 1 Then GoTo write_error

        ' The cached first two settings bytes change only after both writes have succeeded.
        Array.Copy(b, SecuritySettings1, 2)
        MyDisconnect()
        Exit Sub

write_error:
        MyDisconnect()
        MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
    End Sub


    Private Sub DisconnetEvent()
        Dim s As String

        ' The string returned by GetNotify is shown unchanged in a warning box.
        s = GetNotify("disconnect", 0, 500)
        MsgBox(s, MsgBoxStyle.Exclamation)
    End Sub

End Class
