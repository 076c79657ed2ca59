''' <summary>
''' Edits a device's pulse-counter setup: a constant of pulses per unit, the unit, and an optional
''' counter reading. Language must be set before Settings, because it fills the unit list and the
''' pulse and error texts that Settings and the write handler use. Settings decodes a packed byte
''' block into the fields. The Write button encodes the fields back, sending the constant and unit
''' first and then, if the cached EnergySettings block marks the counter present, the raw pulse
''' total. After each acknowledged write the matching bytes of EnergySettings are updated, and the
''' device connection is closed when the handler ends.
''' </summary>
Public Class ucEnergy

    Public Event Write()

    Dim b(2) As Byte

    ''' <summary>
    ''' Localized strings set by Language: the unit label for plain pulse counting and the message
    ''' for a counter that is too large.
    ''' </summary>
    Dim TXT_PULSE As String
    Dim TXT_ERR As String

    Public WriteOnly Property Language() As String
        Set(ByVal value As String)

            ' Cleared first so switching language replaces the three unit entries instead of
            ' appending more. Their order gives the indexes used elsewhere: 0 is kWh, 1 is m³ and
            ' 2 is pulses.
            Me.cmbUnits.Items.Clear()

            Select Case value
                Case "PL"
                    Me.lblConstans.Text = "Stała licznika:"
                    Me.lblCounter.Text = "Stan licznika:"
                    Me.lblUnit.Text = "Jednostki:"
                    Me.btnWrite.Text = "Zapisz"

                    Me.cmbUnits.Items.Add("imp/kWh")
                    Me.cmbUnits.Items.Add("imp/m³")
                    Me.cmbUnits.Items.Add("imp")

                    TXT_PULSE = "imp"
                    TXT_ERR = "Stan licznika jest zbyt duży !"

                Case "EN"
                    Me.lblConstans.Text = "Enter constant:"
                    Me.lblCounter.Text = "Counter:"
                    Me.lblUnit.Text = "Unit:"
                    Me.btnWrite.Text = "Write"

                    Me.cmbUnits.Items.Add("pulse/kWh")
                    Me.cmbUnits.Items.Add("pulse/m³")
                    Me.cmbUnits.Items.Add("pulse")

                    TXT_PULSE = "pulse"
                    TXT_ERR = "Counter value is too large !"

            End Select
        End Set
    End Property

    Public WriteOnly Property Settings() As Byte()
        Set(ByVal value As Byte())
            Dim cnt_const As UShort
            Dim cnt As UInteger

            ' Bytes 0 and 1 form a little-endian word whose low 14 bits are the constant, so it
            ' ranges from 0 to 16383.
            cnt_const = BitConverter.ToUInt16(value, 0)
            cnt_const = cnt_const And &H3FFF
            Me.txtConstans.Text = cnt_const.ToString

            ' The top two bits of byte 1 select the unit, and the pattern &HC0 falls back to kWh.
            Select Case value(1) And &HC0
                Case &H0
                    Me.cmbUnits.SelectedIndex = 0
                    Me.lblCouterUnit.Text = "kWh"
                Case &H40
                    Me.cmbUnits.SelectedIndex = 1
                    Me.lblCouterUnit.Text = "m³"
                Case &H80
                    Me.cmbUnits.SelectedIndex = 2
                    Me.lblCouterUnit.Text = TXT_PULSE
                Case &HC0
                    Me.cmbUnits.SelectedIndex = 0
                    Me.lblCouterUnit.Text = "kWh"
            End Select

            ' Byte 2 equal to 1 marks the counter as present. Bytes 3-4 hold the high word and
            ' bytes 5-6 the low word of the raw pulse total. Dividing by the constant converts
            ' pulses to units, and the Double result is rounded on assignment: 2600 pulses at 1000
            ' imp/kWh shows 3.
            If value(2) = 1 Then
                cnt = BitConverter.ToUInt16(value, 3)
                cnt = cnt << 16
                cnt = cnt Or BitConverter.ToUInt16(value, 5)

                ' A zero constant would mean dividing by zero, so the reading is shown as 0
                ' instead.
                If cnt_const > 0 Then
                    cnt = cnt / cnt_const
                Else
                    cnt = 0
                End If

                Me.txtCounter.Text = cnt.ToString
                Me.lblCounter.Enabled = True
                Me.txtCounter.Enabled = True
                Me.lblCouterUnit.Enabled = True
            Else
                Me.txtCounter.Text = 0
                Me.lblCounter.Enabled = False
                Me.txtCounter.Enabled = False
                Me.lblCouterUnit.Enabled = False
            End If
        End Set
    End Property

#Region "Events"

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click

        Dim data(3) As Byte
        Dim cname As UInteger
        Dim cnt_const As UShort
        Dim Handle As UShort
        Dim lval As Long
        Dim BufData() As Byte

        ' Rejects readings beyond the 32-bit range before the text is converted to UInteger below.
        If Val(Me.txtCounter.Text & "&") > 4294967295.0# Then
            MsgBox(TXT_ERR, MsgBoxStyle.Critical, "")
            Exit Sub
        End If

        cnt_const = Val(Me.txtConstans.Text)
        cname = Val(Me.txtCounter.Text)

        ' The product is computed in Long so the check sees the true pulse total the device
        ' stores. A constant of 1000 with a reading of 5000000 gives 5000000000, which is refused.
        lval = cnt_const
        lval = lval * cname

        If lval > 4294967295UI Then
            MsgBox(TXT_ERR, MsgBoxStyle.Critical, "")
            Exit Sub
        End If

        If Not frmDevice.MyLogin Then Exit Sub

        ' Looks up the settings characteristic; the handle it finds is then read from
        ' CharacteristicHandle.
        If ReadByUuid("0000CB4C5EFD45BEB5BE158DF376D8AD", 1, 65535) < 0 Then
            frmDevice.MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
            Exit Sub
        End If

        Handle = CharacteristicHandle

        ' The first frame holds two fixed header bytes, then the constant in little-endian order.
        ' The TextChanged limit keeps the constant at or below 16383, so the high byte leaves its
        ' top two bits free for the unit code that Settings decodes.
        data(0) = &HC
        data(1) = &H1

        data(2) = cnt_const And &HFF
        data(3) = cnt_const \ &H100

        ' Index 0 and any other index leave both unit bits clear, which Settings reads as kWh.
        Select Case Me.cmbUnits.SelectedIndex
            Case 0
            Case 1
                data(3) = data(3) Or &H40
            Case 2
                data(3) = data(3) Or &H80
            Case 3
            Case Else
        End Select

        If WriteAck(Handle, data, 3000) < 1 Then
            frmDevice.MyDisconnect()
            MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The cached copy is updated only after the device acknowledges, keeping EnergySettings in
        ' the layout Settings reads.
        Array.Copy(data, 2, EnergySettings, 0, 2)

        ' The counter is written only when the cached block marks it present, matching the enabled
        ' state Settings gave the counter field.
        If EnergySettings(2) = 1 Then

            ReDim data(5)
            data(0) = &HC
            data(1) = &H1

            ' Splits the 32-bit pulse total into the high word, then the low word, each
            ' little-endian. For example, 70000 (&H00011170) becomes 01 00 70 11.
            BufData = BitConverter.GetBytes(cname * cnt_const)
            Array.Copy(BufData, 2, data, 2, 2)
            Array.Copy(BufData, 0, data, 4, 2)

            If WriteAck(Handle, data, 3000) < 1 Then
                frmDevice.MyDisconnect()
                MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
                Exit Sub
            End If

            Array.Copy(data, 2, EnergySettings, 3, 4)

        End If

        ' Reached only when every write succeeds; each failure path disconnects on its own.
        frmDevice.MyDisconnect()

    End Sub

    Private Sub txtConstans_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConstans.KeyPress

        ' Allows only backspace (code 8) and the digits 0-9.
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
        End If

    End Sub

    Private Sub txtConstans_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConstans.TextChanged

        ' Write stays enabled only for a constant from 1 to 16383, the range the 14-bit field can
        ' hold.
        Me.btnWrite.Enabled = True
        If Me.txtConstans.Text = "" Then Me.btnWrite.Enabled = False
        If Val(Me.txtConstans.Text) = 0 Then Me.btnWrite.Enabled = False
        If Val(Me.txtConstans.Text) > 16383 Then Me.btnWrite.Enabled = False

    End Sub

    Private Sub ucEnergy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A drop-down list forbids typed text, so SelectedIndex always names a listed unit or
        ' none.
        Me.cmbUnits.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub

    ''' <summary>
    ''' Applies the same digit-and-backspace filter as the constant field.
    ''' </summary>
    Private Sub txtCounter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCounter.KeyPress

        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
        End If

    End Sub

    Private Sub cmbUnits_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnits.SelectedValueChanged

        ' Uses the same index-to-unit mapping as Settings, keeping the reading's unit label in
        ' step with the chosen unit.
        Select Case Me.cmbUnits.SelectedIndex
            Case 0
                Me.lblCouterUnit.Text = "kWh"
            Case 1
                Me.lblCouterUnit.Text = "m³"
            Case 2
                Me.lblCouterUnit.Text = TXT_PULSE
            Case Else
                Me.lblCouterUnit.Text = "kWh"
        End Select

    End Sub

#End Region


End Class
