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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Normeto.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property Check_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Check_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Information_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Information_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TileBlue_8x8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TileBlue_8x8", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TileGray_7x7() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TileGray_7x7", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TileGreen1_8x8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TileGreen1_8x8", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frmError_48x48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("frmError_48x48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frmOptions_Database_48x48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("frmOptions_Database_48x48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frmOptions_Debug_48x48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("frmOptions_Debug_48x48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frmOptions_General_48x48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("frmOptions_General_48x48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frmOptions_System_48x48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("frmOptions_System_48x48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frmOptions_cmdPinLocation_24x24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("frmOptions_cmdPinLocation_24x24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frmPrivacy_48x48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("frmPrivacy_48x48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frmUpdate_HeaderIcon_48x48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("frmUpdate_HeaderIcon_48x48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
