''' <summary>
''' Editor for two BLE frames, the advertise frame and the scan response frame, each typed as hex
''' pairs separated by spaces. Frame1 and Frame2 convert between that text and a byte array whose
''' first byte is the pair count. Keystrokes are filtered so typed text keeps the "XX XX" layout,
''' while pasted text is checked only when Write is clicked. Language must be set to "PL" or "EN"
''' first, since it fills the error messages shown by that check.
''' </summary>
Public Class ucBeacon

    Public Event Write()

    Dim msgError As String
    Dim msgLen As String

    ''' <summary>
    ''' Property set language
    ''' </summary>
    Public WriteOnly Property Language As String
        Set(ByVal value As String)

            ' Any other value leaves the captions and messages unchanged.
            Select Case value
                Case "PL"
                    lblInfo1.Text = "Ramka rozgłoszeniowa:"
                    lblInfo2.Text = "Odpowiedź na skanowanie aktywne:"
                    chkOn.Text = "Udawaj inne urządzenie BLE:"
                    btnWrite.Text = "Zapisz"
                    msgError = "Dane mają nieprawidłowy format !"
                    msgLen = "Ramka jest zbyt długa !"
                Case "EN"
                    lblInfo1.Text = "Advertise frame:"
                    lblInfo2.Text = "Scan response frame:"
                    chkOn.Text = "Imitate othe BLE device:"
                    btnWrite.Text = "Write"
                    msgError = "Data has an incorrect format !"
                    msgLen = "The frame is too long !"
            End Select
        End Set
    End Property

    Dim f1 As String
    Dim f2 As String

    Public Property Frame1 As Byte()
        Get
            Dim rtvF1(32) As Byte
            ' Converting the Double to Byte rounds to nearest: "0A" gives 2/3, so 1 pair; "0A 1B
            ' 2C" gives 8/3, so 3 pairs; empty text gives 0. At most 92 characters give 31 pairs,
            ' which fits the 33-byte array with the count byte.
            Dim i1 As Byte = txtFrame1.Text.Length / 3

            rtvF1(0) = i1

            If (i1 > 0) Then
                For i As Integer = 0 To i1 - 1
                    rtvF1(i + 1) = Val("&h" + txtFrame1.Text.Substring(i * 3, 2))
                Next
            End If

            Return rtvF1
        End Get
        Set(ByVal value As Byte())
            ' Keeps the count at 31 or less, so 33 becomes 1. The masked count is written back
            ' into the caller's array.
            value(0) = value(0) And 31
            txtFrame1.Text = ""

            For i As Integer = 1 To value(0)
                txtFrame1.Text += value(i).ToString("X02")
                If (value(0) <> i) Then
                    txtFrame1.Text += " "
                End If
            Next

            f1 = txtFrame1.Text
        End Set
    End Property


    Public Property Frame2 As Byte()
        Get
            Dim rtvF2(32) As Byte

            Dim i2 As Byte = txtFrame2.Text.Length / 3

            rtvF2(0) = i2

            If (i2 > 0) Then

                For i As Integer = 0 To i2 - 1
                    rtvF2(i + 1) = Val("&h" + txtFrame2.Text.Substring(i * 3, 2))
                Next
            End If

            Return rtvF2
        End Get
        Set(ByVal value As Byte())
            value(0) = value(0) And 31
            txtFrame2.Text = ""

            For i As Integer = 1 To value(0)
                txtFrame2.Text += value(i).ToString("X02")
                If (value(0) <> i) Then
                    txtFrame2.Text += " "
                End If
            Next

            f2 = txtFrame2.Text
        End Set
    End Property

    Public Property En As Boolean
        Get
            Return chkOn.Checked
        End Get
        Set(ByVal value As Boolean)
            chkOn.Checked = value
        End Set
    End Property



    Private Sub txtFrame1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFrame1.KeyPress
        tb_KeyPress(txtFrame1, e)
    End Sub

    Private Sub txtFrame2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFrame2.KeyPress
        tb_KeyPress(txtFrame2, e)
    End Sub

    Private Sub tb_KeyPress(tb As TextBox, e As System.Windows.Forms.KeyPressEventArgs)

        ' Typing works in overwrite mode: each hex digit replaces the character at the caret, and
        ' pairs are appended as needed.
        Dim idx As Integer = tb.SelectionStart
        Dim k As String
        Dim chr As Integer
        chr = Asc(e.KeyChar)
        Debug.Print(idx & "  " & chr)

        ' Ctrl+C and Ctrl+V pass through unfiltered.
        If (Asc(e.KeyChar) = 3) Then 'copy
            Return
        End If

        If (Asc(e.KeyChar) = 22) Then 'paste
            Return
        End If

        If (Asc(e.KeyChar) <> 8) Then 'is not backspace
            ' 92 characters is 31 pairs plus 30 spaces, so no further digit is accepted at or past
            ' that point.
            If (idx >= 92) Then
                e.Handled = True
                Return
            End If

            ' The key is marked handled before validation, so rejected characters are discarded
            ' and accepted ones are inserted by this code only.
            e.Handled = True

            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then 'is not number, check if it is 'A..F'
                Select Case Asc(e.KeyChar)
                    Case 65, 66, 67, 68, 69, 70
                    Case 97, 98, 99, 100, 101, 102
                    Case Else
                        Return
                End Select
            End If

            k = e.KeyChar
            k = k.ToUpper

            ' A digit typed on a separating space goes to the next pair's first digit.
            If (idx Mod 3 = 2 AndAlso idx < tb.Text.Length()) Then idx += 1

            ' At the end of the text a new "00" pair is appended and then overwritten. Example:
            ' "0A" with the caret at 2 becomes "0A 00", idx becomes 3, and typing f gives "0A F0".
            If (idx = tb.Text.Length()) Then
                If (idx = 0) Then
                    tb.Text = tb.Text.Insert(idx, "00")
                Else
                    tb.Text = tb.Text.Insert(idx, " 00")
                    idx += 1
                End If
            End If

            tb.Text = tb.Text.Remove(idx, 1)
            tb.Text = tb.Text.Insert(idx, k)

            ' After a first digit the caret moves to the second digit. After a second digit it
            ' skips the space to the next pair.
            If (idx Mod 3 = 0) Then
                tb.SelectionStart = idx + 1
            Else
                tb.SelectionStart = idx + 2
            End If

        Else ' is backspace
            If (idx > 0) Then


                ' Backspace is always suppressed, and it acts only with the caret at the end.
                ' There it removes the last pair with its space: "0A F0" at 5 becomes "0A" at 2.
                e.Handled = True
                If (idx = tb.Text.Length) Then
                    Debug.Print(idx)
                    If (idx > 2) Then
                        tb.Text = tb.Text.Remove(idx - 3, 3)
                        tb.SelectionStart = idx - 3
                    Else
                        tb.Text = tb.Text.Remove(idx - 2, 2)
                        tb.SelectionStart = idx - 2
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        ' Pasted text is checked here: hex pairs joined by single spaces, at most 31 of them.
        For Each frame As String In {txtFrame1.Text, txtFrame2.Text}
            ' Accepts empty text or hex pairs in either case joined by single spaces. The first
            ' failing frame shows its message and stops.
            If Not System.Text.RegularExpressions.Regex.IsMatch(frame, "^([0-9A-Fa-f]{2}( [0-9A-Fa-f]{2})*)?$") Then
                MsgBox(msgError, MsgBoxStyle.Critical)
                Return
            End If
            If frame.Length > 92 Then
                MsgBox(msgLen, MsgBoxStyle.Critical)
                Return
            End If
        Next
        ' Raised only after both frames pass both checks.
        RaiseEvent Write()
    End Sub
End Class
