''' <summary>
''' Shows a device's output configuration from Settings in localized combo boxes and writes the
''' user's choices back to the device. Setting Language fills the lists and texts, then GetSettings
''' decodes the OutputMode, OutputType and OutputTime words into selections and records in
''' OutputControl whether the control bit is set. That flag decides whether cmbType2 lists four
''' output types or three, both when reading and when btnWrite_Click maps the selection back to a
''' type code. btnWrite_Click writes three settings, each as a selector on one characteristic
''' followed by the value on another, and disconnects afterwards. Clicking the list label while the
''' box is ticked raises ReadList.
''' </summary>
Public Class ucOut

    ''' <summary>
    ''' The four type names are filled by Language, and their order matches the type codes 0 to 3
    ''' held in the low two bits of Settings.OutputType, so with control enabled the combo index
    ''' equals the code.
    ''' </summary>
    Private STR_OUT_TYPE_1 As String     'Monostable
    Private STR_OUT_TYPE_2 As String     'Bistable
    Private STR_OUT_TYPE_3 As String
    Private STR_OUT_TYPE_4 As String

    ''' <summary>
    ''' Label texts for cmbTime: the second is shown only for code 2 (pulse), the first for every
    ''' other type.
    ''' </summary>
    Private STR_OUT_TIME_1 As String
    Private STR_OUT_TIME_2 As String

    ''' <summary>
    ''' Copy of bit 15 of Settings.OutputType, set in GetSettings; it must match the current
    ''' cmbType2 layout, since both the change handler and btnWrite_Click read it to interpret
    ''' SelectedIndex.
    ''' </summary>
    Private OutputControl As Boolean

    'The read list click is used to raise the ReadList event
    Public Event ReadList()

    ''' <summary>
    ''' Only "PL" and "EN" change texts; any other value leaves lists and strings as they were, but
    ''' the list label is still repositioned and the settings are still reloaded.
    ''' </summary>
    Public WriteOnly Property Language As String
        Set(value As String)
            Select Case value
                Case "PL"
                    cmbTime.Items.Clear()
                    cmbTime.Items.Add("0.1 sek.")
                    cmbTime.Items.Add("0.2 sek.")
                    cmbTime.Items.Add("0.5 sek.")
                    cmbTime.Items.Add("1 sek.")
                    cmbTime.Items.Add("2 sek.")
                    cmbTime.Items.Add("5 sek.")
                    cmbTime.Items.Add("10 sek.")
                    cmbTime.Items.Add("15 sek.")
                    cmbTime.Items.Add("30 sek.")
                    cmbTime.Items.Add("1 min.")
                    cmbTime.Items.Add("2 min.")
                    cmbTime.Items.Add("5 min.")
                    cmbTime.Items.Add("10 min.")
                    cmbTime.Items.Add("15 min.")
                    cmbTime.Items.Add("30 min.")
                    cmbTime.Items.Add("60 min.")

                    lblOut.Text = "Typ wyjścia:"
                    STR_OUT_TIME_1 = "Czas załączenia:"
                    STR_OUT_TIME_2 = "Czas przerwy:"

                    chkList.Text = "Uwzględniaj tylko urządzenia z"
                    lblList.Text = "listy"

                    STR_OUT_TYPE_1 = "Monostabilne"
                    STR_OUT_TYPE_2 = "Bistabilne"
                    STR_OUT_TYPE_3 = "Impulsowe"
                    STR_OUT_TYPE_4 = "PWM"

                    btnWrite.Text = "Zapisz"
                Case "EN"
                    cmbType2.Items.Clear()
                    cmbType2.Items.Add("Monostable")
                    cmbType2.Items.Add("Bistable")

                    cmbTime.Items.Clear()
                    cmbTime.Items.Add("0.1 sec.")
                    cmbTime.Items.Add("0.2 sec.")
                    cmbTime.Items.Add("0.5 sec.")
                    cmbTime.Items.Add("1 sec.")
                    cmbTime.Items.Add("2 sec.")
                    cmbTime.Items.Add("5 sec.")
                    cmbTime.Items.Add("10 sec.")
                    cmbTime.Items.Add("15 sec.")
                    cmbTime.Items.Add("30 sec.")
                    cmbTime.Items.Add("1 min.")
                    cmbTime.Items.Add("2 min.")
                    cmbTime.Items.Add("5 min.")
                    cmbTime.Items.Add("10 min.")
                    cmbTime.Items.Add("15 min.")
                    cmbTime.Items.Add("30 min.")
                    cmbTime.Items.Add("60 min.")

                    lblOut.Text = "Output type:"
                    STR_OUT_TIME_1 = "On time:"

                    chkList.Text = "Use only devices from a"
                    lblList.Text = "list"

                    STR_OUT_TYPE_1 = "Monostable"
                    STR_OUT_TYPE_2 = "Bistable"
                    STR_OUT_TYPE_3 = "Pulse"
                    STR_OUT_TYPE_4 = "PWM"

                    STR_OUT_TIME_1 = "On time:"
                    STR_OUT_TIME_2 = "Break time:"

                    btnWrite.Text = "Write"
                Case Else
            End Select

            'Locate the List label after the check box
            lblList.Left = chkList.Left + chkList.Width - 7

            ' Runs last because GetSettings builds cmbType2 from the STR_OUT_TYPE strings and sets
            ' lblTime from the STR_OUT_TIME strings assigned above, and cmbTime must already hold
            ' its sixteen entries for the index it picks.
            GetSettings()
        End Set
    End Property

    Private Sub GetSettings()

        'Set the output type
        cmbType1.SelectedIndex = Settings.OutputMode And &H1
        ' cmbType1 gets bit 0 of OutputMode, so index 0 or 1; bit 15 (&H80 shifted left by 8, i.e.
        ' &H8000) ticks the list box. For example OutputMode &H8001 selects index 1 and ticks
        ' chkList.
        If (Settings.OutputMode And &H80 << 8) Then
            chkList.Checked = True
        Else
            chkList.Checked = False
        End If

        'Read the output flags
        If (Settings.OutputType And &H80 << 8) Then         'if control
            ' OutputControl is set before cmbType2 is rebuilt, so the SelectedIndexChanged
            ' handler, which runs when the index is set below, interprets the index against the
            ' new layout.
            OutputControl = True

            'If the control is used
            cmbType2.Items.Clear()
            cmbType2.Items.Add(STR_OUT_TYPE_1)
            cmbType2.Items.Add(STR_OUT_TYPE_2)
            cmbType2.Items.Add(STR_OUT_TYPE_3)
            cmbType2.Items.Add(STR_OUT_TYPE_4)
            ' With control all four entries exist and the index is the type code itself; e.g.
            ' OutputType &H8002 selects index 2 (pulse) and shows the break-time label.
            cmbType2.SelectedIndex = (Settings.OutputType And &H3)
            If (Settings.OutputType And &H3) = 2 Then
                lblTime.Text = STR_OUT_TIME_2
            Else
                lblTime.Text = STR_OUT_TIME_1
            End If
        Else
            OutputControl = False

            'If the control is not used
            cmbType2.Items.Clear()
            ' Without control the bistable entry is left out, so the list is monostable, pulse,
            ' PWM and codes above 1 shift down by one.
            cmbType2.Items.Add(STR_OUT_TYPE_1)
            cmbType2.Items.Add(STR_OUT_TYPE_3)
            cmbType2.Items.Add(STR_OUT_TYPE_4)
            ' Codes 0 and 1 both land on index 0, code 2 on index 1 and code 3 on index 2.
            ' btnWrite_Click reverses this by adding 1 to indexes above 0, so a stored code 1 is
            ' written back as 0 after a save.
            Select Case (Settings.OutputType And &H3)
                Case 0  'Monostable
                    cmbType2.SelectedIndex = 0
                    lblTime.Text = STR_OUT_TIME_1
                Case 1  'Bistable
                    cmbType2.SelectedIndex = 0
                    lblTime.Text = STR_OUT_TIME_1
                Case 2  'Pulse
                    cmbType2.SelectedIndex = 1
                    lblTime.Text = STR_OUT_TIME_2
                Case 3  'PWM
                    cmbType2.SelectedIndex = 2
                    lblTime.Text = STR_OUT_TIME_1
            End Select
        End If

        'Read the output time
        If Settings.OutputTime <= 100000 Then
            ' Each stored time is rounded up to the next listed step, with 100000 matching the
            ' first entry; for example 750000 is above 500000 but not above 1000000, so index 3
            ' ("1 sec.") is chosen. Values up to 100000, zero included, pick index 0, and anything
            ' above 1800000000 picks the last entry.
            cmbTime.SelectedIndex = 0       '0.1 sek.
        ElseIf Settings.OutputTime <= 200000 Then
            cmbTime.SelectedIndex = 1       '0.2 sek.
        ElseIf Settings.OutputTime <= 500000 Then
            cmbTime.SelectedIndex = 2       '0.5 sek.
        ElseIf Settings.OutputTime <= 1000000 Then
            cmbTime.SelectedIndex = 3       '1 sek.
        ElseIf Settings.OutputTime <= 2000000 Then
            cmbTime.SelectedIndex = 4       '2 sek.
        ElseIf Settings.OutputTime <= 5000000 Then
            cmbTime.SelectedIndex = 5       '5 sek.
        ElseIf Settings.OutputTime <= 10000000 Then
            cmbTime.SelectedIndex = 6       '10 sek.
        ElseIf Settings.OutputTime <= 15000000 Then
            cmbTime.SelectedIndex = 7       '15 sek.
        ElseIf Settings.OutputTime <= 30000000 Then
            cmbTime.SelectedIndex = 8       '30 sek.
        ElseIf Settings.OutputTime <= 60000000 Then
            cmbTime.SelectedIndex = 9       '1 min.
        ElseIf Settings.OutputTime <= 120000000 Then
            cmbTime.SelectedIndex = 10      '2 min.
        ElseIf Settings.OutputTime <= 300000000 Then
            cmbTime.SelectedIndex = 11      '5 min.
        ElseIf Settings.OutputTime <= 600000000 Then
            cmbTime.SelectedIndex = 12      '10 min.
        ElseIf Settings.OutputTime <= 900000000 Then
            cmbTime.SelectedIndex = 13      '15 min.
        ElseIf Settings.OutputTime <= 1800000000 Then
            cmbTime.SelectedIndex = 14      '30 min.
        Else
            cmbTime.SelectedIndex = 15      '60 min.
        End If

    End Sub

    ''' <summary>
    ''' DropDownList stops the user typing free text, so selections come only from listed entries,
    ''' which the index-based decoding and encoding rely on.
    ''' </summary>
    Private Sub ucOut_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbTime.DropDownStyle = ComboBoxStyle.DropDownList
        cmbType1.DropDownStyle = ComboBoxStyle.DropDownList
        cmbType2.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    ''' <summary>
    ''' Writes the three settings over the device connection and disconnects whether it succeeds or
    ''' fails; nothing is sent unless frmDevice.MyLogin is True.
    ''' </summary>
    Private Sub btnWrite_Click(sender As Object, e As EventArgs) Handles btnWrite.Click
        Dim Data() As Byte
        Dim OutputModeHandle As UInt16 = 0
        Dim OutputTypeHandle As UInt16 = 0

        Dim WriteBuff As UInt16
        Dim ValueBuff As UInt32

        If frmDevice.MyLogin = False Then Exit Sub

        'First finds the handles to Config Input and Output Flags
        'that are used to read and write the input and output flags
        If ReadByUuid("56D9E5C2A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then GoTo WriteError
        ' CharacteristicHandle is copied right after each ReadByUuid call, before the next lookup
        ' runs; a negative result from either lookup ends in WriteError.
        OutputModeHandle = CharacteristicHandle

        If ReadByUuid("56D9E5C1A5F811E3A5E20800200C9A66", 1, 65535) < 0 Then GoTo WriteError
        OutputTypeHandle = CharacteristicHandle

        'Display progress
        frmDevice.ShowPiercent(30)

        'Write output flags
        '------------------------------------------------------------------------------------------------
        'Enable change to the output flags
        Data = {&H20, &H0}
        ' Each setting is a two-step exchange: a selector word (&H20 flags, &H21 type, &H22 time,
        ' low byte first) goes to the first handle, then the value goes to the second. WriteAck
        ' must return 1 within the 3000 timeout, otherwise the remaining steps are skipped.
        If WriteAck(OutputModeHandle, Data, 3000) <> 1 Then GoTo WriteError

        'Now set the first 15 bits in the output flags
        WriteBuff = cmbType1.SelectedIndex
        ' The flags word carries cmbType1's index in bit 0 and the list option in bit 15; e.g.
        ' index 1 with the box ticked gives &H8001, sent as bytes 01 80 on a little-endian
        ' machine.
        If chkList.Checked = True Then WriteBuff = WriteBuff Or (&H80 << 8) 'Use only devices from the list
        Data = BitConverter.GetBytes(WriteBuff)
        If WriteAck(OutputTypeHandle, Data, 3000) <> 1 Then GoTo WriteError

        'Display progress
        frmDevice.ShowPiercent(60)

        'Write output type
        '------------------------------------------------------------------------------------------------
        'Enable change to the output type settings
        Data = {&H21, &H0}
        If WriteAck(OutputModeHandle, Data, 3000) <> 1 Then GoTo WriteError

        'Now set the first two bits in the input type (output type)
        If OutputControl = True Then
            ' With control the index is the code; without it, index 1 (pulse) becomes 2 and index
            ' 2 (PWM) becomes 3, undoing the mapping in GetSettings.
            WriteBuff = cmbType2.SelectedIndex
        Else
            If cmbType2.SelectedIndex = 0 Then
                WriteBuff = cmbType2.SelectedIndex
            Else
                WriteBuff = cmbType2.SelectedIndex + 1
            End If
        End If
        Data = BitConverter.GetBytes(WriteBuff)
        ' Masking the high byte with &H7F keeps bit 15, the control bit that GetSettings reads
        ' from OutputType, at zero in the written type word.
        Data(1) = Data(1) And &H7F
        If WriteAck(OutputTypeHandle, Data, 3000) <> 1 Then GoTo WriteError

        'Display progress
        frmDevice.ShowPiercent(80)

        'Write output value
        '------------------------------------------------------------------------------------------------
        'Enable change to the output time
        Data = {&H22, &H0}
        If WriteAck(OutputModeHandle, Data, 3000) <> 1 Then GoTo WriteError

        ' The time goes out as a 4-byte UInt32, needed because the 60-minute value 3600000000 is
        ' beyond Int32's range; the steps equal the thresholds in GetSettings, so a listed value
        ' read and written back is unchanged.
        Select Case cmbTime.SelectedIndex
            Case 0
                ValueBuff = 100000   '0.1 sek.
            Case 1
                ValueBuff = 200000   '0.2 sek.
            Case 2
                ValueBuff = 500000   '0.5 sek.
            Case 3
                ValueBuff = 1000000   '1 sek.
            Case 4
                ValueBuff = 2000000   '2 sek.
            Case 5
                ValueBuff = 5000000   '5 sek.
            Case 6
                ValueBuff = 10000000   '10 sek.
            Case 7
                ValueBuff = 15000000   '15 sek.
            Case 8
                ValueBuff = 30000000   '30 sek.
            Case 9
                ValueBuff = 60000000   '1 min.
            Case 10
                ValueBuff = 120000000   '2 min.
            Case 11
                ValueBuff = 300000000   '5 min.
            Case 12
                ValueBuff = 600000000   '10 min.
            Case 13
                ValueBuff = 900000000   '15 min.
            Case 14
                ValueBuff = 1800000000  '30 min.
            Case 15
                ValueBuff = 3600000000  '60 min.
            Case Else
                ' Reached only when nothing is selected (index -1) and falls back to the 10-second
                ' value. The time is sent even when cmbTime is disabled for the bistable type.
                ValueBuff = 10000000    '10 sek.
        End Select
        Data = BitConverter.GetBytes(ValueBuff)
        If WriteAck(OutputTypeHandle, Data, 3000) <> 1 Then GoTo WriteError


        frmDevice.MyDisconnect()
        Exit Sub

' Every failed lookup or unacknowledged write jumps here; the connection is closed before the
' error message is shown.
WriteError:
        frmDevice.MyDisconnect()
        MsgBox(GetStringMsg("write_error"), vbCritical)

    End Sub

    ''' <summary>
    ''' Keeps lblTime's text and enabled state matched to the selected type, reading OutputControl
    ''' to know which layout is in place. It also runs when GetSettings sets the index; an index of
    ''' -1 matches no case and changes nothing.
    ''' </summary>
    Private Sub cmbType2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbType2.SelectedIndexChanged

        'If the control is on then show some settings which should be
        'hiden otherwise.
        If OutputControl = True Then
            ' Only bistable disables the time choice, and its index 1 exists only in the
            ' four-entry layout; pulse shows the break-time text.
            Select Case cmbType2.SelectedIndex
                Case 0  'monostable
                    lblTime.Text = STR_OUT_TIME_1
                    cmbTime.Enabled = True
                    lblTime.Enabled = True
                Case 1  'bistable
                    lblTime.Text = STR_OUT_TIME_1
                    cmbTime.Enabled = False
                    lblTime.Enabled = False
                Case 2  'impulse
                    lblTime.Text = STR_OUT_TIME_2
                    cmbTime.Enabled = True
                    lblTime.Enabled = True
                Case 3  'PWM
                    lblTime.Text = STR_OUT_TIME_1
                    cmbTime.Enabled = True
                    lblTime.Enabled = True
            End Select
        Else
            'If the control is not enabled
            cmbTime.Enabled = True
            ' In the three-entry layout there is no bistable entry, so the time choice stays
            ' available and index 1 means pulse, not bistable.
            lblTime.Enabled = True
            Select Case cmbType2.SelectedIndex
                Case 0  'monostable
                    lblTime.Text = STR_OUT_TIME_1
                Case 1  'impulse
                    lblTime.Text = STR_OUT_TIME_2
                Case 2  'PWM
                    lblTime.Text = STR_OUT_TIME_1
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Styles the list label like a link only while the box is ticked, matching lblList_Click,
    ''' which raises ReadList only in that state.
    ''' </summary>
    Private Sub chkList_CheckedChanged(sender As Object, e As EventArgs) Handles chkList.CheckedChanged
        If chkList.Checked = True Then
            lblList.ForeColor = Color.Blue
            lblList.Cursor = Cursors.Hand
        Else
            lblList.ForeColor = Color.Black
            lblList.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub chkList_Click(sender As Object, e As EventArgs) Handles chkList.Click

    End Sub

    ''' <summary>
    ''' Clicks while the box is unticked are ignored; the label does no work itself and leaves it to
    ''' whoever handles ReadList.
    ''' </summary>
    Private Sub lblList_Click(sender As Object, e As EventArgs) Handles lblList.Click
        If chkList.Checked = True Then
            RaiseEvent ReadList()
        End If
    End Sub

End Class
