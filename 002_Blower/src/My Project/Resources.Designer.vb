Namespace My.Resources

    ''' <summary>The project's images (blank placeholders), by name.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Blower.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Shear2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Shear2"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BlowerDims2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BlowerDims2"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
