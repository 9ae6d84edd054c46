Option Strict On
Option Explicit On


Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '<summary>
        '  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("OPM150.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Reemplaza la propiedad CurrentUICulture del subproceso actual para todas las
        '  búsquedas de recursos mediante esta clase de recursos fuertemente tipados.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
        
        '<summary>
        '  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property Average_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Average_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property Average_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Average_on", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property LedGreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LedGreen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property LedNone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LedNone", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '</summary>
        Friend ReadOnly Property LedRed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LedRed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
