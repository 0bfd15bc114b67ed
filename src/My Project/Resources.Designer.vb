Namespace My.Resources

    ''' <summary>
    ''' The images of My Project/Resources.resx.
    ''' </summary>
    Friend Module Resources
        Private ReadOnly ResourceManager As New Global.System.Resources.ResourceManager("LORVAVEX.MINETRA.Satelites.GuardataCalmera.Forms.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property xlsx_mac_256_32_35886 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("xlsx_mac_256_32_35886"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2 As Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2"), Bitmap)
            End Get
        End Property
    End Module

End Namespace
