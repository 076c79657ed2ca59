''' <summary>
''' Streams IMU readings from a device through modMireza and shows each notification's accelerometer
''' and magnetometer values. Clicking Start finds the IMU characteristic by UUID, writes a
''' configuration value, writes 1 to its 2902 descriptor and registers the handle for notifications;
''' Stop disconnects through frmDevice. Setting Language subscribes notify to EvnNotify. The button
''' caption doubles as the connection state.
''' </summary>
Public Class ucDemoNav


#Region " Properties "

    WriteOnly Property Language() As String
        Set(ByVal strValue As String)

            Select Case strValue
                Case "PL"

                Case "EN"

            End Select

            ' Each assignment adds another subscription, so notify then runs once per assignment
            ' for every event.
            AddHandler modMireza.EvnNotify, AddressOf notify

        End Set
    End Property

    ReadOnly Property Connect() As String
        Get
            ' The Boolean returned here becomes the String "False" or "True".
            If btnStart.Text = "Start" Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

#End Region


#Region " Subrutines "

    'Odczyt danych z mireza
    Private count As Byte
    Private Sub notify(ByVal data As String)

        Dim ImuData(13) As Byte
        Dim imuPackage As String = ""

        lblData.Text = data.ToUpper

        'id++
        If count < 255 Then
            count += 1
        Else
            ' The counter wraps from 255 to 0.
            count = 0
        End If
        Label7.Text = count

        ' Parsing 13 bytes needs 26 hex digits; shorter data updates only the raw text and
        ' counter.
        If data.Length < 26 Then
            Exit Sub
        End If

        'Odczyt danych z paczki
        'Acc [g] i Mag [uT]
        For i As Integer = 0 To 12
            ' Each byte comes from two hex digits, e.g. "1F" gives 31.
            ImuData(i) = Val("&h" & data.Substring(2 * i, 2))
        Next

        ' Byte pairs form signed 16-bit values in machine byte order; on a little-endian machine
        ' bytes 80 3E give 16000, shown as +1.000.
        lblAccX.Text = (BitConverter.ToInt16(ImuData, 0) / 16000).ToString("+0.000;-0.000")
        lblAccY.Text = (BitConverter.ToInt16(ImuData, 2) / 16000).ToString("+0.000;-0.000")
        lblAccZ.Text = (BitConverter.ToInt16(ImuData, 4) / 16000).ToString("+0.000;-0.000")
        lblMagX.Text = (BitConverter.ToInt16(ImuData, 6) / 10000).ToString("+0.0000;-0.0000")
        lblMagY.Text = (BitConverter.ToInt16(ImuData, 8) / 10000).ToString("+0.0000;-0.0000")
        lblMagZ.Text = (BitConverter.ToInt16(ImuData, 10) / 10000).ToString("+0.0000;-0.0000")

    End Sub

#End Region


#Region " Events "

    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.Click

        If btnStart.Text = "Start" Then

            If frmDevice.MyLogin = False Then Exit Sub
            frmDevice.ShowAction(False)
            ' The caption changes before setup, so a failed step leaves Stop showing and Connect
            ' returning "True".
            btnStart.Text = "Stop"

            'Find Characteristic of IMU
            If modMireza.ReadByUuid("04710C434C624DE89C1BC439689D1886", 1, 65535) < 0 Then
                Exit Sub
            End If
            Dim hdlIMU As UShort = modMireza.CharacteristicHandle

            'Write Configuration IMU register COMMAND + REG + VALUE
            Dim cfgIMU() As Byte = {&H50, &H0}
            If modMireza.WriteAck(hdlIMU, cfgIMU, 3000UI) < 1 Then
                Exit Sub
            End If

            'Find Client Characteristic Configuration of IMU
            If modMireza.ReadByUuid("2902", hdlIMU, 65535) < 0 Then
                Exit Sub
            End If
            Dim hdlIMUCCC As UShort = modMireza.CharacteristicHandle

            'Write value = 1 to Client Characteristic Configuration of IMU
            Dim valCCC() As Byte = {1, 0}
            ' Value 1 as a little-endian 16-bit word enables notifications.
            If modMireza.WriteAck(hdlIMUCCC, valCCC, 3000UI) < 1 Then
                Exit Sub
            End If

            'Set notify handle
            modMireza.SetNotifyHandle(hdlIMU)

        Else
            frmDevice.MyDisconnect()
            btnStart.Text = "Start"
        End If

    End Sub

#End Region

End Class
