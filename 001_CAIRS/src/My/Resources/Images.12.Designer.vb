Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Class Images
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Shared ReadOnly Property Work_History_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Work_History_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Shared ReadOnly Property Work_Project_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Work_Project_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Shared ReadOnly Property Work_Project_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Work_Project_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Shared ReadOnly Property WS_Log_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WS_Log_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Shared ReadOnly Property WS_Log_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WS_Log_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Shared ReadOnly Property WS_Log_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WS_Log_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Shared ReadOnly Property WS_Log_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WS_Log_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
