''' <summary>
''' A two-byte settings editor for an accelerometer or magnetometer device: b(0) holds a frequency
''' code (1, 2, 4 … 32) and b(1) a sensitivity code (1, 2, 4 … 64, or 127). The Settings setter
''' loads both bytes into the combo box and track bar. Scrolling updates b(1) and its label, and the
''' Write button rebuilds both bytes from the controls, then raises Write so the host can read
''' Settings. Language should be set before Settings, because the sensitivity label is built from
''' strSensitivity at the moment Settings is assigned.
''' </summary>
Public Class ucAccMag
    Dim strSensitivity As String
    ''' <summary>
    ''' Settings Get returns this array itself rather than a copy, so the host sees any later edits
    ''' made by the control.
    ''' </summary>
    Dim b(1) As Byte
    Public Delegate Sub WriteEventHandler()
    Public Event Write As WriteEventHandler

    Public WriteOnly Property Language() As String
        Set(ByVal value As String)
            ' Any code other than "PL" or "EN" leaves the texts unchanged; if strSensitivity was
            ' never set, the & operator treats it as an empty string.
            Select Case value
                Case "PL"
                    strSensitivity = "Czułość:"
                    lblFreq.Text = "Częstotliwość:"
                    btnWrite.Text = "Zapisz"
                Case "EN"
                    strSensitivity = "Sensitivity"
                    lblFreq.Text = "Frequency:"
                    btnWrite.Text = "Write"

            End Select
        End Set
    End Property

    Public Property Settings() As Byte()

        Get
            Return b
        End Get

        Set(ByVal value As Byte())

            ' Only the first two bytes are copied; a shorter array makes Array.Copy throw, and any
            ' extra bytes are ignored.
            Array.Copy(value, b, 2)

            'Częstotliwość--------------------------------------------
            Select Case b(0)
                ' Each doubling moves one combo position, e.g. b(0)=8 selects index 3. An unknown
                ' code shows index 0, but b(0) keeps the raw value until Write rebuilds it.
                Case 1
                    cmbFreq.SelectedIndex = 0
                Case 2
                    cmbFreq.SelectedIndex = 1
                Case 4
                    cmbFreq.SelectedIndex = 2
                Case 8
                    cmbFreq.SelectedIndex = 3
                Case 16
                    cmbFreq.SelectedIndex = 4
                Case 32
                    cmbFreq.SelectedIndex = 5
                Case Else
                    cmbFreq.SelectedIndex = 0

            End Select

            'Czułość-------------------------------------------------
            Select Case b(1)
                ' The track bar runs the other way, e.g. b(1)=16 gives Value 4. The Else case only
                ' displays 25%; b(1) keeps the unknown byte.
                Case 1
                    tbSensitivity.Value = 8
                    lblSensitivity.Text = strSensitivity & " 100%  ( 1/64 g )"
                Case 2
                    tbSensitivity.Value = 7
                    lblSensitivity.Text = strSensitivity & " 50%  ( 1/32 g )"
                Case 4
                    tbSensitivity.Value = 6
                    lblSensitivity.Text = strSensitivity & " 25%  ( 1/16 g )"
                Case 8
                    tbSensitivity.Value = 5
                    lblSensitivity.Text = strSensitivity & " 12%  ( 1/8 g )"
                Case 16
                    tbSensitivity.Value = 4
                    lblSensitivity.Text = strSensitivity & " 6%  ( 1/4 g )"
                Case 32
                    tbSensitivity.Value = 3
                    lblSensitivity.Text = strSensitivity & " 3%  ( 1/2 g )"
                Case 64
                    tbSensitivity.Value = 2
                    lblSensitivity.Text = strSensitivity & " 2%  ( 1 g )"
                Case 127
                    tbSensitivity.Value = 1
                    lblSensitivity.Text = strSensitivity & " 1%  ( 2 g )"
                Case Else
                    tbSensitivity.Value = 6
                    lblSensitivity.Text = strSensitivity & " 25%  ( 1/16 g )"
            End Select

        End Set
    End Property


    Private Sub tbSensitivity_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSensitivity.Scroll
        Dim sensitivity As TrackBar = CType(sender, TrackBar)

        ' Track bar values 1 to 8 map to cases 0 to 7, e.g. Value 3 gives case 2 and stores 32.
        ' Any other value changes nothing.
        Select Case sensitivity.Value - 1
            Case 0
                lblSensitivity.Text = strSensitivity & " 1%  ( 2 g )"
                b(1) = 127
            Case 1
                lblSensitivity.Text = strSensitivity & " 2%  ( 1 g )"
                b(1) = 64
            Case 2
                lblSensitivity.Text = strSensitivity & " 3%  ( 1/2 g )"
                b(1) = 32
            Case 3
                lblSensitivity.Text = strSensitivity & " 6%  ( 1/4 g )"
                b(1) = 16
            Case 4
                lblSensitivity.Text = strSensitivity & " 12%  ( 1/8 g )"
                b(1) = 8
            Case 5
                lblSensitivity.Text = strSensitivity & " 25%  ( 1/16 g )"
                b(1) = 4
            Case 6
                lblSensitivity.Text = strSensitivity & " 50%  ( 1/32 g )"
                b(1) = 2
            Case 7
                lblSensitivity.Text = strSensitivity & " 100%  ( 1/64 g )"
                b(1) = 1

        End Select
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click

        ' If nothing is selected (index -1), b(0) keeps its previous value.
        Select Case cmbFreq.SelectedIndex
            Case 0
                b(0) = 1
            Case 1
                b(0) = 2
            Case 2
                b(0) = 4
            Case 3
                b(0) = 8
            Case 4
                b(0) = 16
            Case 5
                b(0) = 32
        End Select


        ' This is rebuilt from Value because setting Value in code, as the Settings setter does,
        ' does not raise Scroll. That means an unknown loaded byte becomes 4 here.
        Select Case tbSensitivity.Value - 1
            Case 0
                b(1) = 127
            Case 1
                b(1) = 64
            Case 2
                b(1) = 32
            Case 3
                b(1) = 16
            Case 4
                b(1) = 8
            Case 5
                b(1) = 4
            Case 6
                b(1) = 2
            Case 7
                b(1) = 1
        End Select

        ' Handlers are expected to read the updated bytes through Settings.
        RaiseEvent Write()
    End Sub

    Private Sub ucAccMag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DropDownList blocks typed text, so SelectedIndex always refers to one of the list items.
        cmbFreq.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub
End Class
