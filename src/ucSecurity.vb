''' <summary>
''' A user control that edits a two-byte security setting. Byte 1 bit 0 means a password is
''' required, and byte 1 bit 1 limits connections to this computer. Byte 0 bit 0 is set when a
''' password is on but the battery-removal option is unchecked. The Settings setter loads bytes into
''' the check boxes, and the getter packs the boxes back into bytes. FullSettings, taken from bit 1
''' of SecuritySettings2, decides whether the battery option can be offered at all, and btnWrite
''' raises Write after tidying an empty password.
''' </summary>
Public Class ucSecurity

    Event Write()
    Private FullSettings As Boolean

    Public WriteOnly Property Language() As String

        Set(ByVal value As String)
            Select Case value
                Case "PL"
                    chkMac.Text = "Połączenie możliwe tylko z tego komputera"
                    chkPswd.Text = "Połącznie będzie wymagało podania hasła"
                    lblPswd.Text = "Hasło"
                    chkEeprom.Text = "Wyjęcie baterii spowoduje skasowanie hasła"
                    lblWarning.Text = "Uwaga !" & vbLf & "Jeśli zapomnisz hasła to będzie można je skasować tylko w serwisie."
                    btnWrite.Text = "Zapisz"

                Case "EN"
                    chkMac.Text = "Connection is possible from this computer only"
                    chkPswd.Text = "Connection is password protected"
                    lblPswd.Text = "Password"
                    chkEeprom.Text = "Battery removing will clear the password"
                    lblWarning.Text = "Warning !" & vbLf & "If you forget the password it can be cleared by manufacturer only"
                    btnWrite.Text = "Write"

            End Select
        End Set

    End Property

    Public Property Settings() As Byte()

        Get
            ' Example: password checked, battery option unchecked and MAC checked gives {&H1,
            ' &H3}. With the password unchecked, byte 0 stays 0 whatever chkEeprom shows.
            Dim Pswd() As Byte = {0, 0}
            If chkPswd.Checked Then
                Pswd(1) = Pswd(1) Or &H1
                If chkEeprom.Checked = False Then Pswd(0) = Pswd(0) Or &H1
            End If
            If chkMac.Checked Then Pswd(1) = Pswd(1) Or &H2
            Return Pswd
        End Get

        Set(ByVal value As Byte())
            txtPswd.Text = ""
            ' Computed before the branches because they, and chkPswd_Click later, depend on it.
            FullSettings = ((SecuritySettings2(1) And &H2) <> 0)

            If (value(1) And &H1) <> 0 Then
                txtPswd.Enabled = True
                txtPswd.Text = DevicePswd
                chkPswd.Checked = True
                lblPswd.Enabled = True
                ' Bit set means removing the battery keeps the password, so the box is unchecked
                ' and the warning is shown.
                If (value(0) And &H1) <> 0 Then
                    chkEeprom.Checked = False
                    chkEeprom.Enabled = True
                    lblWarning.Enabled = True
                Else
                    ' Without FullSettings, the battery option stays unchecked and disabled.
                    If FullSettings Then
                        chkEeprom.Checked = True
                        chkEeprom.Enabled = True
                        lblWarning.Enabled = False
                    Else
                        chkEeprom.Checked = False
                        chkEeprom.Enabled = False
                        lblWarning.Enabled = False
                    End If
                End If
            Else
                chkPswd.Checked = False
                txtPswd.Enabled = False
                chkEeprom.Checked = False
                chkEeprom.Enabled = False
                lblWarning.Enabled = False
                lblPswd.Enabled = False
            End If
            ' The MAC bit is applied regardless of the password branch.
            chkMac.Checked = ((value(1) And &H2) <> 0)

        End Set

    End Property

    Public ReadOnly Property Pswd() As String

        Get
            Return txtPswd.Text
        End Get

    End Property

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        ' An empty password turns the password request off before Write is raised, so Settings
        ' reports no password.
        If txtPswd.Text = ("") Then
            txtPswd.Enabled = False
            chkPswd.Checked = False
        End If
        RaiseEvent Write()
    End Sub

    Private Sub chkPswd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPswd.Click
        If chkPswd.Checked = True Then
            txtPswd.Enabled = True
            lblPswd.Enabled = True
            ' Turning the password on defaults the battery option to checked only when
            ' FullSettings allows it.
            If FullSettings Then
                chkEeprom.Checked = True
                chkEeprom.Enabled = True
            End If
        Else
            chkEeprom.Checked = False
            chkEeprom.Enabled = False
            txtPswd.Enabled = False
            lblPswd.Enabled = False
        End If
        lblWarning.Enabled = False
    End Sub

    Private Sub chkEeprom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEeprom.Click
        ' The warning is lit only while the password would survive battery removal, as in the
        ' Settings setter.
        lblWarning.Enabled = Not chkEeprom.Checked
    End Sub

End Class
