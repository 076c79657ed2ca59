''' <summary>
''' One device seen in a scan, as the dongle last reported it.
''' </summary>
Public Class mireZa
    Public Addr As String
    Public Name As String = ""
    Public Manuf As UInt16
    Public Rssi As SByte
    Public Power As SByte
    Public Data As Byte()
    Public Notify As Byte
    Public Uuid As String = ""
    Public NonConn As Boolean
    Public DirConn As Boolean
End Class
