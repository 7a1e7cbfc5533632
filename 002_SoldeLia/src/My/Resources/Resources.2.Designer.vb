Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources
        
        Friend ReadOnly Property icon_screen_stopped() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_screen_stopped", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_tick_green() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_tick_green", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_voip_connecting() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_voip_connecting", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property icon_voip_green() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_voip_green", resourceCulture),System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
