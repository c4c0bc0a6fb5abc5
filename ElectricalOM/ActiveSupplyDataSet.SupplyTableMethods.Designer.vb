Option Strict Off
Option Explicit On

Partial Public Class ActiveSupplyDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class supplyDataTable
        Inherits Global.System.Data.TypedTableBase(Of supplyRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddsupplyRow( _
                    ByVal description As String,  _
                    ByVal description_label As String,  _
                    ByVal title1_label As String,  _
                    ByVal supply_method As String,  _
                    ByVal supply_method_label As String,  _
                    ByVal phase_voltage As String,  _
                    ByVal phase_voltage_label As String,  _
                    ByVal earthing_system As String,  _
                    ByVal earthing_system_label As String,  _
                    ByVal fault_current_3ph_label As String,  _
                    ByVal fault_current_1ph_label As String,  _
                    ByVal Isc3ph As String,  _
                    ByVal Ze3ph As String,  _
                    ByVal pf3ph As String,  _
                    ByVal Isc1ph As String,  _
                    ByVal Ze1ph As String,  _
                    ByVal pf1ph As String,  _
                    ByVal Ief As String,  _
                    ByVal Ze As String,  _
                    ByVal Re As String,  _
                    ByVal earthing_conductor_Z_CSA As String,  _
                    ByVal earth_fault_label As String,  _
                    ByVal earthing_conductor_Z_CSA_label As String,  _
                    ByVal Re_label As String,  _
                    ByVal earth_fault_settings_label As String,  _
                    ByVal voltage_drop_limit_label As String,  _
                    ByVal voltage_drop_limit As String,  _
                    ByVal premises_label As String,  _
                    ByVal premises As String,  _
                    ByVal pd_suppler_label As String,  _
                    ByVal pd_supplier As String,  _
                    ByVal main_pd_label As String,  _
                    ByVal main_pd As String,  _
                    ByVal ib_l1 As String,  _
                    ByVal ib_l2 As String,  _
                    ByVal ib_l3 As String,  _
                    ByVal phase_label As String,  _
                    ByVal ib_l1_df As String,  _
                    ByVal ib_l2_df As String,  _
                    ByVal ib_l3_df As String,  _
                    ByVal ib_l1_sp As String,  _
                    ByVal ib_l2_sp As String,  _
                    ByVal ib_l3_sp As String,  _
                    ByVal kva_l1_sp As String,  _
                    ByVal kva_l2_sp As String,  _
                    ByVal kva_l3_sp As String,  _
                    ByVal kw_l1_sp As String,  _
                    ByVal kw_l2_sp As String,  _
                    ByVal kw_l3_sp As String,  _
                    ByVal kvar_l1_sp As String,  _
                    ByVal kvar_l2_sp As String,  _
                    ByVal kvar_l3_sp As String,  _
                    ByVal pf_l1_sp As String,  _
                    ByVal pf_l2_sp As String,  _
                    ByVal pf_l3_sp As String,  _
                    ByVal spare_per As String,  _
                    ByVal main_cable As String,  _
                    ByVal connected_load_label As String,  _
                    ByVal diversified_load_label As String,  _
                    ByVal spare_load_label As String,  _
                    ByVal main_cable_label As String,  _
                    ByVal ib_label As String,  _
                    ByVal absorbed_power_label As String,  _
                    ByVal ib_n As String,  _
                    ByVal ib_n_df As String,  _
                    ByVal ib_n_sp As String,  _
                    ByVal kva_total As String,  _
                    ByVal kw_total As String,  _
                    ByVal kvar_total As String,  _
                    ByVal total_label As String,  _
                    ByVal spare_per_label As String,  _
                    ByVal spare_per_L1 As String,  _
                    ByVal spare_per_L2 As String,  _
                    ByVal spare_per_L3 As String,  _
                    ByVal L1_TXT As String,  _
                    ByVal L2_TXT As String,  _
                    ByVal L3_TXT As String,  _
                    ByVal N_TXT As String,  _
                    ByVal cmin As String,  _
                    ByVal cmax As String,  _
                    ByVal isc_max As String,  _
                    ByVal isc_min As String,  _
                    ByVal main_bonding As String,  _
                    ByVal main_bonding_label As String,  _
                    ByVal pf_total As String,  _
                    ByVal notes_for_earthing As String,  _
                    ByVal MinMax_Fault_label As String,  _
                    ByVal pfef As String,  _
                    ByVal tails As String) As supplyRow
            Dim rowsupplyRow As supplyRow = CType(Me.NewRow,supplyRow)
            Dim columnValuesArray() As Object = New Object() {description, description_label, title1_label, supply_method, supply_method_label, phase_voltage, phase_voltage_label, earthing_system, earthing_system_label, fault_current_3ph_label, fault_current_1ph_label, Isc3ph, Ze3ph, pf3ph, Isc1ph, Ze1ph, pf1ph, Ief, Ze, Re, earthing_conductor_Z_CSA, earth_fault_label, earthing_conductor_Z_CSA_label, Re_label, earth_fault_settings_label, voltage_drop_limit_label, voltage_drop_limit, premises_label, premises, pd_suppler_label, pd_supplier, main_pd_label, main_pd, ib_l1, ib_l2, ib_l3, phase_label, ib_l1_df, ib_l2_df, ib_l3_df, ib_l1_sp, ib_l2_sp, ib_l3_sp, kva_l1_sp, kva_l2_sp, kva_l3_sp, kw_l1_sp, kw_l2_sp, kw_l3_sp, kvar_l1_sp, kvar_l2_sp, kvar_l3_sp, pf_l1_sp, pf_l2_sp, pf_l3_sp, spare_per, main_cable, connected_load_label, diversified_load_label, spare_load_label, main_cable_label, ib_label, absorbed_power_label, ib_n, ib_n_df, ib_n_sp, kva_total, kw_total, kvar_total, total_label, spare_per_label, spare_per_L1, spare_per_L2, spare_per_L3, L1_TXT, L2_TXT, L3_TXT, N_TXT, cmin, cmax, isc_max, isc_min, main_bonding, main_bonding_label, pf_total, notes_for_earthing, MinMax_Fault_label, pfef, tails}
            rowsupplyRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowsupplyRow)
            Return rowsupplyRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As supplyDataTable = CType(MyBase.Clone,supplyDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New supplyDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columndescription = MyBase.Columns("description")
            Me.columndescription_label = MyBase.Columns("description_label")
            Me.columntitle1_label = MyBase.Columns("title1_label")
            Me.columnsupply_method = MyBase.Columns("supply_method")
            Me.columnsupply_method_label = MyBase.Columns("supply_method_label")
            Me.columnphase_voltage = MyBase.Columns("phase_voltage")
            Me.columnphase_voltage_label = MyBase.Columns("phase_voltage_label")
            Me.columnearthing_system = MyBase.Columns("earthing_system")
            Me.columnearthing_system_label = MyBase.Columns("earthing_system_label")
            Me.columnfault_current_3ph_label = MyBase.Columns("fault_current_3ph_label")
            Me.columnfault_current_1ph_label = MyBase.Columns("fault_current_1ph_label")
            Me.columnIsc3ph = MyBase.Columns("Isc3ph")
            Me.columnZe3ph = MyBase.Columns("Ze3ph")
            Me.columnpf3ph = MyBase.Columns("pf3ph")
            Me.columnIsc1ph = MyBase.Columns("Isc1ph")
            Me.columnZe1ph = MyBase.Columns("Ze1ph")
            Me.columnpf1ph = MyBase.Columns("pf1ph")
            Me.columnIef = MyBase.Columns("Ief")
            Me.columnZe = MyBase.Columns("Ze")
            Me.columnRe = MyBase.Columns("Re")
            Me.columnearthing_conductor_Z_CSA = MyBase.Columns("earthing_conductor_Z_CSA")
            Me.columnearth_fault_label = MyBase.Columns("earth_fault_label")
            Me.columnearthing_conductor_Z_CSA_label = MyBase.Columns("earthing_conductor_Z_CSA_label")
            Me.columnRe_label = MyBase.Columns("Re_label")
            Me.columnearth_fault_settings_label = MyBase.Columns("earth_fault_settings_label")
            Me.columnvoltage_drop_limit_label = MyBase.Columns("voltage_drop_limit_label")
            Me.columnvoltage_drop_limit = MyBase.Columns("voltage_drop_limit")
            Me.columnpremises_label = MyBase.Columns("premises_label")
            Me.columnpremises = MyBase.Columns("premises")
            Me.columnpd_suppler_label = MyBase.Columns("pd_suppler_label")
            Me.columnpd_supplier = MyBase.Columns("pd_supplier")
            Me.columnmain_pd_label = MyBase.Columns("main_pd_label")
            Me.columnmain_pd = MyBase.Columns("main_pd")
            Me.columnib_l1 = MyBase.Columns("ib_l1")
            Me.columnib_l2 = MyBase.Columns("ib_l2")
            Me.columnib_l3 = MyBase.Columns("ib_l3")
            Me.columnphase_label = MyBase.Columns("phase_label")
            Me.columnib_l1_df = MyBase.Columns("ib_l1_df")
            Me.columnib_l2_df = MyBase.Columns("ib_l2_df")
            Me.columnib_l3_df = MyBase.Columns("ib_l3_df")
            Me.columnib_l1_sp = MyBase.Columns("ib_l1_sp")
            Me.columnib_l2_sp = MyBase.Columns("ib_l2_sp")
            Me.columnib_l3_sp = MyBase.Columns("ib_l3_sp")
            Me.columnkva_l1_sp = MyBase.Columns("kva_l1_sp")
            Me.columnkva_l2_sp = MyBase.Columns("kva_l2_sp")
            Me.columnkva_l3_sp = MyBase.Columns("kva_l3_sp")
            Me.columnkw_l1_sp = MyBase.Columns("kw_l1_sp")
            Me.columnkw_l2_sp = MyBase.Columns("kw_l2_sp")
            Me.columnkw_l3_sp = MyBase.Columns("kw_l3_sp")
            Me.columnkvar_l1_sp = MyBase.Columns("kvar_l1_sp")
            Me.columnkvar_l2_sp = MyBase.Columns("kvar_l2_sp")
            Me.columnkvar_l3_sp = MyBase.Columns("kvar_l3_sp")
            Me.columnpf_l1_sp = MyBase.Columns("pf_l1_sp")
            Me.columnpf_l2_sp = MyBase.Columns("pf_l2_sp")
            Me.columnpf_l3_sp = MyBase.Columns("pf_l3_sp")
            Me.columnspare_per = MyBase.Columns("spare_per")
            Me.columnmain_cable = MyBase.Columns("main_cable")
            Me.columnconnected_load_label = MyBase.Columns("connected_load_label")
            Me.columndiversified_load_label = MyBase.Columns("diversified_load_label")
            Me.columnspare_load_label = MyBase.Columns("spare_load_label")
            Me.columnmain_cable_label = MyBase.Columns("main_cable_label")
            Me.columnib_label = MyBase.Columns("ib_label")
            Me.columnabsorbed_power_label = MyBase.Columns("absorbed_power_label")
            Me.columnib_n = MyBase.Columns("ib_n")
            Me.columnib_n_df = MyBase.Columns("ib_n_df")
            Me.columnib_n_sp = MyBase.Columns("ib_n_sp")
            Me.columnkva_total = MyBase.Columns("kva_total")
            Me.columnkw_total = MyBase.Columns("kw_total")
            Me.columnkvar_total = MyBase.Columns("kvar_total")
            Me.columntotal_label = MyBase.Columns("total_label")
            Me.columnspare_per_label = MyBase.Columns("spare_per_label")
            Me.columnspare_per_L1 = MyBase.Columns("spare_per_L1")
            Me.columnspare_per_L2 = MyBase.Columns("spare_per_L2")
            Me.columnspare_per_L3 = MyBase.Columns("spare_per_L3")
            Me.columnL1_TXT = MyBase.Columns("L1_TXT")
            Me.columnL2_TXT = MyBase.Columns("L2_TXT")
            Me.columnL3_TXT = MyBase.Columns("L3_TXT")
            Me.columnN_TXT = MyBase.Columns("N_TXT")
            Me.columncmin = MyBase.Columns("cmin")
            Me.columncmax = MyBase.Columns("cmax")
            Me.columnisc_max = MyBase.Columns("isc_max")
            Me.columnisc_min = MyBase.Columns("isc_min")
            Me.columnmain_bonding = MyBase.Columns("main_bonding")
            Me.columnmain_bonding_label = MyBase.Columns("main_bonding_label")
            Me.columnpf_total = MyBase.Columns("pf_total")
            Me.columnnotes_for_earthing = MyBase.Columns("notes_for_earthing")
            Me.columnMinMax_Fault_label = MyBase.Columns("MinMax_Fault_label")
            Me.columnpfef = MyBase.Columns("pfef")
            Me.columntails = MyBase.Columns("tails")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columndescription = New Global.System.Data.DataColumn("description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndescription)
            Me.columndescription_label = New Global.System.Data.DataColumn("description_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndescription_label)
            Me.columntitle1_label = New Global.System.Data.DataColumn("title1_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntitle1_label)
            Me.columnsupply_method = New Global.System.Data.DataColumn("supply_method", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsupply_method)
            Me.columnsupply_method_label = New Global.System.Data.DataColumn("supply_method_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsupply_method_label)
            Me.columnphase_voltage = New Global.System.Data.DataColumn("phase_voltage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnphase_voltage)
            Me.columnphase_voltage_label = New Global.System.Data.DataColumn("phase_voltage_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnphase_voltage_label)
            Me.columnearthing_system = New Global.System.Data.DataColumn("earthing_system", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnearthing_system)
            Me.columnearthing_system_label = New Global.System.Data.DataColumn("earthing_system_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnearthing_system_label)
            Me.columnfault_current_3ph_label = New Global.System.Data.DataColumn("fault_current_3ph_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfault_current_3ph_label)
            Me.columnfault_current_1ph_label = New Global.System.Data.DataColumn("fault_current_1ph_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfault_current_1ph_label)
            Me.columnIsc3ph = New Global.System.Data.DataColumn("Isc3ph", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsc3ph)
            Me.columnZe3ph = New Global.System.Data.DataColumn("Ze3ph", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZe3ph)
            Me.columnpf3ph = New Global.System.Data.DataColumn("pf3ph", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpf3ph)
            Me.columnIsc1ph = New Global.System.Data.DataColumn("Isc1ph", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsc1ph)
            Me.columnZe1ph = New Global.System.Data.DataColumn("Ze1ph", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZe1ph)
            Me.columnpf1ph = New Global.System.Data.DataColumn("pf1ph", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpf1ph)
            Me.columnIef = New Global.System.Data.DataColumn("Ief", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIef)
            Me.columnZe = New Global.System.Data.DataColumn("Ze", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZe)
            Me.columnRe = New Global.System.Data.DataColumn("Re", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRe)
            Me.columnearthing_conductor_Z_CSA = New Global.System.Data.DataColumn("earthing_conductor_Z_CSA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnearthing_conductor_Z_CSA)
            Me.columnearth_fault_label = New Global.System.Data.DataColumn("earth_fault_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnearth_fault_label)
            Me.columnearthing_conductor_Z_CSA_label = New Global.System.Data.DataColumn("earthing_conductor_Z_CSA_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnearthing_conductor_Z_CSA_label)
            Me.columnRe_label = New Global.System.Data.DataColumn("Re_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRe_label)
            Me.columnearth_fault_settings_label = New Global.System.Data.DataColumn("earth_fault_settings_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnearth_fault_settings_label)
            Me.columnvoltage_drop_limit_label = New Global.System.Data.DataColumn("voltage_drop_limit_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvoltage_drop_limit_label)
            Me.columnvoltage_drop_limit = New Global.System.Data.DataColumn("voltage_drop_limit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvoltage_drop_limit)
            Me.columnpremises_label = New Global.System.Data.DataColumn("premises_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpremises_label)
            Me.columnpremises = New Global.System.Data.DataColumn("premises", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpremises)
            Me.columnpd_suppler_label = New Global.System.Data.DataColumn("pd_suppler_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpd_suppler_label)
            Me.columnpd_supplier = New Global.System.Data.DataColumn("pd_supplier", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpd_supplier)
            Me.columnmain_pd_label = New Global.System.Data.DataColumn("main_pd_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmain_pd_label)
            Me.columnmain_pd = New Global.System.Data.DataColumn("main_pd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmain_pd)
            Me.columnib_l1 = New Global.System.Data.DataColumn("ib_l1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_l1)
            Me.columnib_l2 = New Global.System.Data.DataColumn("ib_l2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_l2)
            Me.columnib_l3 = New Global.System.Data.DataColumn("ib_l3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_l3)
            Me.columnphase_label = New Global.System.Data.DataColumn("phase_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnphase_label)
            Me.columnib_l1_df = New Global.System.Data.DataColumn("ib_l1_df", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_l1_df)
            Me.columnib_l2_df = New Global.System.Data.DataColumn("ib_l2_df", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_l2_df)
            Me.columnib_l3_df = New Global.System.Data.DataColumn("ib_l3_df", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_l3_df)
            Me.columnib_l1_sp = New Global.System.Data.DataColumn("ib_l1_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_l1_sp)
            Me.columnib_l2_sp = New Global.System.Data.DataColumn("ib_l2_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_l2_sp)
            Me.columnib_l3_sp = New Global.System.Data.DataColumn("ib_l3_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_l3_sp)
            Me.columnkva_l1_sp = New Global.System.Data.DataColumn("kva_l1_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkva_l1_sp)
            Me.columnkva_l2_sp = New Global.System.Data.DataColumn("kva_l2_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkva_l2_sp)
            Me.columnkva_l3_sp = New Global.System.Data.DataColumn("kva_l3_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkva_l3_sp)
            Me.columnkw_l1_sp = New Global.System.Data.DataColumn("kw_l1_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkw_l1_sp)
            Me.columnkw_l2_sp = New Global.System.Data.DataColumn("kw_l2_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkw_l2_sp)
            Me.columnkw_l3_sp = New Global.System.Data.DataColumn("kw_l3_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkw_l3_sp)
            Me.columnkvar_l1_sp = New Global.System.Data.DataColumn("kvar_l1_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkvar_l1_sp)
            Me.columnkvar_l2_sp = New Global.System.Data.DataColumn("kvar_l2_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkvar_l2_sp)
            Me.columnkvar_l3_sp = New Global.System.Data.DataColumn("kvar_l3_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkvar_l3_sp)
            Me.columnpf_l1_sp = New Global.System.Data.DataColumn("pf_l1_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpf_l1_sp)
            Me.columnpf_l2_sp = New Global.System.Data.DataColumn("pf_l2_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpf_l2_sp)
            Me.columnpf_l3_sp = New Global.System.Data.DataColumn("pf_l3_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpf_l3_sp)
            Me.columnspare_per = New Global.System.Data.DataColumn("spare_per", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspare_per)
            Me.columnmain_cable = New Global.System.Data.DataColumn("main_cable", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmain_cable)
            Me.columnconnected_load_label = New Global.System.Data.DataColumn("connected_load_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnconnected_load_label)
            Me.columndiversified_load_label = New Global.System.Data.DataColumn("diversified_load_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndiversified_load_label)
            Me.columnspare_load_label = New Global.System.Data.DataColumn("spare_load_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspare_load_label)
            Me.columnmain_cable_label = New Global.System.Data.DataColumn("main_cable_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmain_cable_label)
            Me.columnib_label = New Global.System.Data.DataColumn("ib_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_label)
            Me.columnabsorbed_power_label = New Global.System.Data.DataColumn("absorbed_power_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnabsorbed_power_label)
            Me.columnib_n = New Global.System.Data.DataColumn("ib_n", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_n)
            Me.columnib_n_df = New Global.System.Data.DataColumn("ib_n_df", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_n_df)
            Me.columnib_n_sp = New Global.System.Data.DataColumn("ib_n_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_n_sp)
            Me.columnkva_total = New Global.System.Data.DataColumn("kva_total", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkva_total)
            Me.columnkw_total = New Global.System.Data.DataColumn("kw_total", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkw_total)
            Me.columnkvar_total = New Global.System.Data.DataColumn("kvar_total", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkvar_total)
            Me.columntotal_label = New Global.System.Data.DataColumn("total_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntotal_label)
            Me.columnspare_per_label = New Global.System.Data.DataColumn("spare_per_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspare_per_label)
            Me.columnspare_per_L1 = New Global.System.Data.DataColumn("spare_per_L1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspare_per_L1)
            Me.columnspare_per_L2 = New Global.System.Data.DataColumn("spare_per_L2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspare_per_L2)
            Me.columnspare_per_L3 = New Global.System.Data.DataColumn("spare_per_L3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspare_per_L3)
            Me.columnL1_TXT = New Global.System.Data.DataColumn("L1_TXT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL1_TXT)
            Me.columnL2_TXT = New Global.System.Data.DataColumn("L2_TXT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL2_TXT)
            Me.columnL3_TXT = New Global.System.Data.DataColumn("L3_TXT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL3_TXT)
            Me.columnN_TXT = New Global.System.Data.DataColumn("N_TXT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnN_TXT)
            Me.columncmin = New Global.System.Data.DataColumn("cmin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncmin)
            Me.columncmax = New Global.System.Data.DataColumn("cmax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncmax)
            Me.columnisc_max = New Global.System.Data.DataColumn("isc_max", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnisc_max)
            Me.columnisc_min = New Global.System.Data.DataColumn("isc_min", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnisc_min)
            Me.columnmain_bonding = New Global.System.Data.DataColumn("main_bonding", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmain_bonding)
            Me.columnmain_bonding_label = New Global.System.Data.DataColumn("main_bonding_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmain_bonding_label)
            Me.columnpf_total = New Global.System.Data.DataColumn("pf_total", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpf_total)
            Me.columnnotes_for_earthing = New Global.System.Data.DataColumn("notes_for_earthing", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnotes_for_earthing)
            Me.columnMinMax_Fault_label = New Global.System.Data.DataColumn("MinMax_Fault_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMinMax_Fault_label)
            Me.columnpfef = New Global.System.Data.DataColumn("pfef", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpfef)
            Me.columntails = New Global.System.Data.DataColumn("tails", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntails)
            Me.columntails.DefaultValue = CType("",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewsupplyRow() As supplyRow
            Return CType(Me.NewRow,supplyRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New supplyRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(supplyRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent supplyRowChanged(Me, New supplyRowChangeEvent(CType(e.Row,supplyRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent supplyRowChanging(Me, New supplyRowChangeEvent(CType(e.Row,supplyRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent supplyRowDeleted(Me, New supplyRowChangeEvent(CType(e.Row,supplyRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent supplyRowDeleting(Me, New supplyRowChangeEvent(CType(e.Row,supplyRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemovesupplyRow(ByVal row As supplyRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
