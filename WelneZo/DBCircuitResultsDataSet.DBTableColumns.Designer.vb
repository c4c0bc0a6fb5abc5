Partial Public Class DBCircuitResultsDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DBDataTable
        Inherits Global.System.Data.TypedTableBase(Of DBRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Instrument_continuityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInstrument_continuity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Instrument_insulation_resistanceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInstrument_insulation_resistance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Instrument_earth_fault_loop_impedanceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInstrument_earth_fault_loop_impedance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Instrument_rcdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInstrument_rcd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Instrument_earth_electrode_resistanceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInstrument_earth_electrode_resistance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property tested_by_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntested_by_name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property tested_by_signatureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntested_by_signature
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property tested_by_dateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntested_by_date
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property referenceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnreference
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property versionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnversion
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property polarity_confirmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpolarity_confirm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property phase_seq_confirmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnphase_seq_confirm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property zsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnzs
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property VoltageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVoltage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property phaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnphase
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property OCPD_BSENColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOCPD_BSEN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property OCPD_RatingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOCPD_Rating
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RCD_BSENColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRCD_BSEN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RCD_mAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRCD_mA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RCD_PolesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRCD_Poles
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RCD_IDNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRCD_IDN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RCD_5IDNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRCD_5IDN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Instrument_MultiFunctionalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInstrument_MultiFunctional
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property tested_by_positionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntested_by_position
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SupplyFromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSupplyFrom
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property OtherWireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherWire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property MaxZsPerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaxZsPer
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property TopLogoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTopLogo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property TopLogoSchemeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTopLogoScheme
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CompanyDetailsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyDetails
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property prefixColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnprefix
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SPD_DetailsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSPD_Details
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SPD_StatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSPD_Status
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DBimage1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDBimage1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DBimage2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDBimage2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(False)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As DBRow
            Get
                Return CType(Me.Rows(index),DBRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DBRowChanging As DBRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DBRowChanged As DBRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DBRowDeleting As DBRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DBRowDeleted As DBRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddDBRow(ByVal row As DBRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddDBRow( _
                    ByVal Description As String,  _
                    ByVal Location As String,  _
                    ByVal Ip As String,  _
                    ByVal TypeOfWiring As String,  _
                    ByVal key As String,  _
                    ByVal DetailsOfCircuitWhenTesting As String,  _
                    ByVal Instrument_continuity As String,  _
                    ByVal Instrument_insulation_resistance As String,  _
                    ByVal Instrument_earth_fault_loop_impedance As String,  _
                    ByVal Instrument_rcd As String,  _
                    ByVal Instrument_earth_electrode_resistance As String,  _
                    ByVal tested_by_name As String,  _
                    ByVal tested_by_signature() As Byte,  _
                    ByVal tested_by_date As String,  _
                    ByVal reference As String,  _
                    ByVal version As String,  _
                    ByVal polarity_confirm As String,  _
                    ByVal phase_seq_confirm As String,  _
                    ByVal zs As String,  _
                    ByVal Voltage As String,  _
                    ByVal phase As String,  _
                    ByVal OCPD_BSEN As String,  _
                    ByVal OCPD_Rating As String,  _
                    ByVal RCD_BSEN As String,  _
                    ByVal RCD_mA As String,  _
                    ByVal RCD_Poles As String,  _
                    ByVal RCD_IDN As String,  _
                    ByVal RCD_5IDN As String,  _
                    ByVal Instrument_MultiFunctional As String,  _
                    ByVal tested_by_position As String,  _
                    ByVal SupplyFrom As String,  _
                    ByVal OtherWire As String,  _
                    ByVal MaxZsPer As String,  _
                    ByVal TopLogo() As Byte,  _
                    ByVal TopLogoScheme() As Byte,  _
                    ByVal CompanyDetails As String,  _
                    ByVal prefix As String,  _
                    ByVal SPD_Details As String,  _
                    ByVal SPD_Status As String,  _
                    ByVal DBimage1() As Byte,  _
                    ByVal DBimage2() As Byte) As DBRow
            Dim rowDBRow As DBRow = CType(Me.NewRow,DBRow)
            Dim columnValuesArray() As Object = New Object() {Description, Location, Ip, TypeOfWiring, key, DetailsOfCircuitWhenTesting, Instrument_continuity, Instrument_insulation_resistance, Instrument_earth_fault_loop_impedance, Instrument_rcd, Instrument_earth_electrode_resistance, tested_by_name, tested_by_signature, tested_by_date, reference, version, polarity_confirm, phase_seq_confirm, zs, Voltage, phase, OCPD_BSEN, OCPD_Rating, RCD_BSEN, RCD_mA, RCD_Poles, RCD_IDN, RCD_5IDN, Instrument_MultiFunctional, tested_by_position, SupplyFrom, OtherWire, MaxZsPer, TopLogo, TopLogoScheme, CompanyDetails, prefix, SPD_Details, SPD_Status, DBimage1, DBimage2}
            rowDBRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowDBRow)
            Return rowDBRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindBykey(ByVal key As String) As DBRow
            Return CType(Me.Rows.Find(New Object() {key}),DBRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DBDataTable = CType(MyBase.Clone,DBDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DBDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnIp = MyBase.Columns("Ip")
            Me.columnTypeOfWiring = MyBase.Columns("TypeOfWiring")
            Me.columnkey = MyBase.Columns("key")
            Me.columnDetailsOfCircuitWhenTesting = MyBase.Columns("DetailsOfCircuitWhenTesting")
            Me.columnInstrument_continuity = MyBase.Columns("Instrument_continuity")
            Me.columnInstrument_insulation_resistance = MyBase.Columns("Instrument_insulation_resistance")
            Me.columnInstrument_earth_fault_loop_impedance = MyBase.Columns("Instrument_earth_fault_loop_impedance")
            Me.columnInstrument_rcd = MyBase.Columns("Instrument_rcd")
            Me.columnInstrument_earth_electrode_resistance = MyBase.Columns("Instrument_earth_electrode_resistance")
            Me.columntested_by_name = MyBase.Columns("tested_by_name")
            Me.columntested_by_signature = MyBase.Columns("tested_by_signature")
            Me.columntested_by_date = MyBase.Columns("tested_by_date")
            Me.columnreference = MyBase.Columns("reference")
            Me.columnversion = MyBase.Columns("version")
            Me.columnpolarity_confirm = MyBase.Columns("polarity_confirm")
            Me.columnphase_seq_confirm = MyBase.Columns("phase_seq_confirm")
            Me.columnzs = MyBase.Columns("zs")
            Me.columnVoltage = MyBase.Columns("Voltage")
            Me.columnphase = MyBase.Columns("phase")
            Me.columnOCPD_BSEN = MyBase.Columns("OCPD_BSEN")
            Me.columnOCPD_Rating = MyBase.Columns("OCPD_Rating")
            Me.columnRCD_BSEN = MyBase.Columns("RCD_BSEN")
            Me.columnRCD_mA = MyBase.Columns("RCD_mA")
            Me.columnRCD_Poles = MyBase.Columns("RCD_Poles")
            Me.columnRCD_IDN = MyBase.Columns("RCD_IDN")
            Me.columnRCD_5IDN = MyBase.Columns("RCD_5IDN")
            Me.columnInstrument_MultiFunctional = MyBase.Columns("Instrument_MultiFunctional")
            Me.columntested_by_position = MyBase.Columns("tested_by_position")
            Me.columnSupplyFrom = MyBase.Columns("SupplyFrom")
            Me.columnOtherWire = MyBase.Columns("OtherWire")
            Me.columnMaxZsPer = MyBase.Columns("MaxZsPer")
            Me.columnTopLogo = MyBase.Columns("TopLogo")
            Me.columnTopLogoScheme = MyBase.Columns("TopLogoScheme")
            Me.columnCompanyDetails = MyBase.Columns("CompanyDetails")
            Me.columnprefix = MyBase.Columns("prefix")
            Me.columnSPD_Details = MyBase.Columns("SPD_Details")
            Me.columnSPD_Status = MyBase.Columns("SPD_Status")
            Me.columnDBimage1 = MyBase.Columns("DBimage1")
            Me.columnDBimage2 = MyBase.Columns("DBimage2")
        End Sub
        
    End Class
    
End Class
