Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("RsKey.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ' The logo shown at the top of the main window.
        Friend ReadOnly Property BrareNo_RGB() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BrareNo_RGB"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
