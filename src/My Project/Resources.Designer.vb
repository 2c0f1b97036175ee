Namespace My.Resources

    'The button images of the main window, read from "My Project/Resources.resx".
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("MapMaker02.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property fillmode0() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fillmode0"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fillmode1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fillmode1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fillmode2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fillmode2"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property fillmode3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fillmode3"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property layermode0() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("layermode0"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property layermode1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("layermode1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property layermode2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("layermode2"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
