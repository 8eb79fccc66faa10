Namespace My.Resources

    ''' <summary>The project's images (blank placeholders), by name.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("AngledFan.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _2D4F() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2D4F"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2D4FCW() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2D4FCW"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2D4FCCW() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2D4FCCW"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2DDet() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2DDet"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2DDetCW() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2DDetCW"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2DDetCCW() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2DDetCCW"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3D4F() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_3D4F"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3D4FCW() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_3D4FCW"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3D4FCCW() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_3D4FCCW"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3DDet() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_3DDet"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3DDetCW() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_3DDetCW"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3DDetCCW() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_3DDetCCW"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
