Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Egy erősen típusos erőforrás-osztály lokalizált karakterláncok stb. keresésére.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Visszaadja a gyorsítótárazott ResourceManager példányt, amelyet ez az osztály használ.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Zero.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Felülbírálja az erősen típusos erőforrás-osztály szálerőforrás-tulajdonságát. Minden egyes
        '''  erőforrás-kereséshez ugyanannak a szálnak a CurrentUICulture tulajdonságát használja.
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
        
        '''<summary>
        '''  A(z) System.Drawing.Bitmap típusú lokalizált erőforrás keresése.
        '''</summary>
        Friend ReadOnly Property Arrow_Alap() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Arrow_Alap", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  A(z) System.Drawing.Bitmap típusú lokalizált erőforrás keresése.
        '''</summary>
        Friend ReadOnly Property Arrow_Hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Arrow_Hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  A(z) System.Drawing.Bitmap típusú lokalizált erőforrás keresése.
        '''</summary>
        Friend ReadOnly Property Close_Alap() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Close_Alap", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  A(z) System.Drawing.Bitmap típusú lokalizált erőforrás keresése.
        '''</summary>
        Friend ReadOnly Property Close_Hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Close_Hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  A(z) System.Drawing.Bitmap típusú lokalizált erőforrás keresése.
        '''</summary>
        Friend ReadOnly Property HatterNew() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HatterNew", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  A(z) System.Drawing.Bitmap típusú lokalizált erőforrás keresése.
        '''</summary>
        Friend ReadOnly Property State_Download() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("State_Download", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  A(z) System.Drawing.Bitmap típusú lokalizált erőforrás keresése.
        '''</summary>
        Friend ReadOnly Property State_Updater() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("State_Updater", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  A(z) System.Drawing.Bitmap típusú lokalizált erőforrás keresése.
        '''</summary>
        Friend ReadOnly Property State_Webpage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("State_Webpage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  A(z) System.Drawing.Bitmap típusú lokalizált erőforrás keresése.
        '''</summary>
        Friend ReadOnly Property Web_Alap() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Web_Alap", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  A(z) System.Drawing.Bitmap típusú lokalizált erőforrás keresése.
        '''</summary>
        Friend ReadOnly Property Web_Hover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Web_Hover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
