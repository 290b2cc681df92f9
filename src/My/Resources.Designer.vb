Namespace My.Resources

    ''' <summary>
    '''   A strongly-typed resource class, for looking up localized strings, etc.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("My.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property CUPRUM() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CUPRUM", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property CUPRUM_BOLD() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CUPRUM_BOLD", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property ChBox_cheked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ChBox_cheked", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ChBox_cheked_inFocus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ChBox_cheked_inFocus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ChBox_cheked_mouseDown() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ChBox_cheked_mouseDown", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ChBox_uncheked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ChBox_uncheked", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ChBox_uncheked_inFocus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ChBox_uncheked_inFocus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ChBox_uncheked_mouseDown() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ChBox_uncheked_mouseDown", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UNIVERS_CONDENSED() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("UNIVERS_CONDENSED", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property UNIVERS_CONDENSED_MEDIUM() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("UNIVERS_CONDENSED_MEDIUM", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property _close_button() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_close_button", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _close_button_active() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_close_button_active", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _close_button_click() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_close_button_click", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _cluster_noimage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_cluster_noimage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _minimize_button() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_minimize_button", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _minimize_button_active() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_minimize_button_active", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _minimize_button_click() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_minimize_button_click", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _window_bottom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_window_bottom", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _window_middle() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_window_middle", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _window_top() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_window_top", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property achiev_noImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("achiev_noImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property achiev_noImage_big() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("achiev_noImage_big", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property button() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property check() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("check", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property rirzip() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("rirzip", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property

        Friend ReadOnly Property stats_noImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stats_noImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property veh_noImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("veh_noImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
