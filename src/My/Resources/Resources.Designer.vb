Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DOS2PS3.Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property app_priv_341() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("app_priv_341", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property app_priv_355() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("app_priv_355", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property cyggcc_s_1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("cyggcc_s_1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property cygwin1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("cygwin1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property cygz() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("cygz", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property dosbox_0_74() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("dosbox_0_74", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property EBOOT() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EBOOT", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ICON0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICON0", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property libeay32() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("libeay32", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property logot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logot", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property mapper_0_74() As String
            Get
                Return ResourceManager.GetString("mapper_0_74", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PARAM() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PARAM", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property psn_package_npdrm() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("psn_package_npdrm", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property zlib1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("zlib1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
    End Module
End Namespace
