''' <summary>
''' A user control for picking a firmware file, checking it and handing its bytes to the owner
''' through the Write event. The chosen path lives in imgName, which the file dialog, the FileName
''' property and the write handler all share. On a write, the file is read into a 64 KB buffer by
''' ReadImgFile or ReadFepFile, then passed to ImgCheckCrc. A False result from any of these stops
''' the write with a message. Language fills the captions and the three error strings, so it should
''' be set before a write, or those messages stay unset.
''' </summary>
Public Class ucFirmware

    Public Event Write(ByVal FileData() As Byte)

    '----------------------------------------------
    '----------------------------------------------
    Private imgName As String                    ' Nazwa pliku img z firmware
    Private str_err_1 As String
    Private str_err_2 As String
    Private str_err_3 As String
    '----------------------------------------------
    '----------------------------------------------

    Public WriteOnly Property Language() As String
        Set(ByVal value As String)
            ' Matching is case-sensitive and covers only "PL" and "EN"; any other value leaves the
            ' captions and error strings as they were.
            Select Case value
                Case "PL"
                    lblDesc.Text = "Firmware w urządzeniu:"
                    lblFile.Text = "Plik z nowym firmware:"
                    btnWrite.Text = "Zaprogramuj urządzenie"

                    str_err_1 = "Wskazany plik nie istnieje !"
                    str_err_2 = "Wskazany plik nie jest prawidłowy !"
                    str_err_3 = "Wskazany plik ma złą sumę kontrolną !"

                Case "EN"
                    lblDesc.Text = "Current firmware version:"
                    lblFile.Text = "New firmware file:"
                    btnWrite.Text = "Send firmware"

                    str_err_1 = "File not found !"
                    str_err_2 = "File is not correct !"
                    str_err_3 = "File has incorrect CRC!"
            End Select
        End Set
    End Property

    '--------------------------------------------------------------------------
    '
    Private Sub picBtnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBtnFile.Click

        ofdFirmware.Filter = "fep files (*.fep)|*.fep|All files (*.*)|*.*"
        ofdFirmware.FilterIndex = 1
        ofdFirmware.RestoreDirectory = True
        ' Only the file name of the last choice is pre-filled. RestoreDirectory puts the working
        ' directory back after the dialog closes.
        ofdFirmware.FileName = System.IO.Path.GetFileName(imgName)

        If ofdFirmware.ShowDialog() = Windows.Forms.DialogResult.OK Then
            imgName = ofdFirmware.FileName
            ' This sets the control's own Name property, so picking "C:\fw\v12.fep" renames the
            ' control to "v12".
            Name = System.IO.Path.GetFileNameWithoutExtension(imgName)
            txtFile.Text = System.IO.Path.GetFileName(imgName)
            ' Saving the full path makes the choice outlast the application session; the FileName
            ' property setter does not save it.
            My.Settings.img_file = ofdFirmware.FileName
            My.Settings.Save()
        End If
    End Sub

    '--------------------------------------------------------------------------
    '
    Public WriteOnly Property FileDesc() As String
        Set(ByVal value As String)
            txtDesc.Text = value
        End Set
    End Property


    '--------------------------------------------------------------------------
    '
    Public Property FileName() As String
        Get
            Return imgName
        End Get
        Set(ByVal value As String)
            imgName = value
            txtFile.Text = System.IO.Path.GetFileName(imgName)
        End Set
    End Property


    '--------------------------------------------------------------------------
    '
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click

        ' The upper bound is 65535, so the buffer holds 65536 bytes, indexes 0 to 65535.
        Dim FileData(1024 * 64 - 1) As Byte

        ' Dir returns an empty string when no file matches the path.
        If Dir(imgName) = "" Then
            MsgBox(str_err_1, MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' InStr finds the extension anywhere in the path, in either case, and ".img" is tested
        ' first. A file matching neither is not correct.
        If InStr(imgName, ".img", CompareMethod.Text) > 0 Then
            If Not ReadImgFile(imgName, FileData) Then
                MsgBox(str_err_2, MsgBoxStyle.Critical)
                Exit Sub
            End If
        ElseIf InStr(imgName, ".fep", CompareMethod.Text) > 0 Then
            If Not ReadFepFile(imgName, FileData) Then
                MsgBox(str_err_2, MsgBoxStyle.Critical)
                Exit Sub
            End If
        Else
            MsgBox(str_err_2, MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The CRC check runs only after a reader succeeded, and this same buffer is what Write
        ' hands to the owner.
        If Not ImgCheckCrc(FileData) Then
            MsgBox(str_err_3, MsgBoxStyle.Critical)
            Exit Sub
        End If

        '--------------------------------------------------------
        RaiseEvent Write(FileData)
    End Sub
End Class
