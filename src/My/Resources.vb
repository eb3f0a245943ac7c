Namespace My.Resources

    ''' <summary>
    ''' The pictures of the menus and toolbars, read from Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        ''' <summary>
        ''' Nothing until ResourceManager is first read; after that it holds the one manager used by
        ''' every image property below.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager

        ''' <summary>
        ''' Creates the manager on first access and reuses it afterwards. The base name
        ''' "SymTaZ.Resources" must match the embedded resources of the assembly that holds this
        ''' module; if it does not, GetObject throws instead of returning an image.
        ''' </summary>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("SymTaZ.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' Passing Nothing as the culture makes the lookup use the current UI culture. A name that
        ''' is not found gives Nothing, and a resource that is not a Bitmap makes the CType throw.
        ''' </summary>
        Friend ReadOnly Property N_GSTS() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("N_GSTS", Nothing), Bitmap)
            End Get
        End Property

        ''' <summary>
        ''' Each property passes its own name as the key, spelled and cased as in the resource file.
        ''' Renaming a property without its string leaves the old lookup in place.
        ''' </summary>
        Friend ReadOnly Property calendar() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("calendar", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cancel() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("cancel", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property centerAlign() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("centerAlign", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copy() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("copy", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property drag() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("drag", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("help", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property leftAlign() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("leftAlign", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("open", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property powerpoint2010() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("powerpoint2010", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property print() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("print", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property refresh() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("refresh", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property regl5200203() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("regl5200203", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property reglBabs() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("reglBabs", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property reset() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("reset", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rightAlign() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("rightAlign", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("save", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property search() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("search", Nothing), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property word2010() As Bitmap
            Get
                ' Same pattern as the others: the image is looked up by its name through the
                ' shared manager at each read.
                Return CType(ResourceManager.GetObject("word2010", Nothing), Bitmap)
            End Get
        End Property

    End Module

End Namespace
