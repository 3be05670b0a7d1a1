Option Strict On
Option Explicit On


Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private _resourceMan As Global.System.Resources.ResourceManager
        
        Private _resourceCulture As Global.System.Globalization.CultureInfo
        
        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(_resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                    _resourceMan = temp
                End If
                Return _resourceMan
            End Get
        End Property
        
        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return _resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                _resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property AdvancedMode() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdvancedMode", _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property BasicMode() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BasicMode", _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property WS_Blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WS_Blue", _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property WS_Green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WS_Green", _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property WS_Grey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WS_Grey", _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property APPINFO_MET_LANG_NAME() As String
            Get
                Return ResourceManager.GetString("APPINFO_MET_LANG_NAME", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property APPINFO_MET_LANG_TEXT() As String
            Get
                Return ResourceManager.GetString("APPINFO_MET_LANG_TEXT", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property APPINFO_PRODUCT_NAME() As String
            Get
                Return ResourceManager.GetString("APPINFO_PRODUCT_NAME", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property APPINFO_PRODUCT_TEXT() As String
            Get
                Return ResourceManager.GetString("APPINFO_PRODUCT_TEXT", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ERRORINFO_FAILED_GET_METADATAALLVALUES() As String
            Get
                Return ResourceManager.GetString("ERRORINFO_FAILED_GET_METADATAALLVALUES", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ERRORINFO_FAILURE_GETMETADATANAME_METADATAVALUE() As String
            Get
                Return ResourceManager.GetString("ERRORINFO_FAILURE_GETMETADATANAME_METADATAVALUE", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ERRORINFO_FAILURE_POPULATE_MULTI_METADATALOOKUPVALUES() As String
            Get
                Return ResourceManager.GetString("ERRORINFO_FAILURE_POPULATE_MULTI_METADATALOOKUPVALUES", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ERRORINFO_GET_COLUMNVALUE() As String
            Get
                Return ResourceManager.GetString("ERRORINFO_GET_COLUMNVALUE", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ERRORINFO_GET_COMPONENTCOLUMNVALUE() As String
            Get
                Return ResourceManager.GetString("ERRORINFO_GET_COMPONENTCOLUMNVALUE", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property WAITFORM_POPULATE_METADATA() As String
            Get
                Return ResourceManager.GetString("WAITFORM_POPULATE_METADATA", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property WAITFORM_PREPARE_MULTICOLUMNS() As String
            Get
                Return ResourceManager.GetString("WAITFORM_PREPARE_MULTICOLUMNS", _resourceCulture)
            End Get
        End Property
    End Module
End Namespace
