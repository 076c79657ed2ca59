''' <summary>
''' The scanner settings of the B100, B300 and B400 families. It writes nothing itself: Write hands
''' the chosen values to frmDevice.
''' </summary>
Public Class ucScanner1

    Public Event Write()

    ' The RSSI words of the seven ranges, as ucScanner2 writes them.
    Private ReadOnly RangeRssi() As UInt16 = {&HFFC9, &HFFC1, &HFFBB, &HFFB5, &HFFAD, &HFFA7, &HFF80}
    Private mode As UInt16

    Public WriteOnly Property Language As String
        Set(Value As String)
            Select Case Value
                Case "PL"
                    lblRange.Text = "Zasięg skanowania:"
                    chkMode.Text = "Skanowanie aktywne"
                    chkActive.Text = "Aktywny"
                    btnWrite.Text = "Zapisz"
                Case "EN"
                    lblRange.Text = "Scan range:"
                    chkMode.Text = "Active scanning"
                    chkActive.Text = "Active"
                    btnWrite.Text = "Write"
            End Select
        End Set
    End Property

    ''' <summary>
    ''' &amp;HFFFF when the device has no mode; mode 3 is active scanning.
    ''' </summary>
    Public Property ScannerMode As UInt16
        Get
            If mode = &HFFFF Then Return mode
            If chkMode.Checked Then Return 3
            If mode = 3 Then Return 1
            Return mode
        End Get
        Set(value As UInt16)
            mode = value
            chkMode.Visible = value <> &HFFFF
            chkMode.Checked = value = 3
        End Set
    End Property

    Public Property ScannerRssi As UInt16
        Get
            Return RangeRssi(Math.Max(cmbRange.SelectedIndex, 0))
        End Get
        Set(value As UInt16)
            ' The same thresholds as ucScanner2: the widest range is an exact match, the rest are
            ' upper bounds.
            If value = &HFF80 Then
                cmbRange.SelectedIndex = 6
            Else
                For i As Integer = 5 To 0 Step -1
                    If value <= RangeRssi(i) Then
                        cmbRange.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
        End Set
    End Property

    Public Property ScannerActive As Boolean
        Get
            Return chkActive.Checked
        End Get
        Set(value As Boolean)
            chkActive.Checked = value
        End Set
    End Property

    Private Sub ucScanner1_Load(sender As Object, e As EventArgs) Handles Me.Load
        cmbRange.DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    Private Sub btnWrite_Click(sender As Object, e As EventArgs) Handles btnWrite.Click
        RaiseEvent Write()
    End Sub

End Class
