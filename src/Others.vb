' Sorts ListView items by their Tag text from the thirteenth character on, and holds a control, a
' panel and a string so the control can later be added to that panel.
Option Explicit On

Friend Class ListViewItemComparer
    Implements IComparer

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' Substring(12) skips the first twelve characters of each Tag, so a Tag of exactly twelve
        ' characters compares as empty, and a shorter Tag throws.
        Return [String].Compare(DirectCast(x, ListViewItem).Tag.Substring(12),
                                DirectCast(y, ListViewItem).Tag.Substring(12))
    End Function
End Class
''' This class is used to control the Windows Form 
''' from within another thread.
Friend Class ThreadHelper
    Private _control As Control
    Private _parent As Panel

    Private _myData As String

    Public Property Control() As Control
        Get
            Return _control
        End Get
        Set(value As Control)
            _control = value
        End Set
    End Property

    Public Property MyData() As String
        Get
            Return _myData
        End Get
        Set(value As String)
            _myData = value
        End Set
    End Property
    Public Property Parent() As Panel
        Get
            Return _parent
        End Get
        Set(value As Panel)
            _parent = value
        End Set
    End Property
    Public Sub AddControl()
        ' Parent must be set before this call, or _parent is Nothing and the Add fails.
        _parent.Controls.Add(_control)
    End Sub

End Class
