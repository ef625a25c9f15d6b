Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Resource

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("taldalor.Resource", GetType(Resource).Assembly)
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
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property _3DCircle_Checked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DCircle_Checked", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property _3DCircle_Unchecked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3DCircle_Unchecked", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property action_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("action_delete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property backa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("backa", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property backb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("backb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property bha() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bha", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property bhb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bhb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property book1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("book1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property book1b() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("book1b", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property can1a() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("can1a", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property can1b() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("can1b", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Cube_Checked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cube_Checked", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Cube_Unchecked() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cube_Unchecked", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property f1a() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("f1a", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property f1b() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("f1b", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property frma() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frma", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property frmb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frmb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gda() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gda", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gdb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gdb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gea", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property geb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("geb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gh1a() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gh1a", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gh1b() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gh1b", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gk1a() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gk1a", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gk1b() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gk1b", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gra", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property grb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gs1a() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gs1a", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gs1b() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gs1b", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gt1a() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gt1a", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gt1b() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gt1b", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gua() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gua", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gud() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gud", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property helpa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("helpa", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property helpb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("helpb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property oka() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("oka", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property okb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("okb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property py1a_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("py1a_R", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property py1b_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("py1b_R", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property py2a_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("py2a_R", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property py2b_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("py2b_R", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property py3a_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("py3a_R", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property py3b_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("py3b_R", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property py4a_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("py4a_R", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property py4b_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("py4b_R", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property stpa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stpa", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property stpb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stpb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property y1a() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("y1a", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property y1b() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("y1b", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
