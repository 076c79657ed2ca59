''' <summary>
''' Lets the user choose which device addresses are kept in PilotList, a table of 8-byte records,
''' and writes that table to the device EEPROM. Init lists the stored addresses as checked items and
''' adds dictCare addresses not already present as unchecked items. btnOk_Click rebuilds the full
''' 4096-byte table from the checked items and writes it at &amp;HE000 after logging in. PilotList
''' is refreshed only after that write succeeds.
''' </summary>
Public Class frmPilot
    ''' <summary>
    ''' 512 records of 8 bytes fill the 4096-byte (&amp;H1000) table built in btnOk_Click.
    ''' </summary>
    Const MAX_RECORDS = &H200

    Sub Init(ByVal Lang As String)
        Dim a As String
        Dim k As Integer
        Dim j As Integer
        Dim s As String
        Dim Lcare As New Collections.Generic.List(Of String)

        ' Languages other than PL and EN keep the designer captions.
        Select Case Lang
            Case "PL"
                Me.Text = "Lista"
                btnOk.Text = "Zapisz"
                btnCancel.Text = "Anuluj"
            Case "EN"
                Me.Text = "List"
                btnOk.Text = "Write"
                btnCancel.Text = "Cancel"
        End Select
        Lcare.Clear()
        chbDevices.Items.Clear()
        For l As Integer = 0 To MAX_RECORDS - 1
            ' A record whose 8 bytes are all 255 ends the list: the inner loop then runs to
            ' completion and k becomes 8.
            For k = 0 To 7
                If PilotList(l * 8 + k) <> 255 Then Exit For
            Next
            If k > 7 Then Exit For

            s = GetAddr(PilotList, 8 * l)
            ' Lcare keeps the bare addresses so that dictCare entries already listed are not added
            ' a second time.
            Lcare.Add(s)
            If Names.ContainsKey(s) = True Then
                s = s & " (" & Names(s) & ")"
            End If
            chbDevices.Items.Add(s, True)
        Next
        For j = 0 To dictCare.Count - 1
            ' Keys are taken as 12 hex characters, upper-cased and split into colon-separated
            ' pairs so they match the format GetAddr produces.
            a = (dictCare.Keys(j)).ToUpper
            s = a.Substring(0, 2) & ":"
            s = s & a.Substring(2, 2) & ":"
            s = s & a.Substring(4, 2) & ":"
            s = s & a.Substring(6, 2) & ":"
            s = s & a.Substring(8, 2) & ":"
            s = s & a.Substring(10, 2)
            If Lcare.Contains(s) = False Then chbDevices.Items.Add(s & " (" & dictCare.Values(j) & ")")
        Next
    End Sub

    ''' <summary>
    ''' Bytes index to index+5 are printed in reverse order: 66 55 44 33 22 11 gives
    ''' "11:22:33:44:55:66".
    ''' </summary>
    Private Function GetAddr(ByRef b() As Byte, ByVal index As Integer) As String

        Return b(index + 5).ToString("X2") & ":" & b(index + 4).ToString("X2") & ":" & _
                b(index + 3).ToString("X2") & ":" & b(index + 2).ToString("X2") & ":" & _
                b(index + 1).ToString("X2") & ":" & b(index + 0).ToString("X2")
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim s As Object
        Dim b(&H1000 - 1) As Byte
        Dim j As UInt32

        For Each s In chbDevices.CheckedItems
            ' The table holds MAX_RECORDS units; later checked items are not saved.
            If j >= MAX_RECORDS * 8 Then Exit For
            ' Only the first 17 characters are parsed, so any " (name)" suffix is ignored. The
            ' pairs are stored in reverse order, matching GetAddr, and the last two bytes of the
            ' record are zeroed.
            b(j) = Val("&h" + s.ToString.Substring(15, 2))
            b(j + 1) = Val("&h" + s.ToString.Substring(12, 2))
            b(j + 2) = Val("&h" + s.ToString.Substring(9, 2))
            b(j + 3) = Val("&h" + s.ToString.Substring(6, 2))
            b(j + 4) = Val("&h" + s.ToString.Substring(3, 2))
            b(j + 5) = Val("&h" + s.ToString.Substring(0, 2))
            b(j + 6) = 0
            b(j + 7) = 0
            j = j + 8
        Next
        ' The unused space is filled with 255 so that Init treats the first empty record as the
        ' end of the list.
        While j < &H1000
            b(j) = 255
            j = j + 1
        End While

        Me.Cursor = Cursors.WaitCursor
        If frmDevice.MyLogin() = False Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If WriteEepromPilot(b, &HE000, &H1000) = False Then GoTo write_error
        frmDevice.MyDisconnect()
        ' PilotList changes only after the EEPROM write succeeds, so a failed write leaves the
        ' cached list as it was.
        Array.Copy(b, PilotList, &H1000)
        Me.Cursor = Cursors.Default
        Me.Close()
        Exit Sub
write_error:
        frmDevice.MyDisconnect()
        Me.Cursor = Cursors.Default
        MsgBox(GetStringMsg("write_error"), MsgBoxStyle.Critical)
    End Sub

    Private Sub frmPilot_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Fixed offsets keep the list filling the form above the two buttons, which are pinned 29
        ' pixels from the left and right edges.
        chbDevices.Width = Me.Width - 6
        chbDevices.Height = Me.Height - 106
        btnCancel.Top = Me.Height - 86
        btnOk.Top = Me.Height - 86
        btnCancel.Left = 29
        btnOk.Left = Me.Width - btnOk.Width - 29
    End Sub
End Class
