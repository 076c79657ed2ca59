Imports Microsoft.Win32

''' <summary>
''' Finds the COM ports that Windows lists for an FTDI USB device.
''' </summary>
Public Class USBPortEnumerator
    ''' <summary>
    ''' Returns at most one PortName per matching device key, in registry order; an empty collection
    ''' means no match, no FTDIBUS key, or an error.
    ''' </summary>
    Public Shared Function GetCOMPortNumberForUSBDevice(ByVal vid As String, ByVal pid As String) As Collection
        Dim ports As New Collection
        ' Matching is case-insensitive: vid "0403" and pid "6001" give the prefix
        ' "VID_0403+PID_6001".
        Dim id As String = ("VID_" & vid & "+PID_" & pid).ToUpper

        ' Any exception is swallowed, and ports added before it are still returned.
        Try
            Using ftdi As RegistryKey = Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Enum\FTDIBUS")
                If IsNothing(ftdi) Then Return ports
                For Each dev As String In ftdi.GetSubKeyNames()
                    If dev.ToUpper.StartsWith(id) Then
                        ' Only the 0000 instance of each device is read.
                        Using param As RegistryKey = ftdi.OpenSubKey(dev & "\0000\Device Parameters")
                            If Not IsNothing(param) AndAlso Not IsNothing(param.GetValue("PortName")) Then
                                ports.Add(param.GetValue("PortName").ToString)
                            End If
                        End Using
                    End If
                Next
            End Using
        Catch ex As Exception
        End Try

        Return ports
    End Function
End Class
