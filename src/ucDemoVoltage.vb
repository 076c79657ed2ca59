' Shows live readings from a connected device in a user control. Setting Language fills the
' notification-period list, calls GetSettings to pick labels by the masked manufacturer ID, and
' subscribes notify to modMireza.EvnNotify. Pressing Start writes the chosen period to one
' characteristic, enables notifications on another through its 2902 descriptor, and passes that
' handle to SetNotifyHandle. Each notification arrives as a hex string, which notify turns into
' bytes, decodes according to DevManuf, shows and writes to csvFile. The button caption doubles as
' the connection state for btnStart_Click and Connect.
Imports System.IO

Public Class ucDemoVoltage

#Region "Pole wewnetrzne"
    ' Device manufacturer  ID 
    Private DevManuf As UInt16

    '  Notification file
    Dim csvFile = StreamWriter.Null
#End Region

    ''' <summary>
    ''' Only "PL" and "EN" fill the list; any other value leaves it empty. Each set also runs
    ''' GetSettings and adds another notify handler to EvnNotify.
    ''' </summary>
    Public WriteOnly Property Language() As String
        Set(ByVal value As String)
            cmbNotify.Items.Clear()

            Select Case value
                Case "PL"
                    cmbNotify.Items.Add("0.1 sek.")
                    cmbNotify.Items.Add("0.2 sek.")
                    cmbNotify.Items.Add("0.5 sek.")
                    cmbNotify.Items.Add("1 sek.")
                    cmbNotify.Items.Add("2 sek.")
                    cmbNotify.Items.Add("5 sek.")
                    cmbNotify.Items.Add("10 sek.")
                    cmbNotify.Items.Add("15 sek.")
                    cmbNotify.Items.Add("30 sek.")
                    cmbNotify.Items.Add("60 sek.")
                Case "EN"
                    cmbNotify.Items.Add("0.1 sec.")
                    cmbNotify.Items.Add("0.2 sec.")
                    cmbNotify.Items.Add("0.5 sec.")
                    cmbNotify.Items.Add("1 sec.")
                    cmbNotify.Items.Add("2 sec.")
                    cmbNotify.Items.Add("5 sec.")
                    cmbNotify.Items.Add("10 sec.")
                    cmbNotify.Items.Add("15 sec.")
                    cmbNotify.Items.Add("30 sec.")
                    cmbNotify.Items.Add("60 sec.")
            End Select
            GetSettings()
            AddHandler modMireza.EvnNotify, AddressOf notify
        End Set
    End Property

    Sub GetSettings()
        DevManuf = modMain.CurrDevice.Manuf

        ' The mask keeps the high byte and bit 3. For example, &H9E05 gives &H9E00 and matches,
        ' but &H9E0C gives &H9E08 and matches no case, so the labels stay unchanged.
        Select Case DevManuf And &HFF08
            Case &H9800
                lblName1.Text = "ADC:"
                lblName2.Visible = False
                lblVal2.Visible = False
            Case &H9E00
                lblName1.Text = "Hot Junction:"
                lblName2.Text = "Cold Junction:"
                lblName2.Visible = True
                lblVal2.Visible = True
                ' Drops the two shortest periods, leaving 8 entries. btnStart_Click shifts the
                ' selected index by this removal.
                cmbNotify.Items.RemoveAt(0)
                cmbNotify.Items.RemoveAt(0)
                cmbNotify.SelectedIndex = 0
            Case &H9C00
                lblName1.Text = "Pressure:"
                lblName2.Text = "Temperature:"
                lblName2.Visible = True
                lblVal2.Visible = True
            Case &H9D00
                lblName1.Text = "Pressure:"
                lblName2.Text = "Temperature:"
                lblName2.Visible = False
                lblVal2.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' The Boolean results are converted to the String "True" or "False". The value is "True"
    ''' whenever the caption is not "Start".
    ''' </summary>
    Public ReadOnly Property Connect As String
        Get
            If btnStart.Text = "Start" Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Counts notifications for the life of the control; Stop and Start do not reset it.
    ''' </summary>
    Dim ctr As UInt32
    Private Sub notify(ByVal data As String)
        Dim bdata(3) As Byte
        Dim str = ""

        ' The raw data and the counter update even when the length check below rejects the
        ' message.
        lblData.Text = data.ToUpper
        ctr += 1
        lblDataNane.Text = "Data (" + ctr.ToString + "):"

        Select Case DevManuf And &HFF08
            Case &H9800
                If data.Length < 2 * 2 Then Exit Sub
                For i = 0 To 1
                    ' Each two hex characters become one byte, e.g. "A0" becomes &HA0.
                    bdata(i) = Val("&h" + data.Substring(2 * i, 2))
                Next
                ' Bytes are read low byte first: "A001" gives &H01A0 = 416, and 416 / 16 = 26.0
                ' mV.
                lblVal1.Text = (BitConverter.ToUInt16(bdata, 0) / 16.0).ToString("#.0") + " mV"
            Case &H9E00
                If data.Length < 4 * 2 Then Exit Sub
                For i = 0 To 3
                    bdata(i) = Val("&h" + data.Substring(2 * i, 2))
                Next
                ' Offsets 0 and 2 select the first and second byte pair of the four.
                lblVal1.Text = GetTemperature(bdata, 0, DevManuf).ToString("0.0") + "°C"
                lblVal2.Text = GetTemperature(bdata, 2, DevManuf).ToString("0.0") + "°C"

                If Not IsNothing(csvFile) Then
                    csvFile.WriteLine(lblVal1.Text + "; " + lblVal2.Text)
                End If

            Case &H9C00
                If data.Length < 4 * 2 Then Exit Sub
                For i = 0 To 3
                    bdata(i) = Val("&h" + data.Substring(2 * i, 2))
                Next
                lblVal1.Text = GetPressure(bdata, 0).ToString("0.0") + " hPa"
                lblVal2.Text = GetTemperature(bdata, 2, DevManuf).ToString("0.0") + "°C"

                If Not IsNothing(csvFile) Then
                    csvFile.WriteLine(lblVal1.Text + "; " + lblVal2.Text)
                End If

            Case &H9D00
                If data.Length < 2 * 2 Then Exit Sub
                For i = 0 To 1
                    bdata(i) = Val("&h" + data.Substring(2 * i, 2))
                Next
                lblVal1.Text = GetPressure(bdata, 0).ToString("0.0") + " hPa"

                If Not IsNothing(csvFile) Then
                    csvFile.WriteLine(lblVal1.Text)
                End If
        End Select
        ' Lets pending window messages run so the new label text is painted.
        Application.DoEvents()

    End Sub

    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStart.Click
        Dim ch As UInt16
        Dim data() As Byte

        ' The caption is the only record of whether a session is running.
        If btnStart.Text = "Start" Then
            If Not frmDevice.MyLogin Then Exit Sub
            frmDevice.ShowAction(False)
            ' Lets notify set labels even if EvnNotify is raised off the UI thread.
            Control.CheckForIllegalCrossThreadCalls = False

            If Directory.Exists("C:/temp") Then
            End If

            btnStart.Text = "Stop"
            ' A negative result aborts; on success the found handle is read from
            ' CharacteristicHandle.
            If ReadByUuid("D3D48372BB0411E3A5E20800200C9A66", 1, 65535) < 0 Then Exit Sub ' Notification period
            ch = CharacteristicHandle


            ' The offset makes the result independent of removed entries. With 10 items, index 2
            ' gives case 2; with the 8 items left for &H9E00, index 0 also gives case 2.
            Select Case cmbNotify.SelectedIndex + 10 - cmbNotify.Items.Count
                Case 0 'Item 1:
                    data = New Byte() {&H64, &H0}
                Case 1 'Item 2:
                    data = New Byte() {&HC8, &H0}
                Case 2 'Item 3:
                    data = New Byte() {&HF4, &H1}
                Case 3 'Item 4:
                    data = New Byte() {&HE8, &H3}
                Case 4 'Item 5:
                    data = New Byte() {&HD0, &H7}
                Case 5 'Item 6:
                    data = New Byte() {&H88, &H13}
                Case 6 'Item 7:
                    data = New Byte() {&H10, &H27}
                Case 7 'Item 8:
                    data = New Byte() {&H98, &H3A}
                Case 8 'Item 9:
                    data = New Byte() {&H30, &H75}
                Case 9 'Item 10:
                    data = New Byte() {&H60, &HEA}
            End Select

            If WriteAck(ch, data, 3000) < 1 Then Exit Sub        ' Notification period

            If ReadByUuid("D3D48371BB0411E3A5E20800200C9A66", 1, 65535) < 0 Then Exit Sub ' settings 
            ch = CharacteristicHandle
            ' 2902 is the standard Bluetooth client characteristic configuration descriptor. The
            ' search starts at the settings characteristic handle.
            If ReadByUuid("2902", ch, 65535) < 0 Then Exit Sub

            data = New Byte() {&H1, &H0}
            ' The value 01 00 in that descriptor turns on notifications.
            If WriteAck(CharacteristicHandle, data, 3000) < 1 Then Exit Sub

            SetNotifyHandle(ch)
        Else
            ' Stopping closes the log, disconnects, and restores the caption so the next click
            ' starts again.
            If Not IsNothing(csvFile) Then
                csvFile.Close()
            End If
            frmDevice.MyDisconnect()
            btnStart.Text = "Start"
        End If
    End Sub

    Private Sub ucDemoVoltage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbNotify.DropDownStyle = ComboBoxStyle.DropDownList
        ' Index 2 must already exist, so Language has to fill the list before Load. For an &H9E00
        ' device this overrides the index 0 that GetSettings set.
        cmbNotify.SelectedIndex = 2

    End Sub

    Private Sub btnStart_ControlRemoved(sender As Object, e As ControlEventArgs) Handles btnStart.ControlRemoved
        ' Closes the log when a child control is removed from btnStart.
        If Not IsNothing(csvFile) Then
            csvFile.Close()
        End If
    End Sub
End Class
