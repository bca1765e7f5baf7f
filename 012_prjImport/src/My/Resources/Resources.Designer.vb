Namespace My.Resources

    ''' <summary>
    ''' The part's pictures, from Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("prjImport.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AutoFit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AutoFit"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BestFit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BestFit"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Close() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Excel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Excel"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Layout() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Layout"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
