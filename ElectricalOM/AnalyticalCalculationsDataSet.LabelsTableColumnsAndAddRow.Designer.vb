Option Strict Off
Option Explicit On

Partial Public Class AnalyticalCalculationsDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class LabelsDataTable
        Inherits Global.System.Data.TypedTableBase(Of LabelsRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property maxFaultAtStartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxFaultAtStart
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CPDLetThroughOrTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCPDLetThroughOrTime
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CableWithStandOrDurationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCableWithStandOrDuration
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Ze_or_Ra_LabelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZe_or_Ra_Label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Ief_or_Ia_LabelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIef_or_Ia_Label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ChecksColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChecks
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property max_voltdropColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmax_voltdrop
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property errorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnerror
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property calcs_per_phaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalcs_per_phase
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property data_titleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndata_title
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property calcs_titleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncalcs_title
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property harmonicsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnharmonics
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Spare_percentageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpare_percentage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property vd_sourceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvd_source
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Currents_LabelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrents_Label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Z_LabelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZ_Label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property EarthFault_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEarthFault_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PhaseFault_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPhaseFault_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property voltagedrop_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvoltagedrop_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property load_factors_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnload_factors_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Report_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReport_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Project_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProject_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property License_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLicense_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property File_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFile_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property element_keyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnelement_key
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property cpc_settingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncpc_setting
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property L1_TXTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnL1_TXT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property L2_TXTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnL2_TXT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property L3_TXTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnL3_TXT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property N_TXTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnN_TXT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property overcurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnovercurrent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property remarksColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnremarks
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property conductorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnconductors
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property VD_L1_TXTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVD_L1_TXT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property VD_L2_TXTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVD_L2_TXT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property VD_L3_TXTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVD_L3_TXT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As LabelsRow
            Get
                Return CType(Me.Rows(index),LabelsRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddLabelsRow(ByVal row As LabelsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddLabelsRow(ByVal description As String, ByVal source As String, ByVal phase As String, ByVal kind_description As String, ByVal num As String, ByVal watts As String, ByVal amps As String, ByVal pf As String, ByVal df As String, ByVal cable_description As String, ByVal cable_element As String, ByVal cable_armour As String, ByVal cable_temp As String, ByVal installation_description As String, ByVal length As String, ByVal s1 As String, ByVal CorectionFactors As String, ByVal PD_description As String, ByVal In_description As String, ByVal _In As String, ByVal PD_type As String, ByVal Icu As String, ByVal Ics As String, ByVal PD_Earth_description As String, ByVal CPC_installation As String, ByVal CPC_total As String, ByVal CPC_conductor As String, ByVal CPC_armour As String, ByVal Ib As String, ByVal Iz As String, ByVal It As String, ByVal z1 As String, ByVal z2 As String, ByVal zs As String, ByVal EarthFault_Current As String, ByVal EarthFault_Zs As String, ByVal EarthFault_DeviceMaxZs As String, ByVal EarthFault_time As String, ByVal EarthFault_minCPC As String, ByVal ShortFault_minCurrent As String, ByVal ShortFault_maxCurrent As String, ByVal ShortFault_DeviceTime As String, ByVal ShortFault_MaxTime As String, ByVal ShortFault_LetThrough As String, ByVal ShortFault_K2S2 As String, ByVal KVA_L1L2L3 As String, ByVal KW_L1L2L3 As String, ByVal KVAr_L1L2L3 As String, ByVal Ib_L1L2L3 As String, ByVal VD_Cable As String, ByVal VD_FromSource As String, ByVal cable_table As String, ByVal Ze_earth As String, ByVal Ze_phase As String, ByVal installationSetting As String, ByVal zs_or_za As String, ByVal maxzs_or_maxza As String, ByVal TouchV As String, ByVal maxTouchV As String, ByVal Ci_Cc_label As String, ByVal MotorEfficiency As String, ByVal cpcOther As String, ByVal ct As String, ByVal cd As String, ByVal PFCComments As String, ByVal maxFaultAtStart As String, ByVal CPDLetThroughOrTime As String, ByVal CableWithStandOrDuration As String, ByVal Ze_or_Ra_Label As String, ByVal Ief_or_Ia_Label As String, ByVal Checks As String, ByVal max_voltdrop As String, ByVal _error As String, ByVal calcs_per_phase As String, ByVal data_title As String, ByVal calcs_title As String, ByVal harmonics As String, ByVal Spare_percentage As String, ByVal vd_source As String, ByVal Currents_Label As String, ByVal Z_Label As String, ByVal EarthFault_label As String, ByVal PhaseFault_label As String, ByVal voltagedrop_label As String, ByVal load_factors_label As String, ByVal Report_label As String, ByVal Project_label As String, ByVal License_label As String, ByVal File_label As String, ByVal parentELEMENTRowByELEMENT_Labels As ELEMENTRow, ByVal cpc_setting As String, ByVal L1_TXT As String, ByVal L2_TXT As String, ByVal L3_TXT As String, ByVal N_TXT As String, ByVal overcurrent As String, ByVal remarks As String, ByVal conductors As String, ByVal VD_L1_TXT As String, ByVal VD_L2_TXT As String, ByVal VD_L3_TXT As String) As LabelsRow
            Dim rowLabelsRow As LabelsRow = CType(Me.NewRow,LabelsRow)
            Dim columnValuesArray() As Object = New Object() {description, source, phase, kind_description, num, watts, amps, pf, df, cable_description, cable_element, cable_armour, cable_temp, installation_description, length, s1, CorectionFactors, PD_description, In_description, _In, PD_type, Icu, Ics, PD_Earth_description, CPC_installation, CPC_total, CPC_conductor, CPC_armour, Ib, Iz, It, z1, z2, zs, EarthFault_Current, EarthFault_Zs, EarthFault_DeviceMaxZs, EarthFault_time, EarthFault_minCPC, ShortFault_minCurrent, ShortFault_maxCurrent, ShortFault_DeviceTime, ShortFault_MaxTime, ShortFault_LetThrough, ShortFault_K2S2, KVA_L1L2L3, KW_L1L2L3, KVAr_L1L2L3, Ib_L1L2L3, VD_Cable, VD_FromSource, cable_table, Ze_earth, Ze_phase, installationSetting, zs_or_za, maxzs_or_maxza, TouchV, maxTouchV, Ci_Cc_label, MotorEfficiency, cpcOther, ct, cd, PFCComments, maxFaultAtStart, CPDLetThroughOrTime, CableWithStandOrDuration, Ze_or_Ra_Label, Ief_or_Ia_Label, Checks, max_voltdrop, _error, calcs_per_phase, data_title, calcs_title, harmonics, Spare_percentage, vd_source, Currents_Label, Z_Label, EarthFault_label, PhaseFault_label, voltagedrop_label, load_factors_label, Report_label, Project_label, License_label, File_label, Nothing, cpc_setting, L1_TXT, L2_TXT, L3_TXT, N_TXT, overcurrent, remarks, conductors, VD_L1_TXT, VD_L2_TXT, VD_L3_TXT}
            If (Not (parentELEMENTRowByELEMENT_Labels) Is Nothing) Then
                columnValuesArray(89) = parentELEMENTRowByELEMENT_Labels(102)
            End If
            rowLabelsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowLabelsRow)
            Return rowLabelsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByelement_key(ByVal element_key As String) As LabelsRow
            Return CType(Me.Rows.Find(New Object() {element_key}),LabelsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As LabelsDataTable = CType(MyBase.Clone,LabelsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New LabelsDataTable()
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
            Me.columnpf = MyBase.Columns("pf")
            Me.columndf = MyBase.Columns("df")
            Me.columncable_description = MyBase.Columns("cable_description")
            Me.columncable_element = MyBase.Columns("cable_element")
            Me.columncable_armour = MyBase.Columns("cable_armour")
            Me.columncable_temp = MyBase.Columns("cable_temp")
            Me.columninstallation_description = MyBase.Columns("installation_description")
            Me.columnlength = MyBase.Columns("length")
            Me.columns1 = MyBase.Columns("s1")
            Me.columnCorectionFactors = MyBase.Columns("CorectionFactors")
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
            Me.columnIb = MyBase.Columns("Ib")
            Me.columnIz = MyBase.Columns("Iz")
            Me.columnIt = MyBase.Columns("It")
            Me.columnz1 = MyBase.Columns("z1")
            Me.columnz2 = MyBase.Columns("z2")
            Me.columnzs = MyBase.Columns("zs")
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
            Me.columnVD_Cable = MyBase.Columns("VD_Cable")
            Me.columnVD_FromSource = MyBase.Columns("VD_FromSource")
            Me.columncable_table = MyBase.Columns("cable_table")
            Me.columnZe_earth = MyBase.Columns("Ze_earth")
            Me.columnZe_phase = MyBase.Columns("Ze_phase")
            Me.columninstallationSetting = MyBase.Columns("installationSetting")
            Me.columnzs_or_za = MyBase.Columns("zs_or_za")
            Me.columnmaxzs_or_maxza = MyBase.Columns("maxzs_or_maxza")
            Me.columnTouchV = MyBase.Columns("TouchV")
            Me.columnmaxTouchV = MyBase.Columns("maxTouchV")
            Me.columnCi_Cc_label = MyBase.Columns("Ci_Cc_label")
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
            Me.columncalcs_per_phase = MyBase.Columns("calcs_per_phase")
            Me.columndata_title = MyBase.Columns("data_title")
            Me.columncalcs_title = MyBase.Columns("calcs_title")
            Me.columnharmonics = MyBase.Columns("harmonics")
            Me.columnSpare_percentage = MyBase.Columns("Spare_percentage")
            Me.columnvd_source = MyBase.Columns("vd_source")
            Me.columnCurrents_Label = MyBase.Columns("Currents_Label")
            Me.columnZ_Label = MyBase.Columns("Z_Label")
            Me.columnEarthFault_label = MyBase.Columns("EarthFault_label")
            Me.columnPhaseFault_label = MyBase.Columns("PhaseFault_label")
            Me.columnvoltagedrop_label = MyBase.Columns("voltagedrop_label")
            Me.columnload_factors_label = MyBase.Columns("load_factors_label")
            Me.columnReport_label = MyBase.Columns("Report_label")
            Me.columnProject_label = MyBase.Columns("Project_label")
            Me.columnLicense_label = MyBase.Columns("License_label")
            Me.columnFile_label = MyBase.Columns("File_label")
            Me.columnelement_key = MyBase.Columns("element_key")
            Me.columncpc_setting = MyBase.Columns("cpc_setting")
            Me.columnL1_TXT = MyBase.Columns("L1_TXT")
            Me.columnL2_TXT = MyBase.Columns("L2_TXT")
            Me.columnL3_TXT = MyBase.Columns("L3_TXT")
            Me.columnN_TXT = MyBase.Columns("N_TXT")
            Me.columnovercurrent = MyBase.Columns("overcurrent")
            Me.columnremarks = MyBase.Columns("remarks")
            Me.columnconductors = MyBase.Columns("conductors")
            Me.columnVD_L1_TXT = MyBase.Columns("VD_L1_TXT")
            Me.columnVD_L2_TXT = MyBase.Columns("VD_L2_TXT")
            Me.columnVD_L3_TXT = MyBase.Columns("VD_L3_TXT")
        End Sub
        
    End Class
    
End Class
