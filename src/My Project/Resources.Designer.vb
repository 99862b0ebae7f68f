Namespace My.Resources

    ' The pictures of the windows, read from Resources.resx.
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Horikomi.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property LSlot1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LSlot1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LSlot2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LSlot2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NCsoft_for_Machineshop() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NCsoft_for_Machineshop", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 現場で使う() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("現場で使う", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ObdeNo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ObdeNo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Rectangle2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Rectangle2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _4kaku22() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_4kaku22", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Keymizo2x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Keymizo2x", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
