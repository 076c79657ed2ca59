''' <summary>
''' Shows one device as a horizontal row of icon and label pairs. Each pair is created the first
''' time its reading arrives and is updated in place afterwards. DevManuf must be set first, because
''' DevData, DevNotify and DevUuid all branch on the stored Manuf value. DevNotify also reads the
''' Alarm word kept from the last DevData call. Every new pair is placed around the shared
''' ControlLeft cursor and then moves it right, so the order in which readings first appear decides
''' the layout. Double-clicking the control, its icon, its name or its address raises DevDoubleClick
''' with the raw address and the current icon.
''' </summary>
Public Class ucDevice

#Region "Events"

    ' Public event declarations
    Public Event DevDoubleClick(ByVal addr As String, ByVal ico As Image)

#End Region

#Region "Variables"

    ''' <summary>
    ''' Raw address as given to DevAddr, without separators. This is the address passed out with
    ''' DevDoubleClick.
    ''' </summary>
    Private MyAddr As String
    ''' <summary>
    ''' Set only by DevManuf. Its high byte selects the decoding branch in DevData, DevNotify and
    ''' DevUuid, and the whole value is passed to GetTemperature.
    ''' </summary>
    Private Manuf As UShort
    ''' <summary>
    ''' Alarm bit word read from bytes 2-3 of a DevData payload. It keeps its value between calls,
    ''' so DevNotify can read bit &amp;H100 from the last payload.
    ''' </summary>
    Private Alarm As UShort
    ''' <summary>
    ''' Last value given to DevRssi, returned by its getter.
    ''' </summary>
    Private rssi As SByte
    ''' <summary>
    ''' Tooltip texts are read only when the matching control is first created, so DevData assigns
    ''' them before calling the add routine. Changing them later does not alter a tooltip that
    ''' already exists.
    ''' </summary>
    Private TempToolTip As String
    Private PressureToolTip As String
    Private HigroToolTip As String
    ''' <summary>
    ''' Horizontal cursor for the next value group. Each group centres its icon on it and then
    ''' advances it when its label is created, so groups never overlap.
    ''' </summary>
    Private ControlLeft As Integer = 220

    ''' <summary>
    ''' Controls are built lazily by the AddControl routines; a field that is still Nothing means
    ''' that group has not been shown yet.
    ''' </summary>
    Private picRssi As PictureBox
    Private picBatt As PictureBox
    Private lblBatt As Label
    Private picTemp As PictureBox
    Private lblTemp As Label
    Private picTemp2 As PictureBox
    Private lblTemp2 As Label
    Private picAcc As PictureBox
    Private picSleep As PictureBox
    Private picTimer As PictureBox
    Private lblAcc As Label
    Private picHigro As PictureBox
    Private lblHigro As Label
    Private picAdc As PictureBox
    Private lblAdc As Label
    Private picInput As PictureBox
    Private lblInput As Label
    Private picOutput As PictureBox
    Private lblOutput As Label
    Private picEnergy As PictureBox
    Private lblEnergy As Label
    Private picPower As PictureBox
    Private lblPower As Label
    Private picChip As PictureBox
    Private lblChip As Label
    Private picCar As PictureBox
    Private lblCar As Label
    Private picMag As PictureBox
    Private lblMag As Label
    Private picPressure As PictureBox
    Private lblPressure As Label
    Private picScan As PictureBox
    Private lblScan As Label
    Private lblUuid As Label

#End Region

#Region "Members"

    ''' <summary>
    ''' Chooses the device icon from the manufacturer code and stores the code for all later
    ''' decoding.
    ''' </summary>
    Public WriteOnly Property DevManuf() As UShort
        Set(ByVal value As UShort)
            Dim iconName As String
            Dim i As Integer

            ' For the &H9B00 family the high nibble of the low byte chooses the icon. A0 to E0
            ' reuse the &H9A00 icon, so &H9BA3 gives key "dev_9a", while &H9B12 gives "dev_9b".
            If (value And &HFF00) = &H9B00 Then
                i = value And &HF0
                If i = &HA0 Or i = &HB0 Or i = &HC0 Or i = &HD0 Or i = &HE0 Then
                    iconName = "dev_" & Hex(&H9A00).Substring(0, 2).ToLower
                Else
                    iconName = "dev_" & Hex(value).Substring(0, 2).ToLower
                End If
            Else
                ' The key is "dev_" plus the first two hex digits in lower case: &H9325 gives Hex
                ' "9325" and key "dev_93".
                iconName = "dev_" & Hex(value).Substring(0, 2).ToLower
            End If

            ' Codes without a matching image fall back to the "dev_0" icon, so the lookup below
            ' always finds a key.
            If imlDevIcons.Images.ContainsKey(iconName) = False Then iconName = "dev_0"

            ' Icona 
            picDevIcon.Image = imlDevIcons.Images(imlDevIcons.Images.IndexOfKey(iconName))

            ' Stored only after the icon is set. DevData, DevNotify and DevUuid depend on it.
            Manuf = value
        End Set
    End Property

    ''' <summary>
    ''' Signal strength group. The icon and label are created on the first assignment only; later
    ''' assignments just rewrite the text.
    ''' </summary>
    Public Property DevRssi() As SByte
        Get
            Return rssi
        End Get
        Set(ByVal value As SByte)
            ' Rssi
            If IsNothing(picRssi) Then
                picRssi = New PictureBox
                picRssi.SizeMode = PictureBoxSizeMode.AutoSize
                picRssi.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("rssi"))
                ' Centres the auto-sized icon on the cursor: a 20 pixel wide icon at cursor 220
                ' gets Left 210.
                picRssi.Left = CInt(ControlLeft - (picRssi.Width / 2))
                picRssi.Top = 10
                Me.Controls.Add(picRssi)
            End If

            If IsNothing(lblRssi) Then
                lblRssi = New Label
                lblRssi.Left = ControlLeft - 25
                lblRssi.Top = 34
                lblRssi.AutoSize = False
                lblRssi.Width = 50
                lblRssi.TextAlign = ContentAlignment.TopCenter
                Me.Controls.Add(lblRssi)
                ' The cursor moves only when the label is created, so repeated RSSI updates do not
                ' shift the groups to the right of it.
                ControlLeft += 50
            End If

            ' A value of -67 shows as "-67 dBm".
            lblRssi.Text = value.ToString & " dBm"
            rssi = value
        End Set
    End Property

    ''' <summary>
    ''' Whatever image DevManuf last chose; this is the same image sent with DevDoubleClick.
    ''' </summary>
    Public ReadOnly Property DevIcon() As Image
        Get
            Return picDevIcon.Image
        End Get
    End Property

    Public Property DevAddr() As String
        Get
            Return MyAddr
        End Get
        Set(ByVal value As String)
            MyAddr = value
            ' Needs at least 12 characters, or Substring throws. "001a2b3c4d5e" shows as
            ' "00:1A:2B:3C:4D:5E". Characters after the twelfth are not shown but stay in MyAddr.
            lblAddr.Text = (value.Substring(0, 2) & ":" & value.Substring(2, 2) & ":" & value.Substring(4, 2) & ":" & _
                value.Substring(6, 2) & ":" & value.Substring(8, 2) & ":" & value.Substring(10, 2)).ToUpper
        End Set
    End Property

    ''' <summary>
    ''' The name lives only in the label text; there is no separate field for it.
    ''' </summary>
    Public Property DevName() As String
        Get
            Return lblName.Text
        End Get
        Set(ByVal value As String)
            lblName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Most branches share one layout. The high nibble of byte 1 is the battery level, bytes 2-3
    ''' are the alarm word, and offset 6 is passed to GetTemperature. Bytes 4-5 and 8-9 carry
    ''' family-specific values. Multi-byte fields are read with BitConverter in machine byte order.
    ''' The array must cover every offset a branch reads, or BitConverter throws.
    ''' </summary>
    Public WriteOnly Property DevData() As Byte()
        Set(ByVal value As Byte())
            ' Variabili locali
            Dim period As UShort
            Dim i As Integer

            ' Only the high byte selects the branch, so all variants of a family share one
            ' decoding. A family not listed draws nothing.
            Select Case (Manuf And &HFF00)
                Case &H9100 ' Sensor CSR
                    ' In the alarm word, bit &H4 flags temperature, &H81 the accelerometer, &H20
                    ' sleep and &H40 timer. The groups are added left to right: battery,
                    ' temperature, accelerometer.
                    Alarm = BitConverter.ToUInt16(value, 2)

                    ' Tooltip
                    TempToolTip = "Sensor CSR"

                    ' Batteria
                    AddConntrolBatt(CByte((value(1) >> 4) And &HF), False)

                    ' Temperatura
                    AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    ' Posizione corrente
                    AddControlAcc(BitConverter.ToUInt16(value, 4), ((Alarm And &H81) <> 0), ((Alarm And &H20) <> 0), ((Alarm And &H40) <> 0))

                ' Only payloads longer than 10 bytes are drawn. The two scan counters come from
                ' bytes 4-5 and 8-9.
                Case &H8100 ' Sensor CSR
                    ' Test Scan done
                    If value.Length > 10 Then

                        ' Tooltip
                        TempToolTip = "Sensor CSR"

                        ' Batteria
                        AddConntrolBatt(CByte((value(1) >> 4) And &HF), False)

                        ' Temperatura
                        AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                        ' Scan counter
                        AddControlScan(BitConverter.ToUInt16(value, 4), BitConverter.ToUInt16(value, 8))

                    End If

                ' Same groups and alarm bits as the first family.
                Case &H9200 ' Sensor MCP9844
                    Alarm = BitConverter.ToUInt16(value, 2)

                    ' Tooltip
                    TempToolTip = "Sensor MCP9844"

                    ' Batteria
                    AddConntrolBatt(CByte((value(1) >> 4) And &HF), False)

                    ' Temperatura
                    AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    ' Posizione corrente
                    AddControlAcc(BitConverter.ToUInt16(value, 4), ((Alarm And &H81) <> 0), ((Alarm And &H20) <> 0), ((Alarm And &H40) <> 0))

                ' Adds humidity from offset 8 with alarm bit &H8, placed between the temperature
                ' and accelerometer groups.
                Case &H9300 ' Sensor SI7021
                    Alarm = BitConverter.ToUInt16(value, 2)

                    ' Tooltip
                    TempToolTip = "Sensor SI7021"

                    ' Batteria
                    AddConntrolBatt(CByte((value(1) >> 4) And &HF), False)

                    ' Temperatura
                    AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    ' Humidity
                    AddControlHigro(modMireza.GetHumidity(value, 8), (Alarm And &H8) <> 0)

                    ' Posizione corrente
                    AddControlAcc(BitConverter.ToUInt16(value, 4), ((Alarm And &H81) <> 0), ((Alarm And &H20) <> 0), ((Alarm And &H40) <> 0))

                ' Same groups and alarm bits as the first family.
                Case &H9400 ' Sensor PAN1321
                    Alarm = BitConverter.ToUInt16(value, 2)

                    ' Tooltip
                    TempToolTip = "Sensor CSR"

                    ' Batteria
                    AddConntrolBatt(CByte((value(1) >> 4) And &HF), False)

                    ' Temperatura
                    AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    ' Posizione corrente
                    AddControlAcc(BitConverter.ToUInt16(value, 4), ((Alarm And &H81) <> 0), ((Alarm And &H20) <> 0), ((Alarm And &H40) <> 0))

                ' Offset 8 goes to the compass group, which writes its text only on the first
                ' payload. That group sits between temperature and the accelerometer.
                Case &H9500 ' Sensor FXOS8700CQ
                    Alarm = BitConverter.ToUInt16(value, 2)

                    ' Tooltip
                    TempToolTip = "Sensor FXOS8700"

                    ' Batteria
                    AddConntrolBatt(CByte((value(1) >> 4) And &HF), False)

                    ' Temperatura
                    AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    ' Bussola
                    AddControlCar(BitConverter.ToUInt16(value, 8))

                    ' Posizione corrente
                    AddControlAcc(BitConverter.ToUInt16(value, 4), ((Alarm And &H81) <> 0), ((Alarm And &H20) <> 0), ((Alarm And &H40) <> 0))

                ' Battery and temperature only, with no accelerometer group.
                Case &H9A00 ' Sensor MCP9844
                    Alarm = BitConverter.ToUInt16(value, 2)

                    ' Tooltip
                    TempToolTip = "Sensor MCP9844"

                    ' Batteria
                    AddConntrolBatt(CByte((value(1) >> 4) And &HF), False)

                    ' Temperatura
                    AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                ' Battery is added before the variant is known, because every variant shows it.
                Case &H9B00 ' Sensor Si7051
                    Alarm = BitConverter.ToUInt16(value, 2)

                    ' Batteria
                    AddConntrolBatt(CByte((value(1) >> 4) And &HF), False)

                    ' The high nibble of the low byte picks the variant, matching the icon choice
                    ' in DevManuf. Any value outside A0 to E0 also gets a humidity group.
                    i = Manuf And &HF0
                    If i = &HA0 Then ' Sensor SI7053
                        TempToolTip = "Sensor SI7053"

                        ' Temperatura
                        AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    ElseIf i = &HB0 Then ' Sensor SI7054
                        TempToolTip = "Sensor SI7054"

                        ' Temperatura
                        AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    ElseIf i = &HC0 Then ' Sensor SI7055
                        TempToolTip = "Sensor SI7055"

                        ' Temperatura
                        AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    ElseIf i = &HD0 Then ' Sensor SI7050
                        TempToolTip = "Sensor SI7050"

                        ' Temperatura
                        AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    ElseIf i = &HE0 Then ' Sensor SI7051
                        TempToolTip = "Sensor SI7051"

                        ' Temperatura
                        AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    Else ' Sensor SI7021
                        TempToolTip = "Sensor SI7021"
                        HigroToolTip = "Sensor SI7021"

                        ' Temperatura
                        AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                        ' Humidity
                        AddControlHigro(modMireza.GetHumidity(value, 8), (Alarm And &H8) <> 0)
                    End If

                ' Two temperatures: offset 6 with alarm bit &H4, and offset 4 with alarm bit
                ' &H1000.
                Case &H9E00 ' Sensor MCP9600
                    Alarm = BitConverter.ToUInt16(value, 2)

                    ' Tooltip
                    TempToolTip = "Sensor MCP9600"

                    ' Batteria
                    AddConntrolBatt(CByte((value(1) >> 4) And &HF), False)

                    'Temperature 1
                    AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    'Temperature 2
                    AddControlTemp2(modMireza.GetTemperature(value, 4, Manuf), (Alarm And &H1000) <> 0)

                ' Pressure is read from offset 4 and always shown without alarm colour.
                Case &H9C00 'ER0431
                    Alarm = BitConverter.ToUInt16(value, 2)

                    ' Tooltip
                    PressureToolTip = "Sensor LPS331AP"
                    TempToolTip = "Sensor MCP9844"

                    ' Batteria
                    AddConntrolBatt(CByte((value(1) >> 4) And &HF), False)

                    'Temperature
                    AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    'Pressure
                    AddControlPressure(modMireza.GetPressure(value, 4), False)

                ' The tooltip texts are set after the battery group but before the temperature,
                ' humidity and pressure groups that read them.
                Case &H9D00 'ER0432
                    Alarm = BitConverter.ToUInt16(value, 2)

                    ' Batteria
                    AddConntrolBatt(CByte((value(1) >> 4) And &HF), False)

                    ' Tooltip
                    PressureToolTip = "Sensor LPS331AP"
                    TempToolTip = "Sensor SI7021"
                    HigroToolTip = "Sensor SI7021"

                    'Temperature
                    AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    ' Humidity
                    AddControlHigro(modMireza.GetHumidity(value, 8), (Alarm And &H8) <> 0)

                    'Pressure
                    AddControlPressure(modMireza.GetPressure(value, 4), False)

                ' This family draws nothing from the payload.
                Case &H9600 'Sensor CEL-30 (picture trap)
                    Exit Select

                ' The ADC reading is the signed 16-bit value at offset 8, divided by 16 and
                ' floored by Int: 1000 gives 62 and -1000 gives -63.
                Case &H9800 ' Sensor AD
                    Alarm = BitConverter.ToUInt16(value, 2)

                    ' Tooltip
                    TempToolTip = "Sensor CSR"

                    ' Batteria
                    AddConntrolBatt(CByte((value(1) >> 4) And &HF), False)

                    ' Temperatura
                    AddControlTemp(modMireza.GetTemperature(value, 6, Manuf), (Alarm And &H4) <> 0)

                    ' Adc value
                    AddControlAdc(CSng(Int(BitConverter.ToInt16(value, 8) / 16)), False)

                ' Bytes 0-1 hold a power count, bytes 2-5 an energy count, and bytes 6-7 the
                ' period that both counts are divided by.
                Case &H8200 ' Sensor Power
                    period = BitConverter.ToUInt16(value, 6)
                    ' A zero period would give an infinite quotient, so neither group is touched.
                    ' With energy 1500, power 25 and period 10, the labels read 150.0 kWh and 2.5
                    ' kW.
                    If period <> 0 Then
                        AddControlEnergy(CSng(BitConverter.ToUInt32(value, 2) / period))
                        AddControlPower(CSng(BitConverter.ToUInt16(value, 0) / period))
                    End If

                Case &H8A00 ' Sensor PowerEx

            End Select
        End Set
    End Property

    Public WriteOnly Property DevGhost() As Boolean
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Bit &amp;H8 of the notify byte is the input or magnet state, and bit &amp;H1 is the output
    ''' state. The alarm flag is bit &amp;H100 of the Alarm word from the last DevData call, so
    ''' DevData must have run first for it to be current.
    ''' </summary>
    Public WriteOnly Property DevNotify() As Byte
        Set(ByVal value As Byte)
            ' The &HFF00US suffix keeps the mask unsigned, like Manuf.
            If (Manuf And &HFF00US) = &H9400 Then
                AddControlInput((value And &H8) <> 0, (Alarm And &H100) <> 0)
            ElseIf (Manuf And &HFF00US) = &H9500 Then
                AddControlMag((value And &H8) <> 0, (Alarm And &H100) <> 0)
            ElseIf (Manuf And &HFF00US) = &HB300 Then
                AddControlOutput((value And &H1) <> 0)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only the &amp;H8000 family shows a UUID. Its label is created only from a 16-character
    ''' value, and every call rebuilds the text.
    ''' </summary>
    Public WriteOnly Property DevUuid() As String
        Set(ByVal value As String)
            Dim bt As Byte
            Dim i As Integer

            If (Manuf And &HFF00) = &H8000 Then
                If IsNothing(lblUuid) Then
                    ' A first value of any other length creates no label, so a later 16-character
                    ' value can still create it.
                    If value.Length <> 16 Then Exit Property

                    ' Uuid
                    lblUuid = New Label
                    ' A 240 pixel label starting 20 pixels left of the cursor; the cursor still
                    ' advances only 50.
                    lblUuid.Left = ControlLeft - 20
                    lblUuid.Top = 34
                    lblUuid.AutoSize = False
                    lblUuid.Width = 240
                    lblUuid.TextAlign = ContentAlignment.TopCenter
                    Me.Controls.Add(lblUuid)
                    ControlLeft += 50
                End If

                ' Cleared first, so repeated calls replace the text rather than append to it.
                lblUuid.Text = ""
                For i = 0 To 3
                    ' Each character's code becomes two upper-case hex digits, so "A" gives "41".
                    ' Groups of 4, 2, 2 and 8 characters give 8, 4, 4 and 16 hex digits joined by
                    ' dashes.
                    bt = CByte(Asc(value.Substring(i, 1)))
                    lblUuid.Text = lblUuid.Text & bt.ToString("X02")
                Next
                lblUuid.Text = lblUuid.Text & "-"
                For i = 0 To 1
                    bt = CByte(Asc(value.Substring(i + 4, 1)))
                    lblUuid.Text = lblUuid.Text & bt.ToString("X02")
                Next
                lblUuid.Text = lblUuid.Text & "-"
                For i = 0 To 1
                    bt = CByte(Asc(value.Substring(i + 6, 1)))
                    lblUuid.Text = lblUuid.Text & bt.ToString("X02")
                Next
                lblUuid.Text = lblUuid.Text & "-"
                For i = 0 To 7
                    bt = CByte(Asc(value.Substring(i + 8, 1)))
                    lblUuid.Text = lblUuid.Text & bt.ToString("X02")
                Next
            End If
        End Set
    End Property

#End Region

#Region "Form events"

    ''' <summary>
    ''' All four double-click handlers raise the same event, so the icon, name, address and
    ''' background of the row behave alike.
    ''' </summary>
    Private Sub ucDevice_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        ' Evento personalizzato
        RaiseEvent DevDoubleClick(MyAddr, picDevIcon.Image)
    End Sub

    Private Sub picDevIcon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picDevIcon.DoubleClick
        ' Evento personalizzato
        RaiseEvent DevDoubleClick(MyAddr, picDevIcon.Image)
    End Sub

    Private Sub lblName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblName.DoubleClick
        ' Evento personalizzato
        RaiseEvent DevDoubleClick(MyAddr, picDevIcon.Image)
    End Sub

    Private Sub lblAddr_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAddr.DoubleClick
        ' Evento personalizzato
        RaiseEvent DevDoubleClick(MyAddr, picDevIcon.Image)
    End Sub

    Private Sub ucDevice_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        pnlLine.Width = Me.Width - 50
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Battery levels of 2 and above show as 1.8 V plus 0.12 V per step above 2: level 5 gives
    ''' "2.16V" and level 15 gives "3.36V". Levels 0 and 1 show "Low" in red when alarm is set, and
    ''' "OK" otherwise. DevData always passes False.
    ''' </summary>
    Private Sub AddConntrolBatt(ByVal value As Byte, ByVal alarm As Boolean)
        If IsNothing(picBatt) Then
            picBatt = New PictureBox
            picBatt.SizeMode = PictureBoxSizeMode.AutoSize
            picBatt.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("batt"))
            ' The image is assigned before Width is read, so the auto-sized width is known when
            ' the icon is centred.
            picBatt.Left = CInt(ControlLeft - (picBatt.Width / 2))
            picBatt.Top = 10
            Me.Controls.Add(picBatt)
        End If

        If IsNothing(lblBatt) Then
            lblBatt = New Label
            lblBatt.Left = ControlLeft - 20
            lblBatt.Top = 34
            lblBatt.AutoSize = False
            lblBatt.Width = 40
            lblBatt.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblBatt)
            ControlLeft += 50
        End If

        Dim v As Integer
        If value > 1 Then
            v = CInt(value) - 2
            lblBatt.Text = (1.8 + (v * 0.12)).ToString("0.00") & "V"
            lblBatt.ForeColor = Color.Black
        Else
            If alarm Then 'Allarme batteria
                lblBatt.ForeColor = Color.Red
                lblBatt.Text = "Low"
            Else 'Batteria buona
                lblBatt.Text = "OK"
                lblBatt.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' On each call the icon swaps between "temp2" on alarm and "temp1" otherwise, and the label
    ''' turns red on alarm.
    ''' </summary>
    Private Sub AddControlTemp(ByVal value As Single, ByVal alarm As Boolean)
        If IsNothing(picTemp) Then
            picTemp = New PictureBox
            picTemp.SizeMode = PictureBoxSizeMode.AutoSize
            picTemp.Left = ControlLeft - 8
            picTemp.Top = 10
            Me.Controls.Add(picTemp)

            ' ToolTip temperatura
            Dim toolTip As New ToolTip
            ' Uses TempToolTip as it is at this moment; later changes to it do not reach this
            ' control.
            toolTip.SetToolTip(picTemp, TempToolTip)
        End If

        If alarm Then
            picTemp.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("temp2"))
        Else
            picTemp.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("temp1"))
        End If

        If IsNothing(lblTemp) Then
            lblTemp = New Label
            lblTemp.Left = ControlLeft - 25
            lblTemp.Top = 34
            lblTemp.AutoSize = False
            lblTemp.Width = 50
            lblTemp.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblTemp)

            ' ToolTip temperatura
            Dim toolTip As New ToolTip
            toolTip.SetToolTip(lblTemp, TempToolTip)

            ControlLeft += 50
        End If

        If alarm Then
            lblTemp.ForeColor = Color.Red
        Else
            lblTemp.ForeColor = Color.Black
        End If
        ' "#0.##" drops trailing zeros: 21.456 shows as "21.46°C" and 20 shows as "20°C".
        lblTemp.Text = value.ToString("#0.##") & "°C"
    End Sub

    ''' <summary>
    ''' Same layout as the main temperature group but with the "thermocoupe" icons. It also takes
    ''' its tooltip from TempToolTip.
    ''' </summary>
    Private Sub AddControlTemp2(ByVal value As Single, ByVal alarm As Boolean)
        If IsNothing(picTemp2) Then
            picTemp2 = New PictureBox
            picTemp2.SizeMode = PictureBoxSizeMode.AutoSize
            picTemp2.Left = ControlLeft - 8
            picTemp2.Top = 10
            Me.Controls.Add(picTemp2)

            ' ToolTip temperatura
            Dim toolTip As New ToolTip
            toolTip.SetToolTip(picTemp2, TempToolTip)
        End If

        If alarm Then
            picTemp2.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("thermocoupe2"))
        Else
            picTemp2.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("thermocoupe1"))
        End If

        If IsNothing(lblTemp2) Then
            lblTemp2 = New Label
            lblTemp2.Left = ControlLeft - 25
            lblTemp2.Top = 34
            lblTemp2.AutoSize = False
            lblTemp2.Width = 50
            lblTemp2.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblTemp2)

            ' ToolTip temperatura
            Dim toolTip As New ToolTip
            toolTip.SetToolTip(lblTemp2, TempToolTip)

            ControlLeft += 50
        End If

        If alarm Then
            lblTemp2.ForeColor = Color.Red
        Else
            lblTemp2.ForeColor = Color.Black
        End If
        lblTemp2.Text = value.ToString("#0.##") & "°C"
    End Sub

    ''' <summary>
    ''' Humidity group, built like the temperature group but with the "higro" icons and
    ''' HigroToolTip.
    ''' </summary>
    Private Sub AddControlHigro(ByVal value As Single, ByVal alarm As Boolean)
        If IsNothing(picHigro) Then
            picHigro = New PictureBox
            picHigro.SizeMode = PictureBoxSizeMode.AutoSize
            picHigro.Left = ControlLeft - 8
            picHigro.Top = 10
            Me.Controls.Add(picHigro)

            ' ToolTip umidità
            Dim toolTip As New ToolTip
            toolTip.SetToolTip(picHigro, HigroToolTip)
        End If

        If alarm Then
            picHigro.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("higro2"))
        Else
            picHigro.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("higro1"))
        End If

        If IsNothing(lblHigro) Then
            lblHigro = New Label
            lblHigro.Left = ControlLeft - 25
            lblHigro.Top = 34
            lblHigro.AutoSize = False
            lblHigro.Width = 50
            lblHigro.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblHigro)

            ' ToolTip umidità
            Dim toolTip As New ToolTip
            toolTip.SetToolTip(lblHigro, HigroToolTip)

            ControlLeft += 50
        End If
        ' Always one decimal: 45 shows as "45.0%".
        lblHigro.Text = value.ToString("#0.0") & "%"
        If alarm Then
            lblHigro.ForeColor = Color.Red
        Else
            lblHigro.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Draws the accelerometer icon with sleep and timer icons 20 pixels to either side of it.
    ''' Those two icons are hidden unless their alarm flag is set.
    ''' </summary>
    Private Sub AddControlAcc(ByVal value As UInt16, ByVal alarmAcc As Boolean, ByVal alarmSleep As Boolean, ByVal alarmTimer As Boolean)
        Dim v As Integer

        If IsNothing(picAcc) Then
            ' An extra 10 pixel gap before this wider group. With the 60 pixel advance below, the
            ' group takes 70 pixels in all.
            ControlLeft += 10
            picAcc = New PictureBox
            picAcc.SizeMode = PictureBoxSizeMode.AutoSize
            picAcc.Left = ControlLeft - 12
            picAcc.Top = 8
            Me.Controls.Add(picAcc)
        End If

        If alarmAcc Then
            picAcc.Image = iml25x24.Images(iml25x24.Images.IndexOfKey("xyz2"))
        Else
            picAcc.Image = iml25x24.Images(iml25x24.Images.IndexOfKey("xyz1"))
        End If

        If IsNothing(picSleep) Then
            picSleep = New PictureBox
            picSleep.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("bed"))
            picSleep.SizeMode = PictureBoxSizeMode.AutoSize
            picSleep.Left = CInt(ControlLeft - (picSleep.Width / 2) - 20)
            picSleep.Top = 10
            Me.Controls.Add(picSleep)
        End If

        If alarmSleep Then
            picSleep.Visible = True
        Else
            picSleep.Visible = False
        End If

        If IsNothing(picTimer) Then
            picTimer = New PictureBox
            picTimer.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("timer"))
            picTimer.SizeMode = PictureBoxSizeMode.AutoSize
            picTimer.Left = CInt(ControlLeft - (picTimer.Width / 2) + 20)
            picTimer.Top = 10
            Me.Controls.Add(picTimer)
        End If

        If alarmTimer Then
            picTimer.Visible = True
        Else
            picTimer.Visible = False
        End If

        If IsNothing(lblAcc) Then
            lblAcc = New Label
            lblAcc.Left = ControlLeft - 40
            lblAcc.Top = 34
            lblAcc.AutoSize = False
            lblAcc.Width = 80
            lblAcc.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblAcc)
            ControlLeft += 60
        End If

        ' Bit 15 set marks an unknown position, shown in red.
        If value And &H8000 Then
            lblAcc.Text = "[?,?,?]"
            lblAcc.ForeColor = Color.Red
        Else
            ' Three 5-bit fields from bits 14-10, 9-5 and 4-0. A field with bit 4 set is made
            ' negative by subtracting 31, so 30 shows as -1. Example: &H0C22 gives "[3,1,2]".
            v = (value >> 10) And &H1F
            If (v And &H10) > 0 Then v -= 31
            lblAcc.Text = "[" & v.ToString
            v = (value >> 5) And &H1F
            If (v And &H10) > 0 Then v -= 31
            lblAcc.Text &= "," & v.ToString
            v = value And &H1F
            If (v And &H10) > 0 Then v -= 31
            lblAcc.Text &= "," & v.ToString & "]"
            lblAcc.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Shows the "watering" icon normally and "higro2" on alarm; DevData always passes False. The
    ''' value is written with CStr, so 62 shows as "62".
    ''' </summary>
    Private Sub AddControlAdc(ByVal value As Single, ByVal alarm As Boolean)
        If IsNothing(picAdc) Then
            picAdc = New PictureBox
            picAdc.SizeMode = PictureBoxSizeMode.AutoSize
            picAdc.Left = ControlLeft - 12
            picAdc.Top = 10
            Me.Controls.Add(picAdc)
        End If

        If alarm Then
            picAdc.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("higro2"))
        Else
            picAdc.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("watering"))
        End If

        If IsNothing(lblAdc) Then
            lblAdc = New Label
            lblAdc.Left = ControlLeft - 25
            lblAdc.Top = 34
            lblAdc.AutoSize = False
            lblAdc.Width = 50
            lblAdc.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblAdc)
            ControlLeft += 50
        End If

        lblAdc.Text = CStr(value)
        If alarm Then
            lblAdc.ForeColor = Color.Red
        Else
            lblAdc.ForeColor = Color.Black
        End If
    End Sub

    Private Sub AddControlPressure(ByVal value As Single, ByVal alarm As Boolean)
        If IsNothing(picPressure) Then
            ' A 10 pixel gap before the group plus a 60 pixel advance, which leaves room for the
            ' 90 pixel label holding the hPa text.
            ControlLeft += 10

            picPressure = New PictureBox
            picPressure.SizeMode = PictureBoxSizeMode.AutoSize
            picPressure.Left = ControlLeft - 8
            picPressure.Top = 10
            Me.Controls.Add(picPressure)

            ' ToolTip pressione
            Dim toolTip As New ToolTip
            toolTip.SetToolTip(picPressure, PressureToolTip)
        End If

        If alarm Then
            picPressure.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("pressure2"))
        Else
            picPressure.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("pressure1"))
        End If

        If IsNothing(lblPressure) Then
            lblPressure = New Label
            lblPressure.Left = ControlLeft - 45
            lblPressure.Top = 34
            lblPressure.AutoSize = False
            lblPressure.Width = 90
            lblPressure.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblPressure)

            ' ToolTip pressione
            Dim toolTip As New ToolTip
            toolTip.SetToolTip(lblPressure, PressureToolTip)

            ControlLeft += 60
        End If

        ' Always one decimal: 1000 shows as "1000.0 hPa".
        lblPressure.Text = value.ToString("0.0") & " hPa"
        If alarm Then
            lblPressure.ForeColor = Color.Red
        Else
            lblPressure.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' The label shows ON or OFF from the notify bit and turns red on alarm. The icon is "in2" on
    ''' alarm and "in1" otherwise.
    ''' </summary>
    Private Sub AddControlInput(ByVal value As Boolean, ByVal alarm As Boolean)
        If IsNothing(picInput) Then
            picInput = New PictureBox
            picInput.SizeMode = PictureBoxSizeMode.AutoSize
            picInput.Left = ControlLeft - 16
            picInput.Top = 10
            Me.Controls.Add(picInput)
        End If

        If alarm Then
            picInput.Image = iml25x24.Images(iml25x24.Images.IndexOfKey("in2"))
        Else
            picInput.Image = iml25x24.Images(iml25x24.Images.IndexOfKey("in1"))
        End If

        If IsNothing(lblInput) Then
            lblInput = New Label
            lblInput.Left = ControlLeft - 25
            lblInput.Top = 34
            lblInput.AutoSize = False
            lblInput.Width = 50
            lblInput.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblInput)
            ControlLeft += 50
        End If

        If value Then
            lblInput.Text = "ON"
        Else
            lblInput.Text = "OFF"
        End If
        If alarm Then
            lblInput.ForeColor = Color.Red
        Else
            lblInput.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Output state only: a fixed "out" icon and an ON or OFF label, with no alarm colour.
    ''' </summary>
    Private Sub AddControlOutput(ByVal value As Boolean)
        If IsNothing(picOutput) Then
            picOutput = New PictureBox
            picOutput.SizeMode = PictureBoxSizeMode.AutoSize
            picOutput.Image = iml25x24.Images(iml25x24.Images.IndexOfKey("out"))
            picOutput.Left = CInt(ControlLeft - (picOutput.Width / 2))
            picOutput.Top = 10
            Me.Controls.Add(picOutput)
        End If

        If IsNothing(lblOutput) Then
            lblOutput = New Label
            lblOutput.Left = ControlLeft - 25
            lblOutput.Top = 34
            lblOutput.AutoSize = False
            lblOutput.Width = 50
            lblOutput.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblOutput)
            ControlLeft += 50
        End If

        If value Then
            lblOutput.Text = "ON"
        Else
            lblOutput.Text = "OFF"
        End If
    End Sub

    ''' <summary>
    ''' Two counters share one 100 pixel label, so the cursor moves 100 instead of 50.
    ''' </summary>
    Private Sub AddControlScan(ByVal value1 As UInt16, ByVal value2 As UInt16)
        If IsNothing(picScan) Then
            picScan = New PictureBox
            picScan.SizeMode = PictureBoxSizeMode.AutoSize
            picScan.Image = iml25x24.Images(iml25x24.Images.IndexOfKey("counter"))
            picScan.Left = CInt(ControlLeft - (picScan.Width / 2) + 15)
            picScan.Top = 6
            Me.Controls.Add(picScan)
        End If

        If IsNothing(lblScan) Then
            lblScan = New Label
            lblScan.Left = ControlLeft - 30
            lblScan.Top = 34
            lblScan.AutoSize = False
            lblScan.Width = 100
            lblScan.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblScan)
            ControlLeft += 100
        End If

        ' The second counter is divided by 10: values 123 and 456 show as "123h / 45.6%".
        lblScan.Text = CStr(value1) & "h / " & CStr(value2 / 10) & "%"
    End Sub

    ''' <summary>
    ''' A 25 pixel gap before the group and 50 after; it uses the same "counter" icon as the scan
    ''' group.
    ''' </summary>
    Private Sub AddControlEnergy(ByVal value As Single)
        If IsNothing(picEnergy) Then
            ControlLeft += 25

            picEnergy = New PictureBox
            picEnergy.SizeMode = PictureBoxSizeMode.AutoSize
            picEnergy.Image = iml25x24.Images(iml25x24.Images.IndexOfKey("counter"))
            picEnergy.Left = CInt(ControlLeft - (picEnergy.Width / 2))
            picEnergy.Top = 6
            Me.Controls.Add(picEnergy)
        End If

        If IsNothing(lblEnergy) Then
            lblEnergy = New Label
            lblEnergy.Left = ControlLeft - 40
            lblEnergy.Top = 34
            lblEnergy.AutoSize = False
            lblEnergy.Width = 80
            lblEnergy.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblEnergy)
            ControlLeft += 50
        End If

        ' The letters in the custom format are copied literally: 150 shows as "150.0 kWh".
        lblEnergy.Text = value.ToString("#0.0 kWh")
    End Sub

    ''' <summary>
    ''' Laid out like the energy group, with its own 25 pixel gap.
    ''' </summary>
    Private Sub AddControlPower(ByVal value As Single)
        If IsNothing(picPower) Then
            ControlLeft += 25

            picPower = New PictureBox
            picPower.SizeMode = PictureBoxSizeMode.AutoSize
            picPower.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("power"))
            picPower.Left = CInt(ControlLeft - (picPower.Width / 2))
            picPower.Top = 10
            Me.Controls.Add(picPower)
        End If

        If IsNothing(lblPower) Then
            lblPower = New Label
            lblPower.Left = ControlLeft - 40
            lblPower.Top = 34
            lblPower.AutoSize = False
            lblPower.Width = 80
            lblPower.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblPower)
            ControlLeft += 50
        End If

        ' A value of 2.5 shows as "2.5 kW".
        lblPower.Text = value.ToString("#0.0 kW")
    End Sub

    ''' <summary>
    ''' The text is written only when the label is created; later calls leave it unchanged.
    ''' </summary>
    Private Sub AddControlChip(ByVal value As String)
        If IsNothing(picChip) Then
            picChip = New PictureBox
            picChip.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("chip"))
            picChip.SizeMode = PictureBoxSizeMode.AutoSize
            picChip.Left = CInt(ControlLeft - (picChip.Width / 2))
            picChip.Top = 10
            Me.Controls.Add(picChip)
        End If

        If IsNothing(lblChip) Then
            lblChip = New Label
            lblChip.Left = ControlLeft - 28
            lblChip.Top = 34
            lblChip.AutoSize = False
            lblChip.Width = 56
            lblChip.Text = value
            lblChip.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblChip)
            ControlLeft += 50
        End If
    End Sub

    ''' <summary>
    ''' The value reaches the label only on the first call; later calls do not update it.
    ''' </summary>
    Private Sub AddControlCar(ByVal value As UInt16)
        If IsNothing(picCar) Then
            picCar = New PictureBox
            picCar.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("car"))
            picCar.SizeMode = PictureBoxSizeMode.AutoSize
            picCar.Left = CInt(ControlLeft - (picCar.Width / 2))
            picCar.Top = 10
            Me.Controls.Add(picCar)
        End If

        If IsNothing(lblCar) Then
            lblCar = New Label
            lblCar.Left = ControlLeft - 25
            lblCar.Top = 34
            lblCar.AutoSize = False
            lblCar.Width = 50
            lblCar.Text = value.ToString
            lblCar.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblCar)
            ControlLeft += 50
        End If
    End Sub

    ''' <summary>
    ''' Alarm takes precedence over state: on alarm it shows "- -" with "mag2", otherwise ON with
    ''' "mag3" or OFF with "mag1".
    ''' </summary>
    Private Sub AddControlMag(ByVal value As Boolean, ByVal alarm As Boolean)
        If IsNothing(picMag) Then
            picMag = New PictureBox
            picMag.SizeMode = PictureBoxSizeMode.AutoSize
            picMag.Left = ControlLeft - 8
            picMag.Top = 10
            Me.Controls.Add(picMag)
        End If
        If IsNothing(lblMag) Then
            lblMag = New Label
            lblMag.Left = ControlLeft - 25
            lblMag.Top = 34
            lblMag.AutoSize = False
            lblMag.Width = 50
            ' This first text is overwritten by the branch below during the same call.
            lblMag.Text = value.ToString
            lblMag.TextAlign = ContentAlignment.TopCenter
            Me.Controls.Add(lblMag)
            ControlLeft += 50
        End If

        If alarm Then
            picMag.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("mag2"))
            lblMag.Text = "- -"

        ElseIf value Then
            picMag.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("mag3"))
            lblMag.Text = "ON"
        Else
            picMag.Image = imlValueIcons.Images(imlValueIcons.Images.IndexOfKey("mag1"))
            lblMag.Text = "OFF"
        End If
    End Sub

#End Region

End Class
