Namespace My.Resources
    ' The program's images (blank placeholders: the original art is not part of this code).
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("CTB.NET.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Excel_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Excel_icon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property accept() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("accept", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property database() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("database", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property drarorix_logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("drarorix_logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder_process() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder_process", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property home() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("home", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property link_icon_excel_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("link_icon_excel_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logo_ctb() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("logo_ctb", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property printer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("printer", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property process() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("process", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property process1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("process1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property remove() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("remove", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property remove1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("remove1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property search() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("search", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property search1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("search1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
