Option Strict Off
Option Explicit On

Partial Public Class VoltageDropDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ELEMENTDataTable
        Inherits Global.System.Data.TypedTableBase(Of ELEMENTRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCable
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property wayColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnway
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
        Public ReadOnly Property IbColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIb
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Z1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnZ1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pfColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpf
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property vd_circuitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvd_circuit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property vd_supplyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvd_supply
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property vd_totalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvd_total
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property barColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbar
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
        Public ReadOnly Property R1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnR1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property X1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnX1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property vd_circuit_l2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnvd_circuit_l2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property vd_circuit_l3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnvd_circuit_l3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property vd_supply_l2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnvd_supply_l2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property vd_supply_l3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnvd_supply_l3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property vd_total_l2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnvd_total_l2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property vd_total_l3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnvd_total_l3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property bar_l2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnbar_l2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property bar_l3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnbar_l3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property color_l2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columncolor_l2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property color_l3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columncolor_l3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ib_l2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnib_l2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ib_l3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnib_l3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pf_l2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnpf_l2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property pf_l3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnpf_l3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property cfireColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncfire
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property vdFirePerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvdFirePer
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property SplitLimitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSplitLimit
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As ELEMENTRow
            Get
                Return CType(Me.Rows(index),ELEMENTRow)
            End Get
        End Property
        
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
                    ByVal parentDBRowByDB_ELEMENT As DBRow,  _
                    ByVal Description As String,  _
                    ByVal Cable As String,  _
                    ByVal way As String,  _
                    ByVal color As String,  _
                    ByVal Ib As String,  _
                    ByVal Z1 As String,  _
                    ByVal pf As String,  _
                    ByVal Ct As String,  _
                    ByVal vd_circuit As String,  _
                    ByVal vd_supply As String,  _
                    ByVal vd_total As String,  _
                    ByVal bar() As Byte,  _
                    ByVal max_voltdrop As String,  _
                    ByVal R1 As String,  _
                    ByVal X1 As String,  _
                    ByVal vd_circuit_l2 As String,  _
                    ByVal vd_circuit_l3 As String,  _
                    ByVal vd_supply_l2 As String,  _
                    ByVal vd_supply_l3 As String,  _
                    ByVal vd_total_l2 As String,  _
                    ByVal vd_total_l3 As String,  _
                    ByVal bar_l2() As Byte,  _
                    ByVal bar_l3() As Byte,  _
                    ByVal color_l2 As String,  _
                    ByVal color_l3 As String,  _
                    ByVal ib_l2 As String,  _
                    ByVal ib_l3 As String,  _
                    ByVal pf_l2 As String,  _
                    ByVal pf_l3 As String,  _
                    ByVal cfire As String,  _
                    ByVal vdFirePer As String, ByVal SplitLimit As String) As ELEMENTRow
            Dim rowELEMENTRow As ELEMENTRow = CType(Me.NewRow,ELEMENTRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Description, Cable, way, color, Ib, Z1, pf, Ct, vd_circuit, vd_supply, vd_total, bar, max_voltdrop, R1, X1, vd_circuit_l2, vd_circuit_l3, vd_supply_l2, vd_supply_l3, vd_total_l2, vd_total_l3, bar_l2, bar_l3, color_l2, color_l3, ib_l2, ib_l3, pf_l2, pf_l3, cfire, vdFirePer, SplitLimit}
            If (parentDBRowByDB_ELEMENT IsNot Nothing) Then
                columnValuesArray(0) = parentDBRowByDB_ELEMENT(0)
            End If
            rowELEMENTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowELEMENTRow)
            Return rowELEMENTRow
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
            Me.columnDBKey = MyBase.Columns("DBKey")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnCable = MyBase.Columns("Cable")
            Me.columnway = MyBase.Columns("way")
            Me.columncolor = MyBase.Columns("color")
            Me.columnIb = MyBase.Columns("Ib")
            Me.columnZ1 = MyBase.Columns("Z1")
            Me.columnpf = MyBase.Columns("pf")
            Me.columnCt = MyBase.Columns("Ct")
            Me.columnvd_circuit = MyBase.Columns("vd_circuit")
            Me.columnvd_supply = MyBase.Columns("vd_supply")
            Me.columnvd_total = MyBase.Columns("vd_total")
            Me.columnbar = MyBase.Columns("bar")
            Me.columnmax_voltdrop = MyBase.Columns("max_voltdrop")
            Me.columnR1 = MyBase.Columns("R1")
            Me.columnX1 = MyBase.Columns("X1")
            Me.columnvd_circuit_l2 = MyBase.Columns("vd_circuit_l2")
            Me.columnvd_circuit_l3 = MyBase.Columns("vd_circuit_l3")
            Me.columnvd_supply_l2 = MyBase.Columns("vd_supply_l2")
            Me.columnvd_supply_l3 = MyBase.Columns("vd_supply_l3")
            Me.columnvd_total_l2 = MyBase.Columns("vd_total_l2")
            Me.columnvd_total_l3 = MyBase.Columns("vd_total_l3")
            Me.columnbar_l2 = MyBase.Columns("bar_l2")
            Me.columnbar_l3 = MyBase.Columns("bar_l3")
            Me.columncolor_l2 = MyBase.Columns("color_l2")
            Me.columncolor_l3 = MyBase.Columns("color_l3")
            Me.columnib_l2 = MyBase.Columns("ib_l2")
            Me.columnib_l3 = MyBase.Columns("ib_l3")
            Me.columnpf_l2 = MyBase.Columns("pf_l2")
            Me.columnpf_l3 = MyBase.Columns("pf_l3")
            Me.columncfire = MyBase.Columns("cfire")
            Me.columnvdFirePer = MyBase.Columns("vdFirePer")
            Me.columnSplitLimit = MyBase.Columns("SplitLimit")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnDBKey = New Global.System.Data.DataColumn("DBKey", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDBKey)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnCable = New Global.System.Data.DataColumn("Cable", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCable)
            Me.columnway = New Global.System.Data.DataColumn("way", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnway)
            Me.columncolor = New Global.System.Data.DataColumn("color", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolor)
            Me.columnIb = New Global.System.Data.DataColumn("Ib", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIb)
            Me.columnZ1 = New Global.System.Data.DataColumn("Z1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZ1)
            Me.columnpf = New Global.System.Data.DataColumn("pf", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpf)
            Me.columnCt = New Global.System.Data.DataColumn("Ct", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCt)
            Me.columnvd_circuit = New Global.System.Data.DataColumn("vd_circuit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_circuit)
            Me.columnvd_supply = New Global.System.Data.DataColumn("vd_supply", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_supply)
            Me.columnvd_total = New Global.System.Data.DataColumn("vd_total", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_total)
            Me.columnbar = New Global.System.Data.DataColumn("bar", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbar)
            Me.columnmax_voltdrop = New Global.System.Data.DataColumn("max_voltdrop", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmax_voltdrop)
            Me.columnR1 = New Global.System.Data.DataColumn("R1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnR1)
            Me.columnX1 = New Global.System.Data.DataColumn("X1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnX1)
            Me.columnvd_circuit_l2 = New Global.System.Data.DataColumn("vd_circuit_l2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_circuit_l2)
            Me.columnvd_circuit_l3 = New Global.System.Data.DataColumn("vd_circuit_l3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_circuit_l3)
            Me.columnvd_supply_l2 = New Global.System.Data.DataColumn("vd_supply_l2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_supply_l2)
            Me.columnvd_supply_l3 = New Global.System.Data.DataColumn("vd_supply_l3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_supply_l3)
            Me.columnvd_total_l2 = New Global.System.Data.DataColumn("vd_total_l2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_total_l2)
            Me.columnvd_total_l3 = New Global.System.Data.DataColumn("vd_total_l3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_total_l3)
            Me.columnbar_l2 = New Global.System.Data.DataColumn("bar_l2", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbar_l2)
            Me.columnbar_l3 = New Global.System.Data.DataColumn("bar_l3", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbar_l3)
            Me.columncolor_l2 = New Global.System.Data.DataColumn("color_l2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolor_l2)
            Me.columncolor_l3 = New Global.System.Data.DataColumn("color_l3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolor_l3)
            Me.columnib_l2 = New Global.System.Data.DataColumn("ib_l2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_l2)
            Me.columnib_l3 = New Global.System.Data.DataColumn("ib_l3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnib_l3)
            Me.columnpf_l2 = New Global.System.Data.DataColumn("pf_l2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpf_l2)
            Me.columnpf_l3 = New Global.System.Data.DataColumn("pf_l3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpf_l3)
            Me.columncfire = New Global.System.Data.DataColumn("cfire", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncfire)
            Me.columnvdFirePer = New Global.System.Data.DataColumn("vdFirePer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvdFirePer)
            Me.columnSplitLimit = New Global.System.Data.DataColumn("SplitLimit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSplitLimit)
            Me.columnSplitLimit.DefaultValue = "N/A"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewELEMENTRow() As ELEMENTRow
            Return CType(Me.NewRow,ELEMENTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ELEMENTRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ELEMENTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ELEMENTRowChangedEvent) Is Nothing) Then
                RaiseEvent ELEMENTRowChanged(Me, New ELEMENTRowChangeEvent(CType(e.Row,ELEMENTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ELEMENTRowChangingEvent) Is Nothing) Then
                RaiseEvent ELEMENTRowChanging(Me, New ELEMENTRowChangeEvent(CType(e.Row,ELEMENTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ELEMENTRowDeletedEvent) Is Nothing) Then
                RaiseEvent ELEMENTRowDeleted(Me, New ELEMENTRowChangeEvent(CType(e.Row,ELEMENTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ELEMENTRowDeletingEvent) Is Nothing) Then
                RaiseEvent ELEMENTRowDeleting(Me, New ELEMENTRowChangeEvent(CType(e.Row,ELEMENTRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
