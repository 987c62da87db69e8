Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RemoteControl.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property CMS_Talsatix_Bkg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CMS_Talsatix_Bkg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MilButtonsBlackBack() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MilButtonsBlackBack", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-6", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-7", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-8", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-9", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_blank() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-blank", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_can() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-can", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_cd() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-cd", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_cl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-cl", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_cr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-cr", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_cu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-cu", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_ent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-ent", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rp_x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rp-x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WeaveMillSuiteSmall() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WeaveMillSuiteSmall", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WtLogo1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WtLogo1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
