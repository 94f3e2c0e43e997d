Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Normeto.Movies.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        Friend ReadOnly Property Catalog_Blue_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Catalog_Blue_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Catalog_Green_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Catalog_Green_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Catalog_Yellow_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Catalog_Yellow_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Catalog_Blue_Restricted_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Catalog_Blue_Restricted_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Catalog_Green_Restricted_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Catalog_Green_Restricted_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Catalog_Yellow_Restricted_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Catalog_Yellow_Restricted_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Catalog_New_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Catalog_New_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Catalog_Delete_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Catalog_Delete_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Catalogs_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Catalogs_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Extras_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Extras_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Folder_Movie_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Folder_Movie_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lock_Add_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Lock_Add_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lock_Delete_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Lock_Delete_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refresh_2_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh_2_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Search_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Search_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TileBlue_8x8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TileBlue_8x8", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property book_grey_medium_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("book_grey_medium_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btnMarkWatched_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnMarkWatched_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copy_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("copy_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property export_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("export_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frmOptions_Catalogs_48x48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("frmOptions_Catalogs_48x48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frmOptions_book_blue_48x48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("frmOptions_book_blue_48x48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frmOptions_book_green_48x48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("frmOptions_book_green_48x48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gear_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gear_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property information_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("information_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property server_from_client_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("server_from_client_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property server_from_client_48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("server_from_client_48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property server_to_client_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("server_to_client_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property undo_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("undo_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
