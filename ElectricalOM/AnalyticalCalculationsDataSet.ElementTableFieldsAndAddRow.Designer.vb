Partial Public Class AnalyticalCalculationsDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ELEMENTDataTable
        InHerits Global.System.Data.TypedTableBase(Of ELEMENTRow)
        
        Private columndescription As Global.System.Data.DataColumn
        
        Private columnsource As Global.System.Data.DataColumn
        
        Private columnphase As Global.System.Data.DataColumn
        
        Private columnkind_description As Global.System.Data.DataColumn
        
        Private columnnum As Global.System.Data.DataColumn
        
        Private columnwatts As Global.System.Data.DataColumn
        
        Private columnamps As Global.System.Data.DataColumn
        
        Private columnpf_l1 As Global.System.Data.DataColumn
        
        Private columnpf_l2 As Global.System.Data.DataColumn
        
        Private columnpf_l3 As Global.System.Data.DataColumn
        
        Private columnpf As Global.System.Data.DataColumn
        
        Private columndf As Global.System.Data.DataColumn
        
        Private columncable_description As Global.System.Data.DataColumn
        
        Private columncable_element As Global.System.Data.DataColumn
        
        Private columncable_armour As Global.System.Data.DataColumn
        
        Private columncable_temp As Global.System.Data.DataColumn
        
        Private columninstallation_description As Global.System.Data.DataColumn
        
        Private columnlength As Global.System.Data.DataColumn
        
        Private columns1 As Global.System.Data.DataColumn
        
        Private columnPD_description As Global.System.Data.DataColumn
        
        Private columnIn_description As Global.System.Data.DataColumn
        
        Private columnIn As Global.System.Data.DataColumn
        
        Private columnPD_type As Global.System.Data.DataColumn
        
        Private columnIcu As Global.System.Data.DataColumn
        
        Private columnIcs As Global.System.Data.DataColumn
        
        Private columnPD_Earth_description As Global.System.Data.DataColumn
        
        Private columnCPC_installation As Global.System.Data.DataColumn
        
        Private columnCPC_total As Global.System.Data.DataColumn
        
        Private columnCPC_conductor As Global.System.Data.DataColumn
        
        Private columnCPC_armour As Global.System.Data.DataColumn
        
        Private columnib As Global.System.Data.DataColumn
        
        Private columnib_l1 As Global.System.Data.DataColumn
        
        Private columnib_l2 As Global.System.Data.DataColumn
        
        Private columnib_l3 As Global.System.Data.DataColumn
        
        Private columniz As Global.System.Data.DataColumn
        
        Private columnIt As Global.System.Data.DataColumn
        
        Private columnz1 As Global.System.Data.DataColumn
        
        Private columnz2 As Global.System.Data.DataColumn
        
        Private columnzs As Global.System.Data.DataColumn
        
        Private columnKVA_L1 As Global.System.Data.DataColumn
        
        Private columnKVA_L2 As Global.System.Data.DataColumn
        
        Private columnKVA_L3 As Global.System.Data.DataColumn
        
        Private columnIb_N As Global.System.Data.DataColumn
        
        Private columnKW_L1 As Global.System.Data.DataColumn
        
        Private columnKW_L2 As Global.System.Data.DataColumn
        
        Private columnKW_L3 As Global.System.Data.DataColumn
        
        Private columnKVAr_L1 As Global.System.Data.DataColumn
        
        Private columnKVAr_L2 As Global.System.Data.DataColumn
        
        Private columnKVAr_L3 As Global.System.Data.DataColumn
        
        Private columnVD_Cable_L1 As Global.System.Data.DataColumn
        
        Private columnVD_FromSource_L1 As Global.System.Data.DataColumn
        
        Private columnEarthFault_Current As Global.System.Data.DataColumn
        
        Private columnEarthFault_Zs As Global.System.Data.DataColumn
        
        Private columnEarthFault_DeviceMaxZs As Global.System.Data.DataColumn
        
        Private columnEarthFault_time As Global.System.Data.DataColumn
        
        Private columnEarthFault_minCPC As Global.System.Data.DataColumn
        
        Private columnShortFault_minCurrent As Global.System.Data.DataColumn
        
        Private columnShortFault_maxCurrent As Global.System.Data.DataColumn
        
        Private columnShortFault_DeviceTime As Global.System.Data.DataColumn
        
        Private columnShortFault_MaxTime As Global.System.Data.DataColumn
        
        Private columnShortFault_LetThrough As Global.System.Data.DataColumn
        
        Private columnShortFault_K2S2 As Global.System.Data.DataColumn
        
        Private columnKVA_L1L2L3 As Global.System.Data.DataColumn
        
        Private columnKW_L1L2L3 As Global.System.Data.DataColumn
        
        Private columnKVAr_L1L2L3 As Global.System.Data.DataColumn
        
        Private columnIb_L1L2L3 As Global.System.Data.DataColumn
        
        Private columnVD_Cable_L2 As Global.System.Data.DataColumn
        
        Private columnVD_Cable_L3 As Global.System.Data.DataColumn
        
        Private columnVD_FromSource_L2 As Global.System.Data.DataColumn
        
        Private columnVD_FromSource_L3 As Global.System.Data.DataColumn
        
        Private columncable_table As Global.System.Data.DataColumn
        
        Private columnZe_earth As Global.System.Data.DataColumn
        
        Private columnZe_phase As Global.System.Data.DataColumn
        
        Private columninstallationSetting As Global.System.Data.DataColumn
        
        Private columnzs_or_za As Global.System.Data.DataColumn
        
        Private columnmaxzs_or_maxza As Global.System.Data.DataColumn
        
        Private columntouchV As Global.System.Data.DataColumn
        
        Private columnmaxTouchV As Global.System.Data.DataColumn
        
        Private columnMotorEfficiency As Global.System.Data.DataColumn
        
        Private columncpcOther As Global.System.Data.DataColumn
        
        Private columnct As Global.System.Data.DataColumn
        
        Private columncd As Global.System.Data.DataColumn
        
        Private columnPFCComments As Global.System.Data.DataColumn
        
        Private columnmaxFaultAtStart As Global.System.Data.DataColumn
        
        Private columnCPDLetThroughOrTime As Global.System.Data.DataColumn
        
        Private columnCableWithStandOrDuration As Global.System.Data.DataColumn
        
        Private columnZe_or_Ra_Label As Global.System.Data.DataColumn
        
        Private columnIef_or_Ia_Label As Global.System.Data.DataColumn
        
        Private columnChecks As Global.System.Data.DataColumn
        
        Private columnmax_voltdrop As Global.System.Data.DataColumn
        
        Private columnerror As Global.System.Data.DataColumn
        
        Private columnCorectionFactors As Global.System.Data.DataColumn
        
        Private columnharmonics_L1 As Global.System.Data.DataColumn
        
        Private columnharmonics_L2 As Global.System.Data.DataColumn
        
        Private columnharmonics_L3 As Global.System.Data.DataColumn
        
        Private columndf_L1 As Global.System.Data.DataColumn
        
        Private columndf_L2 As Global.System.Data.DataColumn
        
        Private columndf_L3 As Global.System.Data.DataColumn
        
        Private columnSpare_percentage As Global.System.Data.DataColumn
        
        Private columnvd_source_L1 As Global.System.Data.DataColumn
        
        Private columnvd_source_L2 As Global.System.Data.DataColumn
        
        Private columnvd_source_L3 As Global.System.Data.DataColumn
        
        Private columnelement_name As Global.System.Data.DataColumn
        
        Private _columncpc_installation As Global.System.Data.DataColumn
        
        Private columnlimited_fault_note As Global.System.Data.DataColumn
        
        Private columncable_id As Global.System.Data.DataColumn
        
        Private columncable_class As Global.System.Data.DataColumn
        
        Private columndevice_icu_ics As Global.System.Data.DataColumn
        
        Private columnmA As Global.System.Data.DataColumn
        
        Private columnremarks As Global.System.Data.DataColumn
        
        Private columnmaxVD_Supply As Global.System.Data.DataColumn
        
        Private columnmaxVD_Circuit As Global.System.Data.DataColumn
        
        Private columnmaxVD_Total As Global.System.Data.DataColumn
        
        Private columnmaxVD_Limit As Global.System.Data.DataColumn
        
        Private columncalc_version As Global.System.Data.DataColumn
        
        Private columncalc_color As Global.System.Data.DataColumn
        
        Private columnVDVolts As Global.System.Data.DataColumn
        
        Private columnconductors As Global.System.Data.DataColumn
        
        Private columndevice_rating As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event ELEMENTRowChanging As ELEMENTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event ELEMENTRowChanged As ELEMENTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event ELEMENTRowDeleting As ELEMENTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event ELEMENTRowDeleted As ELEMENTRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddELEMENTRow(ByVal row As ELEMENTRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddELEMENTRow( _
                    ByVal description As String,  _
                    ByVal source As String,  _
                    ByVal phase As String,  _
                    ByVal kind_description As String,  _
                    ByVal num As String,  _
                    ByVal watts As String,  _
                    ByVal amps As String,  _
                    ByVal pf_l1 As String,  _
                    ByVal pf_l2 As String,  _
                    ByVal pf_l3 As String,  _
                    ByVal pf As String,  _
                    ByVal df As String,  _
                    ByVal cable_description As String,  _
                    ByVal cable_element As String,  _
                    ByVal cable_armour As String,  _
                    ByVal cable_temp As String,  _
                    ByVal installation_description As String,  _
                    ByVal length As String,  _
                    ByVal s1 As String,  _
                    ByVal PD_description As String,  _
                    ByVal In_description As String,  _
                    ByVal _In As String,  _
                    ByVal PD_type As String,  _
                    ByVal Icu As String,  _
                    ByVal Ics As String,  _
                    ByVal PD_Earth_description As String,  _
                    ByVal CPC_installation As String,  _
                    ByVal CPC_total As String,  _
                    ByVal CPC_conductor As String,  _
                    ByVal CPC_armour As String,  _
                    ByVal ib As String,  _
                    ByVal ib_l1 As String,  _
                    ByVal ib_l2 As String,  _
                    ByVal ib_l3 As String,  _
                    ByVal iz As String,  _
                    ByVal It As String,  _
                    ByVal z1 As String,  _
                    ByVal z2 As String,  _
                    ByVal zs As String,  _
                    ByVal KVA_L1 As String,  _
                    ByVal KVA_L2 As String,  _
                    ByVal KVA_L3 As String,  _
                    ByVal Ib_N As String,  _
                    ByVal KW_L1 As String,  _
                    ByVal KW_L2 As String,  _
                    ByVal KW_L3 As String,  _
                    ByVal KVAr_L1 As String,  _
                    ByVal KVAr_L2 As String,  _
                    ByVal KVAr_L3 As String,  _
                    ByVal VD_Cable_L1 As String,  _
                    ByVal VD_FromSource_L1 As String,  _
                    ByVal EarthFault_Current As String,  _
                    ByVal EarthFault_Zs As String,  _
                    ByVal EarthFault_DeviceMaxZs As String,  _
                    ByVal EarthFault_time As String,  _
                    ByVal EarthFault_minCPC As String,  _
                    ByVal ShortFault_minCurrent As String,  _
                    ByVal ShortFault_maxCurrent As String,  _
                    ByVal ShortFault_DeviceTime As String,  _
                    ByVal ShortFault_MaxTime As String,  _
                    ByVal ShortFault_LetThrough As String,  _
                    ByVal ShortFault_K2S2 As String,  _
                    ByVal KVA_L1L2L3 As String,  _
                    ByVal KW_L1L2L3 As String,  _
                    ByVal KVAr_L1L2L3 As String,  _
                    ByVal Ib_L1L2L3 As String,  _
                    ByVal VD_Cable_L2 As String,  _
                    ByVal VD_Cable_L3 As String,  _
                    ByVal VD_FromSource_L2 As String,  _
                    ByVal VD_FromSource_L3 As String,  _
                    ByVal cable_table As String,  _
                    ByVal Ze_earth As String,  _
                    ByVal Ze_phase As String,  _
                    ByVal installationSetting As String,  _
                    ByVal zs_or_za As String,  _
                    ByVal maxzs_or_maxza As String,  _
                    ByVal touchV As String,  _
                    ByVal maxTouchV As String,  _
                    ByVal MotorEfficiency As String,  _
                    ByVal cpcOther As String,  _
                    ByVal ct As String,  _
                    ByVal cd As String,  _
                    ByVal PFCComments As String,  _
                    ByVal maxFaultAtStart As String,  _
                    ByVal CPDLetThroughOrTime As String,  _
                    ByVal CableWithStandOrDuration As String,  _
                    ByVal Ze_or_Ra_Label As String,  _
                    ByVal Ief_or_Ia_Label As String,  _
                    ByVal Checks As String,  _
                    ByVal max_voltdrop As String,  _
                    ByVal _error As String,  _
                    ByVal CorectionFactors As String,  _
                    ByVal harmonics_L1 As String,  _
                    ByVal harmonics_L2 As String,  _
                    ByVal harmonics_L3 As String,  _
                    ByVal df_L1 As String,  _
                    ByVal df_L2 As String,  _
                    ByVal df_L3 As String,  _
                    ByVal Spare_percentage As String,  _
                    ByVal vd_source_L1 As String,  _
                    ByVal vd_source_L2 As String,  _
                    ByVal vd_source_L3 As String,  _
                    ByVal element_name As String,  _
                    ByVal _cpc_installation As String,  _
                    ByVal limited_fault_note As String,  _
                    ByVal cable_id As String,  _
                    ByVal cable_class As String,  _
                    ByVal device_icu_ics As String,  _
                    ByVal mA As String,  _
                    ByVal remarks As String,  _
                    ByVal maxVD_Supply As String,  _
                    ByVal maxVD_Circuit As String,  _
                    ByVal maxVD_Total As String,  _
                    ByVal maxVD_Limit As String,  _
                    ByVal calc_version As String,  _
                    ByVal calc_color As String,  _
                    ByVal VDVolts As String,  _
                    ByVal conductors As String,  _
                    ByVal device_rating As String) As ELEMENTRow
            Dim rowELEMENTRow As ELEMENTRow = CType(Me.NewRow,ELEMENTRow)
            Dim columnValuesArray() As Object = New Object() {description, source, phase, kind_description, num, watts, amps, pf_l1, pf_l2, pf_l3, pf, df, cable_description, cable_element, cable_armour, cable_temp, installation_description, length, s1, PD_description, In_description, _In, PD_type, Icu, Ics, PD_Earth_description, CPC_installation, CPC_total, CPC_conductor, CPC_armour, ib, ib_l1, ib_l2, ib_l3, iz, It, z1, z2, zs, KVA_L1, KVA_L2, KVA_L3, Ib_N, KW_L1, KW_L2, KW_L3, KVAr_L1, KVAr_L2, KVAr_L3, VD_Cable_L1, VD_FromSource_L1, EarthFault_Current, EarthFault_Zs, EarthFault_DeviceMaxZs, EarthFault_time, EarthFault_minCPC, ShortFault_minCurrent, ShortFault_maxCurrent, ShortFault_DeviceTime, ShortFault_MaxTime, ShortFault_LetThrough, ShortFault_K2S2, KVA_L1L2L3, KW_L1L2L3, KVAr_L1L2L3, Ib_L1L2L3, VD_Cable_L2, VD_Cable_L3, VD_FromSource_L2, VD_FromSource_L3, cable_table, Ze_earth, Ze_phase, installationSetting, zs_or_za, maxzs_or_maxza, touchV, maxTouchV, MotorEfficiency, cpcOther, ct, cd, PFCComments, maxFaultAtStart, CPDLetThroughOrTime, CableWithStandOrDuration, Ze_or_Ra_Label, Ief_or_Ia_Label, Checks, max_voltdrop, _error, CorectionFactors, harmonics_L1, harmonics_L2, harmonics_L3, df_L1, df_L2, df_L3, Spare_percentage, vd_source_L1, vd_source_L2, vd_source_L3, element_name, _cpc_installation, limited_fault_note, cable_id, cable_class, device_icu_ics, mA, remarks, maxVD_Supply, maxVD_Circuit, maxVD_Total, maxVD_Limit, calc_version, calc_color, VDVolts, conductors, device_rating}
            rowELEMENTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowELEMENTRow)
            Return rowELEMENTRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByelement_name(ByVal element_name As String) As ELEMENTRow
            Return CType(Me.Rows.Find(New Object() {element_name}),ELEMENTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ELEMENTDataTable = CType(MyBase.Clone,ELEMENTDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ELEMENTDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columndescription = MyBase.Columns("description")
            Me.columnsource = MyBase.Columns("source")
            Me.columnphase = MyBase.Columns("phase")
            Me.columnkind_description = MyBase.Columns("kind_description")
            Me.columnnum = MyBase.Columns("num")
            Me.columnwatts = MyBase.Columns("watts")
            Me.columnamps = MyBase.Columns("amps")
            Me.columnpf_l1 = MyBase.Columns("pf_L1")
            Me.columnpf_l2 = MyBase.Columns("pf_L2")
            Me.columnpf_l3 = MyBase.Columns("pf_L3")
            Me.columnpf = MyBase.Columns("pf")
            Me.columndf = MyBase.Columns("df")
            Me.columncable_description = MyBase.Columns("cable_description")
            Me.columncable_element = MyBase.Columns("cable_element")
            Me.columncable_armour = MyBase.Columns("cable_armour")
            Me.columncable_temp = MyBase.Columns("cable_temp")
            Me.columninstallation_description = MyBase.Columns("installation_description")
            Me.columnlength = MyBase.Columns("length")
            Me.columns1 = MyBase.Columns("s1")
            Me.columnPD_description = MyBase.Columns("PD_description")
            Me.columnIn_description = MyBase.Columns("In_description")
            Me.columnIn = MyBase.Columns("In")
            Me.columnPD_type = MyBase.Columns("PD_type")
            Me.columnIcu = MyBase.Columns("Icu")
            Me.columnIcs = MyBase.Columns("Ics")
            Me.columnPD_Earth_description = MyBase.Columns("PD_Earth_description")
            Me.columnCPC_installation = MyBase.Columns("CPC_installation")
            Me.columnCPC_total = MyBase.Columns("CPC_total")
            Me.columnCPC_conductor = MyBase.Columns("CPC_conductor")
            Me.columnCPC_armour = MyBase.Columns("CPC_armour")
            Me.columnib = MyBase.Columns("Ib")
            Me.columnib_l1 = MyBase.Columns("Ib_L1")
            Me.columnib_l2 = MyBase.Columns("Ib_L2")
            Me.columnib_l3 = MyBase.Columns("Ib_L3")
            Me.columniz = MyBase.Columns("Iz")
            Me.columnIt = MyBase.Columns("It")
            Me.columnz1 = MyBase.Columns("z1")
            Me.columnz2 = MyBase.Columns("z2")
            Me.columnzs = MyBase.Columns("zs")
            Me.columnKVA_L1 = MyBase.Columns("KVA_L1")
            Me.columnKVA_L2 = MyBase.Columns("KVA_L2")
            Me.columnKVA_L3 = MyBase.Columns("KVA_L3")
            Me.columnIb_N = MyBase.Columns("Ib_N")
            Me.columnKW_L1 = MyBase.Columns("KW_L1")
            Me.columnKW_L2 = MyBase.Columns("KW_L2")
            Me.columnKW_L3 = MyBase.Columns("KW_L3")
            Me.columnKVAr_L1 = MyBase.Columns("KVAr_L1")
            Me.columnKVAr_L2 = MyBase.Columns("KVAr_L2")
            Me.columnKVAr_L3 = MyBase.Columns("KVAr_L3")
            Me.columnVD_Cable_L1 = MyBase.Columns("VD_Cable_L1")
            Me.columnVD_FromSource_L1 = MyBase.Columns("VD_FromSource_L1")
            Me.columnEarthFault_Current = MyBase.Columns("EarthFault_Current")
            Me.columnEarthFault_Zs = MyBase.Columns("EarthFault_Zs")
            Me.columnEarthFault_DeviceMaxZs = MyBase.Columns("EarthFault_DeviceMaxZs")
            Me.columnEarthFault_time = MyBase.Columns("EarthFault_time")
            Me.columnEarthFault_minCPC = MyBase.Columns("EarthFault_minCPC")
            Me.columnShortFault_minCurrent = MyBase.Columns("ShortFault_minCurrent")
            Me.columnShortFault_maxCurrent = MyBase.Columns("ShortFault_maxCurrent")
            Me.columnShortFault_DeviceTime = MyBase.Columns("ShortFault_DeviceTime")
            Me.columnShortFault_MaxTime = MyBase.Columns("ShortFault_MaxTime")
            Me.columnShortFault_LetThrough = MyBase.Columns("ShortFault_LetThrough")
            Me.columnShortFault_K2S2 = MyBase.Columns("ShortFault_K2S2")
            Me.columnKVA_L1L2L3 = MyBase.Columns("KVA_L1L2L3")
            Me.columnKW_L1L2L3 = MyBase.Columns("KW_L1L2L3")
            Me.columnKVAr_L1L2L3 = MyBase.Columns("KVAr_L1L2L3")
            Me.columnIb_L1L2L3 = MyBase.Columns("Ib_L1L2L3")
            Me.columnVD_Cable_L2 = MyBase.Columns("VD_Cable_L2")
            Me.columnVD_Cable_L3 = MyBase.Columns("VD_Cable_L3")
            Me.columnVD_FromSource_L2 = MyBase.Columns("VD_FromSource_L2")
            Me.columnVD_FromSource_L3 = MyBase.Columns("VD_FromSource_L3")
            Me.columncable_table = MyBase.Columns("cable_table")
            Me.columnZe_earth = MyBase.Columns("Ze_earth")
            Me.columnZe_phase = MyBase.Columns("Ze_phase")
            Me.columninstallationSetting = MyBase.Columns("installationSetting")
            Me.columnzs_or_za = MyBase.Columns("zs_or_za")
            Me.columnmaxzs_or_maxza = MyBase.Columns("maxzs_or_maxza")
            Me.columntouchV = MyBase.Columns("TouchV")
            Me.columnmaxTouchV = MyBase.Columns("maxTouchV")
            Me.columnMotorEfficiency = MyBase.Columns("MotorEfficiency")
            Me.columncpcOther = MyBase.Columns("cpcOther")
            Me.columnct = MyBase.Columns("ct")
            Me.columncd = MyBase.Columns("cd")
            Me.columnPFCComments = MyBase.Columns("PFCComments")
            Me.columnmaxFaultAtStart = MyBase.Columns("maxFaultAtStart")
            Me.columnCPDLetThroughOrTime = MyBase.Columns("CPDLetThroughOrTime")
            Me.columnCableWithStandOrDuration = MyBase.Columns("CableWithStandOrDuration")
            Me.columnZe_or_Ra_Label = MyBase.Columns("Ze_or_Ra_Label")
            Me.columnIef_or_Ia_Label = MyBase.Columns("Ief_or_Ia_Label")
            Me.columnChecks = MyBase.Columns("Checks")
            Me.columnmax_voltdrop = MyBase.Columns("max_voltdrop")
            Me.columnerror = MyBase.Columns("error")
            Me.columnCorectionFactors = MyBase.Columns("CorectionFactors")
            Me.columnharmonics_L1 = MyBase.Columns("harmonics_L1")
            Me.columnharmonics_L2 = MyBase.Columns("harmonics_L2")
            Me.columnharmonics_L3 = MyBase.Columns("harmonics_L3")
            Me.columndf_L1 = MyBase.Columns("df_L1")
            Me.columndf_L2 = MyBase.Columns("df_L2")
            Me.columndf_L3 = MyBase.Columns("df_L3")
            Me.columnSpare_percentage = MyBase.Columns("Spare_percentage")
            Me.columnvd_source_L1 = MyBase.Columns("vd_source_L1")
            Me.columnvd_source_L2 = MyBase.Columns("vd_source_L2")
            Me.columnvd_source_L3 = MyBase.Columns("vd_source_L3")
            Me.columnelement_name = MyBase.Columns("element_name")
            Me._columncpc_installation = MyBase.Columns("cpc_installation")
            Me.columnlimited_fault_note = MyBase.Columns("limited_fault_note")
            Me.columncable_id = MyBase.Columns("cable_id")
            Me.columncable_class = MyBase.Columns("cable_class")
            Me.columndevice_icu_ics = MyBase.Columns("device_icu_ics")
            Me.columnmA = MyBase.Columns("mA")
            Me.columnremarks = MyBase.Columns("remarks")
            Me.columnmaxVD_Supply = MyBase.Columns("maxVD_Supply")
            Me.columnmaxVD_Circuit = MyBase.Columns("maxVD_Circuit")
            Me.columnmaxVD_Total = MyBase.Columns("maxVD_Total")
            Me.columnmaxVD_Limit = MyBase.Columns("maxVD_Limit")
            Me.columncalc_version = MyBase.Columns("calc_version")
            Me.columncalc_color = MyBase.Columns("calc_color")
            Me.columnVDVolts = MyBase.Columns("VDVolts")
            Me.columnconductors = MyBase.Columns("conductors")
            Me.columndevice_rating = MyBase.Columns("device_rating")
        End Sub
        
    End Class
    
End Class
