Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources
        
        Friend ReadOnly Property file_app_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_app_small", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_documents_large() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_documents_large", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_documents_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_documents_small", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_excel_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_excel_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_excel_75() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_excel_75", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_filesearch_large() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_filesearch_large", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_filesearch_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_filesearch_small", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_fileshortcut_large() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_fileshortcut_large", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_fileshortcut_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_fileshortcut_small", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_filesystem_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_filesystem_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_file_large() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_file_large", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_file_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_file_small", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_foldershortcut_large() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_foldershortcut_large", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_foldershortcut_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_foldershortcut_small", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_folder_large() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_folder_large", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_folder_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_folder_small", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_icon_iphone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_icon_iphone", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_ipa_large() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_ipa_large", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_myfavorite_largel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_myfavorite_largel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_myfavorite_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_myfavorite_small", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_pdf_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_pdf_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_pdf_75() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_pdf_75", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_pic_large() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_pic_large", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_pic_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_pic_small", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_plist_large() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_plist_large", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_plist_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_plist_small", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_ppt_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_ppt_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_ppt_75() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_ppt_75", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_txt_75() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_txt_75", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_unfindfile_large() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_unfindfile_large", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_unfindfile_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_unfindfile_small", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_unfind_large() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_unfind_large", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_unfind_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_unfind_small", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_video_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_video_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_video_75() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_video_75", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_word_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_word_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property file_word_75() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file_word_75", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
