Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Minus16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Minus16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OpenFile16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OpenFile16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Plus16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Plus16"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
