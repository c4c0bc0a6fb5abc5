Option Strict Off
Option Explicit On

Partial Public Class BoardScheduleDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DBDataTable
        Inherits Global.System.Data.TypedTableBase(Of DBRow)
        
        Private columnkey As Global.System.Data.DataColumn
        
        Private columnLoadSetting As Global.System.Data.DataColumn
        
        Private columnIBConnected As Global.System.Data.DataColumn
        
        Private columnIBDivesified As Global.System.Data.DataColumn
        
        Private columnTotal_kWatt As Global.System.Data.DataColumn
        
        Private columnTotal_kVA As Global.System.Data.DataColumn
        
        Private columnTotal_kVAr As Global.System.Data.DataColumn
        
        Private columnVoltage As Global.System.Data.DataColumn
        
        Private columndescription As Global.System.Data.DataColumn
        
        Private columnstatus As Global.System.Data.DataColumn
        
        Private columnscenario As Global.System.Data.DataColumn
        
        Private columncolor As Global.System.Data.DataColumn
        
        Private columnsupply_from As Global.System.Data.DataColumn
        
        Private columncable As Global.System.Data.DataColumn
        
        Private columnProtectiveDevices As Global.System.Data.DataColumn
        
        Private columnfactors_l1 As Global.System.Data.DataColumn
        
        Private columnfactors_l2 As Global.System.Data.DataColumn
        
        Private columnfactors_l3 As Global.System.Data.DataColumn
        
        Private columnload_l1 As Global.System.Data.DataColumn
        
        Private columnload_l2 As Global.System.Data.DataColumn
        
        Private columnload_l3 As Global.System.Data.DataColumn
        
        Private columnspare_per As Global.System.Data.DataColumn
        
        Private columnincomer As Global.System.Data.DataColumn
        
        Private columnserved_from As Global.System.Data.DataColumn
        
        Private columnDesignZe As Global.System.Data.DataColumn
        
        Private columnEarthingArrangements As Global.System.Data.DataColumn
        
        Private columnDesignIef As Global.System.Data.DataColumn
        
        Private columnDesignIsc As Global.System.Data.DataColumn
        
        Private columnFrequency As Global.System.Data.DataColumn
        
        Private columnDesignVD As Global.System.Data.DataColumn
        
        Private columnDesignVDatInput As Global.System.Data.DataColumn
        
        Private columnLimitedNote As Global.System.Data.DataColumn
        
        Private columnSpareLoad As Global.System.Data.DataColumn
        
        Private columnEmptyWays As Global.System.Data.DataColumn
        
        Private columnSpareWays As Global.System.Data.DataColumn
        
        Private columnSwitchboard As Global.System.Data.DataColumn
        
        Private columnTotalWays As Global.System.Data.DataColumn
        
        Private columnLocation As Global.System.Data.DataColumn
        
        Private columnPhase As Global.System.Data.DataColumn
        
        Private columnMounting As Global.System.Data.DataColumn
        
        Private columnIPRating As Global.System.Data.DataColumn
        
        Private columnBoardRating As Global.System.Data.DataColumn
        
        Private columnConnectedFrom As Global.System.Data.DataColumn
        
        Private columnIsolRating As Global.System.Data.DataColumn
        
        Private columnIsolIsc As Global.System.Data.DataColumn
        
        Private columnIsolPoles As Global.System.Data.DataColumn
        
        Private columnZs As Global.System.Data.DataColumn
        
        Private columnScheduleRef As Global.System.Data.DataColumn
        
        Private columnkWhYear As Global.System.Data.DataColumn
        
        Private columntotalkWdf As Global.System.Data.DataColumn
        
        Private columnTotalEnergyFull As Global.System.Data.DataColumn
        
        Private columnTotalEnergyIb As Global.System.Data.DataColumn
        
        Private columnPFC As Global.System.Data.DataColumn
        
        Private columnIscScenario As Global.System.Data.DataColumn
        
        Private columnScenarios As Global.System.Data.DataColumn
        
        Private columnWorstCaseIsc As Global.System.Data.DataColumn
        
        Private columnDBIncomer As Global.System.Data.DataColumn
        
        Private columnpeakF As Global.System.Data.DataColumn
        
        Private columnSPD As Global.System.Data.DataColumn
        
        Private columnIsc_board As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property served_fromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnserved_from
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DesignZeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDesignZe
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property EarthingArrangementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEarthingArrangements
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DesignIefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDesignIef
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DesignIscColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDesignIsc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property FrequencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFrequency
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DesignVDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDesignVD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DesignVDatInputColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDesignVDatInput
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property LimitedNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLimitedNote
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SpareLoadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpareLoad
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property EmptyWaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmptyWays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SpareWaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpareWays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SwitchboardColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSwitchboard
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property TotalWaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalWays
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property LocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PhaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPhase
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property MountingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMounting
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IPRatingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIPRating
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BoardRatingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBoardRating
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ConnectedFromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConnectedFrom
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IsolRatingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsolRating
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IsolIscColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsolIsc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IsolPolesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsolPoles
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ZsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZs
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ScheduleRefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnScheduleRef
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property kWhYearColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkWhYear
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property totalkWdfColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntotalkWdf
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property TotalEnergyFullColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalEnergyFull
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property TotalEnergyIbColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotalEnergyIb
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PFCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPFC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IscScenarioColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIscScenario
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ScenariosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnScenarios
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property WorstCaseIscColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWorstCaseIsc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DBIncomerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDBIncomer
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property peakFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpeakF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SPDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSPD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Isc_boardColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsc_board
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
                    ByVal key As String,  _
                    ByVal LoadSetting As String,  _
                    ByVal IBConnected As String,  _
                    ByVal IBDivesified As String,  _
                    ByVal Total_kWatt As String,  _
                    ByVal Total_kVA As String,  _
                    ByVal Total_kVAr As String,  _
                    ByVal Voltage As String,  _
                    ByVal description As String,  _
                    ByVal status As String,  _
                    ByVal scenario As String,  _
                    ByVal color As String,  _
                    ByVal supply_from As String,  _
                    ByVal cable As String,  _
                    ByVal ProtectiveDevices As String,  _
                    ByVal factors_l1 As String,  _
                    ByVal factors_l2 As String,  _
                    ByVal factors_l3 As String,  _
                    ByVal load_l1 As String,  _
                    ByVal load_l2 As String,  _
                    ByVal load_l3 As String,  _
                    ByVal spare_per As String,  _
                    ByVal incomer As String,  _
                    ByVal served_from As String,  _
                    ByVal DesignZe As String,  _
                    ByVal EarthingArrangements As String,  _
                    ByVal DesignIef As String,  _
                    ByVal DesignIsc As String,  _
                    ByVal Frequency As String,  _
                    ByVal DesignVD As String,  _
                    ByVal DesignVDatInput As String,  _
                    ByVal LimitedNote As String,  _
                    ByVal SpareLoad As String,  _
                    ByVal EmptyWays As String,  _
                    ByVal SpareWays As String,  _
                    ByVal Switchboard As Boolean,  _
                    ByVal TotalWays As String,  _
                    ByVal Location As String,  _
                    ByVal Phase As String,  _
                    ByVal Mounting As String,  _
                    ByVal IPRating As String,  _
                    ByVal BoardRating As String,  _
                    ByVal ConnectedFrom As String,  _
                    ByVal IsolRating As String,  _
                    ByVal IsolIsc As String,  _
                    ByVal IsolPoles As String,  _
                    ByVal Zs As String,  _
                    ByVal ScheduleRef As String,  _
                    ByVal kWhYear As String,  _
                    ByVal totalkWdf As String,  _
                    ByVal TotalEnergyFull As String,  _
                    ByVal TotalEnergyIb As String,  _
                    ByVal PFC As String,  _
                    ByVal IscScenario As String,  _
                    ByVal Scenarios As String,  _
                    ByVal WorstCaseIsc As String,  _
                    ByVal DBIncomer As String,  _
                    ByVal peakF As String,  _
                    ByVal SPD As String,  _
                    ByVal Isc_board As String) As DBRow
            Dim rowDBRow As DBRow = CType(Me.NewRow,DBRow)
            Dim columnValuesArray() As Object = New Object() {key, LoadSetting, IBConnected, IBDivesified, Total_kWatt, Total_kVA, Total_kVAr, Voltage, description, status, scenario, color, supply_from, cable, ProtectiveDevices, factors_l1, factors_l2, factors_l3, load_l1, load_l2, load_l3, spare_per, incomer, served_from, DesignZe, EarthingArrangements, DesignIef, DesignIsc, Frequency, DesignVD, DesignVDatInput, LimitedNote, SpareLoad, EmptyWays, SpareWays, Switchboard, TotalWays, Location, Phase, Mounting, IPRating, BoardRating, ConnectedFrom, IsolRating, IsolIsc, IsolPoles, Zs, ScheduleRef, kWhYear, totalkWdf, TotalEnergyFull, TotalEnergyIb, PFC, IscScenario, Scenarios, WorstCaseIsc, DBIncomer, peakF, SPD, Isc_board}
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
            Me.columnkey = MyBase.Columns("key")
            Me.columnLoadSetting = MyBase.Columns("LoadSetting")
            Me.columnIBConnected = MyBase.Columns("IBConnected")
            Me.columnIBDivesified = MyBase.Columns("IBDivesified")
            Me.columnTotal_kWatt = MyBase.Columns("Total_kWatt")
            Me.columnTotal_kVA = MyBase.Columns("Total_kVA")
            Me.columnTotal_kVAr = MyBase.Columns("Total_kVAr")
            Me.columnVoltage = MyBase.Columns("Voltage")
            Me.columndescription = MyBase.Columns("description")
            Me.columnstatus = MyBase.Columns("status")
            Me.columnscenario = MyBase.Columns("scenario")
            Me.columncolor = MyBase.Columns("color")
            Me.columnsupply_from = MyBase.Columns("supply_from")
            Me.columncable = MyBase.Columns("cable")
            Me.columnProtectiveDevices = MyBase.Columns("ProtectiveDevices")
            Me.columnfactors_l1 = MyBase.Columns("factors_l1")
            Me.columnfactors_l2 = MyBase.Columns("factors_l2")
            Me.columnfactors_l3 = MyBase.Columns("factors_l3")
            Me.columnload_l1 = MyBase.Columns("load_l1")
            Me.columnload_l2 = MyBase.Columns("load_l2")
            Me.columnload_l3 = MyBase.Columns("load_l3")
            Me.columnspare_per = MyBase.Columns("spare_per")
            Me.columnincomer = MyBase.Columns("incomer")
            Me.columnserved_from = MyBase.Columns("served_from")
            Me.columnDesignZe = MyBase.Columns("DesignZe")
            Me.columnEarthingArrangements = MyBase.Columns("EarthingArrangements")
            Me.columnDesignIef = MyBase.Columns("DesignIef")
            Me.columnDesignIsc = MyBase.Columns("DesignIsc")
            Me.columnFrequency = MyBase.Columns("Frequency")
            Me.columnDesignVD = MyBase.Columns("DesignVD")
            Me.columnDesignVDatInput = MyBase.Columns("DesignVDatInput")
            Me.columnLimitedNote = MyBase.Columns("LimitedNote")
            Me.columnSpareLoad = MyBase.Columns("SpareLoad")
            Me.columnEmptyWays = MyBase.Columns("EmptyWays")
            Me.columnSpareWays = MyBase.Columns("SpareWays")
            Me.columnSwitchboard = MyBase.Columns("Switchboard")
            Me.columnTotalWays = MyBase.Columns("TotalWays")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnPhase = MyBase.Columns("Phase")
            Me.columnMounting = MyBase.Columns("Mounting")
            Me.columnIPRating = MyBase.Columns("IPRating")
            Me.columnBoardRating = MyBase.Columns("BoardRating")
            Me.columnConnectedFrom = MyBase.Columns("ConnectedFrom")
            Me.columnIsolRating = MyBase.Columns("IsolRating")
            Me.columnIsolIsc = MyBase.Columns("IsolIsc")
            Me.columnIsolPoles = MyBase.Columns("IsolPoles")
            Me.columnZs = MyBase.Columns("Zs")
            Me.columnScheduleRef = MyBase.Columns("ScheduleRef")
            Me.columnkWhYear = MyBase.Columns("kWhYear")
            Me.columntotalkWdf = MyBase.Columns("totalkWdf")
            Me.columnTotalEnergyFull = MyBase.Columns("TotalEnergyFull")
            Me.columnTotalEnergyIb = MyBase.Columns("TotalEnergyIb")
            Me.columnPFC = MyBase.Columns("PFC")
            Me.columnIscScenario = MyBase.Columns("IscScenario")
            Me.columnScenarios = MyBase.Columns("Scenarios")
            Me.columnWorstCaseIsc = MyBase.Columns("WorstCaseIsc")
            Me.columnDBIncomer = MyBase.Columns("DBIncomer")
            Me.columnpeakF = MyBase.Columns("peakF")
            Me.columnSPD = MyBase.Columns("SPD")
            Me.columnIsc_board = MyBase.Columns("Isc_board")
        End Sub
        
    End Class
    
End Class
