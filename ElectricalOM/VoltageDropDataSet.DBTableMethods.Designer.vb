Partial Public Class VoltageDropDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DBDataTable
        Inherits Global.System.Data.TypedTableBase(Of DBRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As DBRow
            Get
                Return CType(Me.Rows(index),DBRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddDBRow(ByVal row As DBRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddDBRow( _
                    ByVal key As String,  _
                    ByVal Voltage As String,  _
                    ByVal description As String,  _
                    ByVal status As String,  _
                    ByVal color As String,  _
                    ByVal supply_from As String,  _
                    ByVal Cable As String,  _
                    ByVal way As String,  _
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
                    ByVal vd_circuti_l2 As String,  _
                    ByVal vd_circuit_l3 As String,  _
                    ByVal vd_supply_l2 As String,  _
                    ByVal vd_supply_l3 As String,  _
                    ByVal bar_l2() As Byte,  _
                    ByVal bar_l3() As Byte,  _
                    ByVal color_l2 As String,  _
                    ByVal color_l3 As String,  _
                    ByVal ib_l2 As String,  _
                    ByVal ib_l3 As String,  _
                    ByVal pf_l2 As String,  _
                    ByVal pf_l3 As String,  _
                    ByVal vd_total_l2 As String,  _
                    ByVal vd_total_l3 As String,  _
                    ByVal VoltageDropLabel As String,  _
                    ByVal cfire As String,  _
                    ByVal vdFirePer As String,  _
                    ByVal SplitLimit As String) As DBRow
            Dim rowDBRow As DBRow = CType(Me.NewRow,DBRow)
            Dim columnValuesArray() As Object = New Object() {key, Voltage, description, status, color, supply_from, Cable, way, Ib, Z1, pf, Ct, vd_circuit, vd_supply, vd_total, bar, max_voltdrop, R1, X1, vd_circuti_l2, vd_circuit_l3, vd_supply_l2, vd_supply_l3, bar_l2, bar_l3, color_l2, color_l3, ib_l2, ib_l3, pf_l2, pf_l3, vd_total_l2, vd_total_l3, VoltageDropLabel, cfire, vdFirePer, SplitLimit}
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
            Me.columnVoltage = MyBase.Columns("Voltage")
            Me.columndescription = MyBase.Columns("description")
            Me.columnstatus = MyBase.Columns("status")
            Me.columncolor = MyBase.Columns("color")
            Me.columnsupply_from = MyBase.Columns("supply_from")
            Me.columnCable = MyBase.Columns("Cable")
            Me.columnway = MyBase.Columns("way")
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
            Me.columnvd_circuti_l2 = MyBase.Columns("vd_circuti_l2")
            Me.columnvd_circuit_l3 = MyBase.Columns("vd_circuit_l3")
            Me.columnvd_supply_l2 = MyBase.Columns("vd_supply_l2")
            Me.columnvd_supply_l3 = MyBase.Columns("vd_supply_l3")
            Me.columnbar_l2 = MyBase.Columns("bar_l2")
            Me.columnbar_l3 = MyBase.Columns("bar_l3")
            Me.columncolor_l2 = MyBase.Columns("color_l2")
            Me.columncolor_l3 = MyBase.Columns("color_l3")
            Me.columnib_l2 = MyBase.Columns("ib_l2")
            Me.columnib_l3 = MyBase.Columns("ib_l3")
            Me.columnpf_l2 = MyBase.Columns("pf_l2")
            Me.columnpf_l3 = MyBase.Columns("pf_l3")
            Me.columnvd_total_l2 = MyBase.Columns("vd_total_l2")
            Me.columnvd_total_l3 = MyBase.Columns("vd_total_l3")
            Me.columnVoltageDropLabel = MyBase.Columns("VoltageDropLabel")
            Me.columncfire = MyBase.Columns("cfire")
            Me.columnvdFirePer = MyBase.Columns("vdFirePer")
            Me.columnSplitLimit = MyBase.Columns("SplitLimit")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnkey = New Global.System.Data.DataColumn("key", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkey)
            Me.columnVoltage = New Global.System.Data.DataColumn("Voltage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVoltage)
            Me.columndescription = New Global.System.Data.DataColumn("description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndescription)
            Me.columnstatus = New Global.System.Data.DataColumn("status", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstatus)
            Me.columncolor = New Global.System.Data.DataColumn("color", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolor)
            Me.columnsupply_from = New Global.System.Data.DataColumn("supply_from", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsupply_from)
            Me.columnCable = New Global.System.Data.DataColumn("Cable", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCable)
            Me.columnway = New Global.System.Data.DataColumn("way", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnway)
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
            Me.columnvd_circuti_l2 = New Global.System.Data.DataColumn("vd_circuti_l2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_circuti_l2)
            Me.columnvd_circuit_l3 = New Global.System.Data.DataColumn("vd_circuit_l3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_circuit_l3)
            Me.columnvd_supply_l2 = New Global.System.Data.DataColumn("vd_supply_l2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_supply_l2)
            Me.columnvd_supply_l3 = New Global.System.Data.DataColumn("vd_supply_l3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_supply_l3)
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
            Me.columnvd_total_l2 = New Global.System.Data.DataColumn("vd_total_l2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_total_l2)
            Me.columnvd_total_l3 = New Global.System.Data.DataColumn("vd_total_l3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvd_total_l3)
            Me.columnVoltageDropLabel = New Global.System.Data.DataColumn("VoltageDropLabel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVoltageDropLabel)
            Me.columncfire = New Global.System.Data.DataColumn("cfire", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncfire)
            Me.columnvdFirePer = New Global.System.Data.DataColumn("vdFirePer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvdFirePer)
            Me.columnSplitLimit = New Global.System.Data.DataColumn("SplitLimit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSplitLimit)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnkey}, true))
            Me.columnkey.AllowDBNull = false
            Me.columnkey.Unique = true
            Me.columnSplitLimit.DefaultValue = CType("N/A",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewDBRow() As DBRow
            Return CType(Me.NewRow,DBRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DBRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DBRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.DBRowChangedEvent) Is Nothing) Then
                RaiseEvent DBRowChanged(Me, New DBRowChangeEvent(CType(e.Row,DBRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.DBRowChangingEvent) Is Nothing) Then
                RaiseEvent DBRowChanging(Me, New DBRowChangeEvent(CType(e.Row,DBRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.DBRowDeletedEvent) Is Nothing) Then
                RaiseEvent DBRowDeleted(Me, New DBRowChangeEvent(CType(e.Row,DBRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.DBRowDeletingEvent) Is Nothing) Then
                RaiseEvent DBRowDeleting(Me, New DBRowChangeEvent(CType(e.Row,DBRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveDBRow(ByVal row As DBRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As VoltageDropDataSet = New VoltageDropDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "DBDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ELEMENTDataTable
        Inherits Global.System.Data.TypedTableBase(Of ELEMENTRow)
        
        Private columnDBKey As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnCable As Global.System.Data.DataColumn
        
        Private columnway As Global.System.Data.DataColumn
        
        Private columncolor As Global.System.Data.DataColumn
        
        Private columnIb As Global.System.Data.DataColumn
        
        Private columnZ1 As Global.System.Data.DataColumn
        
        Private columnpf As Global.System.Data.DataColumn
        
        Private columnCt As Global.System.Data.DataColumn
        
        Private columnvd_circuit As Global.System.Data.DataColumn
        
        Private columnvd_supply As Global.System.Data.DataColumn
        
        Private columnvd_total As Global.System.Data.DataColumn
        
        Private columnbar As Global.System.Data.DataColumn
        
        Private columnmax_voltdrop As Global.System.Data.DataColumn
        
        Private columnR1 As Global.System.Data.DataColumn
        
        Private columnX1 As Global.System.Data.DataColumn
        
        Private columnvd_circuit_l2 As Global.System.Data.DataColumn
        
        Private columnvd_circuit_l3 As Global.System.Data.DataColumn
        
        Private columnvd_supply_l2 As Global.System.Data.DataColumn
        
        Private columnvd_supply_l3 As Global.System.Data.DataColumn
        
        Private columnvd_total_l2 As Global.System.Data.DataColumn
        
        Private columnvd_total_l3 As Global.System.Data.DataColumn
        
        Private columnbar_l2 As Global.System.Data.DataColumn
        
        Private columnbar_l3 As Global.System.Data.DataColumn
        
        Private columncolor_l2 As Global.System.Data.DataColumn
        
        Private columncolor_l3 As Global.System.Data.DataColumn
        
        Private columnib_l2 As Global.System.Data.DataColumn
        
        Private columnib_l3 As Global.System.Data.DataColumn
        
        Private columnpf_l2 As Global.System.Data.DataColumn
        
        Private columnpf_l3 As Global.System.Data.DataColumn
        
        Private columncfire As Global.System.Data.DataColumn
        
        Private columnvdFirePer As Global.System.Data.DataColumn
        
        Private columnSplitLimit As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ELEMENT"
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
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
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        
    End Class
    
End Class
