Option Strict On
Option Explicit On


Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module MetadataFieldValuesChoiceFormControlTexts
        
        Private _resourceMan As Global.System.Resources.ResourceManager
        
        Private _resourceCulture As Global.System.Globalization.CultureInfo
        
        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(_resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MetadataFieldValuesChoiceFormControlTexts", GetType(MetadataFieldValuesChoiceFormControlTexts).Assembly)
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
        
        Friend ReadOnly Property CancelMetadataButton_ControlName() As String
            Get
                Return ResourceManager.GetString("CancelMetadataButton_ControlName", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CancelMetadataButton_ControlText() As String
            Get
                Return ResourceManager.GetString("CancelMetadataButton_ControlText", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FieldValuesCheckedListBox_ControlName() As String
            Get
                Return ResourceManager.GetString("FieldValuesCheckedListBox_ControlName", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FieldValuesListBox_ControlName() As String
            Get
                Return ResourceManager.GetString("FieldValuesListBox_ControlName", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Form_ControlName() As String
            Get
                Return ResourceManager.GetString("Form_ControlName", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Form_ControlText() As String
            Get
                Return ResourceManager.GetString("Form_ControlText", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Form_FontName() As String
            Get
                Return ResourceManager.GetString("Form_FontName", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OKButton_ControlName() As String
            Get
                Return ResourceManager.GetString("OKButton_ControlName", _resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OKButton_ControlText() As String
            Get
                Return ResourceManager.GetString("OKButton_ControlText", _resourceCulture)
            End Get
        End Property
    End Module
End Namespace
