Namespace My.Resources

    '''<summary>
    '''  The program's images, looked up by name. The images are blank placeholders (Blank.png): the
    '''  original image files are not part of the sources.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ElectricalOM.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property ARMOUR_ARMOUR_CORE_SEPARATE_1PH() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARMOUR_ARMOUR_CORE_SEPARATE_1PH", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARMOUR_ARMOUR_CORE_SEPARATE_3PH() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARMOUR_ARMOUR_CORE_SEPARATE_3PH", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARMOUR_ECC_1PH() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARMOUR_ECC_1PH", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARMOUR_ECC_3PH() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARMOUR_ECC_3PH", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DC_DC() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DC_DC", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Earth_unloack() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Earth_unloack", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Info_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SUBCAB_VFD() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SUBCAB_VFD", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SUBCAB_VFD_NS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SUBCAB_VFD_NS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SUBCAB_VFD_S() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SUBCAB_VFD_S", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Warning_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Warning_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZoomAll() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZoomAll", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Zoom_icon_small() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Zoom_icon_small", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3PLUSVFD() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_3PLUSVFD", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3_3_NS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_3_3_NS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _3_3_S() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_3_3_S", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _error() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_error", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property armour() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("armour", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property armour_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("armour_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property armour_and_integral() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("armour_and_integral", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property armour_and_integral_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("armour_and_integral_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property armour_and_separate() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("armour_and_separate", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property armour_and_separate_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("armour_and_separate_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property armour_integral_only() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("armour_integral_only", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property armour_integral_only_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("armour_integral_only_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property armour_separate_only() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("armour_separate_only", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property armour_separate_only_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("armour_separate_only_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property armour_single() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("armour_single", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property armour_single_and_separate() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("armour_single_and_separate", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property armour_single_separate_only() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("armour_single_separate_only", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bts_functions() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bts_functions", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bts_in_add_22() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bts_in_add_22", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bts_in_remove_22() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bts_in_remove_22", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bts_section_extension() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bts_section_extension", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property busbarCaseAndIn_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("busbarCaseAndIn_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property busbarCaseAndIn_3ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("busbarCaseAndIn_3ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property busbarIn_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("busbarIn_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property busbarIn_3ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("busbarIn_3ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property busbar_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("busbar_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property busbar_3ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("busbar_3ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cables() As String
            Get
                Return ResourceManager.GetString("cables", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property close_all() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("close_all", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property collapse() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("collapse", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property concentric_multi() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("concentric_multi", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property concentric_single() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("concentric_single", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property connect_circuit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("connect_circuit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property coupling() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("coupling", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cpctypes() As String
            Get
                Return ResourceManager.GetString("cpctypes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property display_schematic() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("display_schematic", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property et_twin_integral_only() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("et_twin_integral_only", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property et_twin_integral_separate() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("et_twin_integral_separate", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property et_twin_separate_only() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("et_twin_separate_only", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_unlock() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_unlock", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property garvavik_electricalom() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("garvavik_electricalom", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_file_dxf() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_file_dxf", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property install_power_supply() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("install_power_supply", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property integral_separate_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("integral_separate_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property integral_separate_3ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("integral_separate_3ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property make_close() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("make_close", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property move_incomer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("move_incomer", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property multi_integral() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("multi_integral", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property multi_integral_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("multi_integral_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property multi_separate() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("multi_separate", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property multi_separate_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("multi_separate_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property new_small() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("new_small", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open_small() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open_small", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pan() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pan", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pencil() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pencil", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property print_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("print_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property print_image() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("print_image", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property refresh_22_NEW() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("refresh_22_NEW", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property remove_replace_supply() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("remove_replace_supply", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property remove_supply() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("remove_supply", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property report_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("report_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save_load_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save_load_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save_small() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save_small", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schematic_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("schematic_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property screen_integral_only_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("screen_integral_only_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property screen_integral_only_3ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("screen_integral_only_3ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property screen_integral_separate_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("screen_integral_separate_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property screen_integral_separate_3ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("screen_integral_separate_3ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property screen_separate_only_1ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("screen_separate_only_1ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property screen_separate_only_3ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("screen_separate_only_3ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property separate_general() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("separate_general", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property separate_single_core_3ph() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("separate_single_core_3ph", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sheath_integral_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sheath_integral_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sheath_integral_only2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sheath_integral_only2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sheath_only2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sheath_only2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sheath_separate() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sheath_separate", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sheath_separate_only() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sheath_separate_only", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property swb() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("swb", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property twin_integral_only() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("twin_integral_only", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property twin_integral_separate() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("twin_integral_separate", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property twin_separate_only() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("twin_separate_only", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property undo_small() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("undo_small", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
