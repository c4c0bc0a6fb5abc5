Option Strict Off
Option Explicit On

Partial Public Class BoardScheduleDataSet
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class DB_FeedersDataTable
        Inherits Global.System.Data.TypedTableBase(Of DB_FeedersRow)
        
        Private columnDBKey As Global.System.Data.DataColumn
        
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "DB_Feeders"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.Obsolete("This API supports obsolete formatter-based serialization. It should not be called"& _ 
            " or extended by application code.")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DBKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDBKey
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property LoadSettingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoadSetting
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IBConnectedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIBConnected
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IBDivesifiedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIBDivesified
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Total_kWattColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotal_kWatt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Total_kVAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotal_kVA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Total_kVArColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotal_kVAr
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
        Public ReadOnly Property descriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property statusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstatus
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property scenarioColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnscenario
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property colorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncolor
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property supply_fromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsupply_from
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property cableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncable
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ProtectiveDevicesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProtectiveDevices
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property factors_l1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnfactors_l1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property factors_l2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnfactors_l2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property factors_l3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnfactors_l3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property load_l1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnload_l1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property load_l2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnload_l2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property load_l3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnload_l3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property spare_perColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnspare_per
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property incomerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnincomer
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As DB_FeedersRow
            Get
                Return CType(Me.Rows(index),DB_FeedersRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DB_FeedersRowChanging As DB_FeedersRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DB_FeedersRowChanged As DB_FeedersRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DB_FeedersRowDeleting As DB_FeedersRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DB_FeedersRowDeleted As DB_FeedersRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddDB_FeedersRow(ByVal row As DB_FeedersRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddDB_FeedersRow( _
                    ByVal parentDBRowByDB_DB_Feeders As DBRow,  _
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
                    ByVal incomer As String) As DB_FeedersRow
            Dim rowDB_FeedersRow As DB_FeedersRow = CType(Me.NewRow,DB_FeedersRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, LoadSetting, IBConnected, IBDivesified, Total_kWatt, Total_kVA, Total_kVAr, Voltage, description, status, scenario, color, supply_from, cable, ProtectiveDevices, factors_l1, factors_l2, factors_l3, load_l1, load_l2, load_l3, spare_per, incomer}
            If (Not (parentDBRowByDB_DB_Feeders) Is Nothing) Then
                columnValuesArray(0) = parentDBRowByDB_DB_Feeders(0)
            End If
            rowDB_FeedersRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowDB_FeedersRow)
            Return rowDB_FeedersRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DB_FeedersDataTable = CType(MyBase.Clone,DB_FeedersDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DB_FeedersDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnDBKey = MyBase.Columns("DBKey")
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
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnDBKey = New Global.System.Data.DataColumn("DBKey", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDBKey)
            Me.columnLoadSetting = New Global.System.Data.DataColumn("LoadSetting", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoadSetting)
            Me.columnIBConnected = New Global.System.Data.DataColumn("IBConnected", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIBConnected)
            Me.columnIBDivesified = New Global.System.Data.DataColumn("IBDivesified", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIBDivesified)
            Me.columnTotal_kWatt = New Global.System.Data.DataColumn("Total_kWatt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotal_kWatt)
            Me.columnTotal_kVA = New Global.System.Data.DataColumn("Total_kVA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotal_kVA)
            Me.columnTotal_kVAr = New Global.System.Data.DataColumn("Total_kVAr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotal_kVAr)
            Me.columnVoltage = New Global.System.Data.DataColumn("Voltage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVoltage)
            Me.columndescription = New Global.System.Data.DataColumn("description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndescription)
            Me.columnstatus = New Global.System.Data.DataColumn("status", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstatus)
            Me.columnscenario = New Global.System.Data.DataColumn("scenario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnscenario)
            Me.columncolor = New Global.System.Data.DataColumn("color", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolor)
            Me.columnsupply_from = New Global.System.Data.DataColumn("supply_from", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsupply_from)
            Me.columncable = New Global.System.Data.DataColumn("cable", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncable)
            Me.columnProtectiveDevices = New Global.System.Data.DataColumn("ProtectiveDevices", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProtectiveDevices)
            Me.columnfactors_l1 = New Global.System.Data.DataColumn("factors_l1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfactors_l1)
            Me.columnfactors_l2 = New Global.System.Data.DataColumn("factors_l2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfactors_l2)
            Me.columnfactors_l3 = New Global.System.Data.DataColumn("factors_l3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfactors_l3)
            Me.columnload_l1 = New Global.System.Data.DataColumn("load_l1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnload_l1)
            Me.columnload_l2 = New Global.System.Data.DataColumn("load_l2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnload_l2)
            Me.columnload_l3 = New Global.System.Data.DataColumn("load_l3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnload_l3)
            Me.columnspare_per = New Global.System.Data.DataColumn("spare_per", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspare_per)
            Me.columnincomer = New Global.System.Data.DataColumn("incomer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnincomer)
            Me.columnDBKey.AllowDBNull = false
            Me.columnDBKey.Caption = "key"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewDB_FeedersRow() As DB_FeedersRow
            Return CType(Me.NewRow,DB_FeedersRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DB_FeedersRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DB_FeedersRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.DB_FeedersRowChangedEvent) Is Nothing) Then
                RaiseEvent DB_FeedersRowChanged(Me, New DB_FeedersRowChangeEvent(CType(e.Row,DB_FeedersRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.DB_FeedersRowChangingEvent) Is Nothing) Then
                RaiseEvent DB_FeedersRowChanging(Me, New DB_FeedersRowChangeEvent(CType(e.Row,DB_FeedersRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.DB_FeedersRowDeletedEvent) Is Nothing) Then
                RaiseEvent DB_FeedersRowDeleted(Me, New DB_FeedersRowChangeEvent(CType(e.Row,DB_FeedersRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.DB_FeedersRowDeletingEvent) Is Nothing) Then
                RaiseEvent DB_FeedersRowDeleting(Me, New DB_FeedersRowChangeEvent(CType(e.Row,DB_FeedersRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveDB_FeedersRow(ByVal row As DB_FeedersRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
