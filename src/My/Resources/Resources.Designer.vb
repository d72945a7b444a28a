Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("USB2BTp.Resources", GetType(Resources).Assembly)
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

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property bootloader() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("bootloader", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bt_and_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bt_and_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bt_and_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bt_and_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bt_ios_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bt_ios_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bt_ios_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bt_ios_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bt_mac_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bt_mac_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bt_mac_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bt_mac_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bt_win_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bt_win_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bt_win_e1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bt_win_e1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bt_win_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bt_win_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cd_and_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cd_and_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cd_and_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cd_and_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cd_ios_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cd_ios_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cd_ios_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cd_ios_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cd_mac_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cd_mac_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cd_mac_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cd_mac_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cd_win_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cd_win_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cd_win_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cd_win_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ch_and_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ch_and_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ch_and_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ch_and_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ch_ios_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ch_ios_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ch_ios_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ch_ios_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ch_mac_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ch_mac_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ch_mac_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ch_mac_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ch_win_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ch_win_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ch_win_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ch_win_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property imeONOFF() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("imeONOFF", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nicola_ios_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nicola_ios_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nicola_ios_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nicola_ios_on", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nicola_mac_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nicola_mac_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nicola_mac_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nicola_mac_on", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nicola_win_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nicola_win_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nicola_win_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nicola_win_on", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property partitions_singleapp() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("partitions_singleapp", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property rm_and_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rm_and_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property rm_and_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rm_and_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property rm_ios_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rm_ios_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property rm_ios_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rm_ios_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property rm_mac_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rm_mac_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property rm_mac_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rm_mac_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property rm_win_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rm_win_e", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property rm_win_j() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("rm_win_j", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property STUB_CODE() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("STUB_CODE", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property
    End Module
End Namespace
