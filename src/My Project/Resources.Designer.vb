Namespace My.Resources

    ''' <summary>
    ''' The images of My Project\Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("ControlPanel.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property connected() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("connected"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property disconnected() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("disconnected"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Up_arrow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Up_arrow"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
