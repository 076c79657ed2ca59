''' <summary>
''' The scan window as the program starts it: frmScan's default instance.
''' </summary>
Public Class ScanWindowTests

    <Fact>
    Public Sub StartShowsTitleAfterCulture()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Dim f As frmScan = Global.calriTix.My.MyProject.Forms.frmScan
        Try
            f.Show()
            Assert.Equal("mireZa Setup 4.31 EN", f.Text)
        Finally
            f.Close()
        End Try
    End Sub

End Class
