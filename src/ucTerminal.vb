''' <summary>
''' A text terminal on the device's UART characteristic: typed lines go out, notifications come in.
''' </summary>
Public Class ucTerminal

    Private strWriteError As String

    Public WriteOnly Property Language As String
        Set(Value As String)
            Select Case Value
                Case "PL"
                    lblReceived.Text = "Odebrane:"
                    btnSend.Text = "Wyślij"
                Case "EN"
                    lblReceived.Text = "Received:"
                    btnSend.Text = "Send"
            End Select
            ' The error text for failed sends comes from GetStringMsg, not from Value.
            strWriteError = GetStringMsg("write_error")
        End Set
    End Property

    Public ReadOnly Property MenuName
        Get
            Return "Terminal"
        End Get
    End Property

    Private Sub ucTerminal_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The handler is subscribed on Load and removed when the control leaves its parent. A
        ' Shared event would otherwise keep calling this control after it is gone.
        AddHandler modMireza.EvnNotify, AddressOf notify
    End Sub

    Private Sub ucTerminal_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        If IsNothing(Parent) Then RemoveHandler modMireza.EvnNotify, AddressOf notify
    End Sub

    ' Raised off the UI thread with the data as hex text, two digits a byte.
    Private Sub notify(ByVal data As String)
        ' Each pair of hex digits becomes one character with that byte's code. BeginInvoke moves
        ' the append to the UI thread; before the handle exists, the data is dropped.
        Dim text As New System.Text.StringBuilder
        For i As Integer = 0 To data.Length \ 2 - 1
            text.Append(ChrW(Convert.ToByte(data.Substring(2 * i, 2), 16)))
        Next
        If IsHandleCreated Then BeginInvoke(Sub() txtReceived.AppendText(text.ToString))
    End Sub

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        Dim data() As Byte = System.Text.Encoding.Default.GetBytes(txtSend.Text & vbCrLf)

        ' The line plus CR LF, in the system default encoding, goes out in pieces of at most 20
        ' bytes. Example: 45 bytes go as 20, 20 and 5. The first failed piece shows the error and
        ' leaves the text in the box.
        For i As Integer = 0 To data.Length - 1 Step 20
            Dim piece(Math.Min(20, data.Length - i) - 1) As Byte
            Array.Copy(data, i, piece, 0, piece.Length)
            If WriteAck(HandleUartData, piece, 3000) < 1 Then
                MsgBox(strWriteError, MsgBoxStyle.Critical)
                Exit Sub
            End If
        Next
        txtSend.Clear()
    End Sub

End Class
