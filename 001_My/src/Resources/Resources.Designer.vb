Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("AlviVio.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property buttongreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("buttongreen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Czech__čeština_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Czech__čeština_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property Dutch__Nederlands_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Dutch__Nederlands_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property English() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("English", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property Estonian__Eesti_keel_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Estonian__Eesti_keel_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property French__Français_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("French__Français_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property Hindi__हिन्दी_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Hindi__हिन्दी_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property Indonesian__Bahasa_Indonesia_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Indonesian__Bahasa_Indonesia_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property Korean__한국어_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Korean__한국어_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property Polish__Polski_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Polish__Polski_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property Portuguese__Português_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Portuguese__Português_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property Serbian__srpski_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Serbian__srpski_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property sgvsgsg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sgvsgsg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Simplified_Chinese_简体中文_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Simplified_Chinese_简体中文_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property Spanish__Español_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Spanish__Español_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property Traditional_Chinese_繁体中文_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Traditional_Chinese_繁体中文_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Unin() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Unin", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property PriroVex() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PriroVex", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property Xvirusstart() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Xvirusstart", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
    End Module
End Namespace
