'------------------------------------------------------------------------------
' The program's resources: the toolbar icons (blank placeholder images in ..\Resources).
'------------------------------------------------------------------------------

Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Falcon_Dda.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property accept() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("accept"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property remove() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("remove"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property search() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("search"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property home() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("home"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property seta_primeiro32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("seta_primeiro32x32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property seta_anterior32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("seta_anterior32x32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property seta_proximo32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("seta_proximo32x32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property seta_ultimo32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("seta_ultimo32x32"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
