Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("calriTix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property arrow_d() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_d"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_u() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_u"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
