Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    ''' <summary>
    '''   A strongly-typed resource class, for looking up localized strings, etc.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        ''' <summary>
        '''   Returns the cached ResourceManager instance used by this class.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ZenvoNex.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        '''   Overrides the current thread's CurrentUICulture property for all
        '''   resource lookups using this strongly typed resource class.
        ''' </summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property activityhistory_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("activityhistory_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property casimages() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("casimages", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property copytoclipboard_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copytoclipboard_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property database_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("database_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property delete_13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_13", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property Delete_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Delete_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property folder16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property folder_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property forwardbutton_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("forwardbutton_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property FramaPic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FramaPic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property funkyimg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("funkyimg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property gyazo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gyazo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property help_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property icons8_save_close_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icons8_save_close_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property ifotki() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ifotki", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property imageban() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imageban", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property imgbb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imgbb", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property imggmi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imggmi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property Imgur_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Imgur_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property indiansupport() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("indiansupport", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property list_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("list_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property log_delete_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("log_delete_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property log_login_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("log_login_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property log_send_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("log_send_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property log_share_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("log_share_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property log_unknown_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("log_unknown_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property log_unshare_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("log_unshare_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property log_upload_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("log_upload_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property multipleTree_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("multipleTree_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property Opations16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Opations16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property pasteboard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pasteboard", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property picabox() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picabox", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property picijo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picijo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property picimage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picimage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property picplus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picplus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property postimages() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("postimages", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property prntscr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("prntscr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property Putre() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Putre", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property resmim() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("resmim", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property SafeFieryMe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SafeFieryMe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property SavePhoto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SavePhoto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property search_161() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("search_161", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property sortdown_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sortdown_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property subefotos() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("subefotos", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property toggleoff_20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("toggleoff_20", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property toggleon_20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("toggleon_20", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property uploadlinkdocument_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("uploadlinkdocument_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property videos_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("videos_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property zupimages() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zupimages", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
