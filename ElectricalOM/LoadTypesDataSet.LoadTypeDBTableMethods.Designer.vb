Option Strict Off
Option Explicit On

Partial Public Class LoadTypesDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class LoadTypeDBDataTable
        Inherits Global.System.Data.TypedTableBase(Of LoadTypeDBRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event LoadTypeDBRowChanging As LoadTypeDBRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event LoadTypeDBRowChanged As LoadTypeDBRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event LoadTypeDBRowDeleting As LoadTypeDBRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event LoadTypeDBRowDeleted As LoadTypeDBRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddLoadTypeDBRow(ByVal row As LoadTypeDBRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddLoadTypeDBRow( _
                    ByVal DB As String,  _
                    ByVal ID As String,  _
                    ByVal TotalConnected As Double,  _
                    ByVal TotalDiversified As Double,  _
                    ByVal Spare_Per As String,  _
                    ByVal Location As String,  _
                    ByVal L1 As Double,  _
                    ByVal L2 As Double,  _
                    ByVal L3 As Double,  _
                    ByVal L1_DF As Double,  _
                    ByVal L2_DF As Double,  _
                    ByVal L3_DF As Double,  _
                    ByVal Phase As String,  _
                    ByVal Type As String,  _
                    ByVal kva_l1_sp As String,  _
                    ByVal kva_l2_sp As String,  _
                    ByVal kva_l3_sp As String,  _
                    ByVal kw_l1_sp As String,  _
                    ByVal kw_l2_sp As String,  _
                    ByVal kw_l3_sp As String,  _
                    ByVal kvar_l1_sp As String,  _
                    ByVal kvar_l2_sp As String,  _
                    ByVal kvar_l3_sp As String,  _
                    ByVal kvar_total As String,  _
                    ByVal kva_total As String,  _
                    ByVal kw_total As String,  _
                    ByVal pf_l1_sp As String,  _
                    ByVal pf_l2_sp As String,  _
                    ByVal pf_l3_sp As String,  _
                    ByVal voltage As String,  _
                    ByVal IB_L1 As String,  _
                    ByVal IB_L2 As String,  _
                    ByVal IB_L3 As String,  _
                    ByVal IB_N As String,  _
                    ByVal MaxIB As String) As LoadTypeDBRow
            Dim rowLoadTypeDBRow As LoadTypeDBRow = CType(Me.NewRow,LoadTypeDBRow)
            Dim columnValuesArray() As Object = New Object() {DB, ID, TotalConnected, TotalDiversified, Spare_Per, Location, L1, L2, L3, L1_DF, L2_DF, L3_DF, Phase, Type, kva_l1_sp, kva_l2_sp, kva_l3_sp, kw_l1_sp, kw_l2_sp, kw_l3_sp, kvar_l1_sp, kvar_l2_sp, kvar_l3_sp, kvar_total, kva_total, kw_total, pf_l1_sp, pf_l2_sp, pf_l3_sp, voltage, IB_L1, IB_L2, IB_L3, IB_N, MaxIB}
            rowLoadTypeDBRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowLoadTypeDBRow)
            Return rowLoadTypeDBRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByID(ByVal ID As String) As LoadTypeDBRow
            Return CType(Me.Rows.Find(New Object() {ID}),LoadTypeDBRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As LoadTypeDBDataTable = CType(MyBase.Clone,LoadTypeDBDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New LoadTypeDBDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnDB = MyBase.Columns("DB")
            Me.columnID = MyBase.Columns("ID")
            Me.columnTotalConnected = MyBase.Columns("TotalConnected")
            Me.columnTotalDiversified = MyBase.Columns("TotalDiversified")
            Me.columnSpare_Per = MyBase.Columns("Spare_Per")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnL1 = MyBase.Columns("L1")
            Me.columnL2 = MyBase.Columns("L2")
            Me.columnL3 = MyBase.Columns("L3")
            Me.columnL1_DF = MyBase.Columns("L1_DF")
            Me.columnL2_DF = MyBase.Columns("L2_DF")
            Me.columnL3_DF = MyBase.Columns("L3_DF")
            Me.columnPhase = MyBase.Columns("Phase")
            Me.columnType = MyBase.Columns("Type")
            Me.columnkva_l1_sp = MyBase.Columns("kva_l1_sp")
            Me.columnkva_l2_sp = MyBase.Columns("kva_l2_sp")
            Me.columnkva_l3_sp = MyBase.Columns("kva_l3_sp")
            Me.columnkw_l1_sp = MyBase.Columns("kw_l1_sp")
            Me.columnkw_l2_sp = MyBase.Columns("kw_l2_sp")
            Me.columnkw_l3_sp = MyBase.Columns("kw_l3_sp")
            Me.columnkvar_l1_sp = MyBase.Columns("kvar_l1_sp")
            Me.columnkvar_l2_sp = MyBase.Columns("kvar_l2_sp")
            Me.columnkvar_l3_sp = MyBase.Columns("kvar_l3_sp")
            Me.columnkvar_total = MyBase.Columns("kvar_total")
            Me.columnkva_total = MyBase.Columns("kva_total")
            Me.columnkw_total = MyBase.Columns("kw_total")
            Me.columnpf_l1_sp = MyBase.Columns("pf_l1_sp")
            Me.columnpf_l2_sp = MyBase.Columns("pf_l2_sp")
            Me.columnpf_l3_sp = MyBase.Columns("pf_l3_sp")
            Me.columnvoltage = MyBase.Columns("voltage")
            Me.columnIB_L1 = MyBase.Columns("IB_L1")
            Me.columnIB_L2 = MyBase.Columns("IB_L2")
            Me.columnIB_L3 = MyBase.Columns("IB_L3")
            Me.columnIB_N = MyBase.Columns("IB_N")
            Me.columnMaxIB = MyBase.Columns("MaxIB")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnDB = New Global.System.Data.DataColumn("DB", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDB)
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnTotalConnected = New Global.System.Data.DataColumn("TotalConnected", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalConnected)
            Me.columnTotalDiversified = New Global.System.Data.DataColumn("TotalDiversified", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTotalDiversified)
            Me.columnSpare_Per = New Global.System.Data.DataColumn("Spare_Per", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpare_Per)
            Me.columnLocation = New Global.System.Data.DataColumn("Location", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocation)
            Me.columnL1 = New Global.System.Data.DataColumn("L1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL1)
            Me.columnL2 = New Global.System.Data.DataColumn("L2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL2)
            Me.columnL3 = New Global.System.Data.DataColumn("L3", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL3)
            Me.columnL1_DF = New Global.System.Data.DataColumn("L1_DF", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL1_DF)
            Me.columnL2_DF = New Global.System.Data.DataColumn("L2_DF", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL2_DF)
            Me.columnL3_DF = New Global.System.Data.DataColumn("L3_DF", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnL3_DF)
            Me.columnPhase = New Global.System.Data.DataColumn("Phase", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPhase)
            Me.columnType = New Global.System.Data.DataColumn("Type", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnType)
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
            Me.columnkvar_total = New Global.System.Data.DataColumn("kvar_total", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkvar_total)
            Me.columnkva_total = New Global.System.Data.DataColumn("kva_total", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkva_total)
            Me.columnkw_total = New Global.System.Data.DataColumn("kw_total", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkw_total)
            Me.columnpf_l1_sp = New Global.System.Data.DataColumn("pf_l1_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpf_l1_sp)
            Me.columnpf_l2_sp = New Global.System.Data.DataColumn("pf_l2_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpf_l2_sp)
            Me.columnpf_l3_sp = New Global.System.Data.DataColumn("pf_l3_sp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpf_l3_sp)
            Me.columnvoltage = New Global.System.Data.DataColumn("voltage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvoltage)
            Me.columnIB_L1 = New Global.System.Data.DataColumn("IB_L1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIB_L1)
            Me.columnIB_L2 = New Global.System.Data.DataColumn("IB_L2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIB_L2)
            Me.columnIB_L3 = New Global.System.Data.DataColumn("IB_L3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIB_L3)
            Me.columnIB_N = New Global.System.Data.DataColumn("IB_N", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIB_N)
            Me.columnMaxIB = New Global.System.Data.DataColumn("MaxIB", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaxIB)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnTotalConnected.DefaultValue = CType(0,Double)
            Me.columnTotalDiversified.DefaultValue = CType(0,Double)
            Me.columnL1.DefaultValue = CType(0,Double)
            Me.columnL2.DefaultValue = CType(0,Double)
            Me.columnL3.DefaultValue = CType(0,Double)
            Me.columnL1_DF.DefaultValue = CType(0,Double)
            Me.columnL2_DF.DefaultValue = CType(0,Double)
            Me.columnL3_DF.DefaultValue = CType(0,Double)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewLoadTypeDBRow() As LoadTypeDBRow
            Return CType(Me.NewRow,LoadTypeDBRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New LoadTypeDBRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(LoadTypeDBRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.LoadTypeDBRowChangedEvent) Is Nothing) Then
                RaiseEvent LoadTypeDBRowChanged(Me, New LoadTypeDBRowChangeEvent(CType(e.Row,LoadTypeDBRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.LoadTypeDBRowChangingEvent) Is Nothing) Then
                RaiseEvent LoadTypeDBRowChanging(Me, New LoadTypeDBRowChangeEvent(CType(e.Row,LoadTypeDBRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.LoadTypeDBRowDeletedEvent) Is Nothing) Then
                RaiseEvent LoadTypeDBRowDeleted(Me, New LoadTypeDBRowChangeEvent(CType(e.Row,LoadTypeDBRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.LoadTypeDBRowDeletingEvent) Is Nothing) Then
                RaiseEvent LoadTypeDBRowDeleting(Me, New LoadTypeDBRowChangeEvent(CType(e.Row,LoadTypeDBRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveLoadTypeDBRow(ByVal row As LoadTypeDBRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As LoadTypesDataSet = New LoadTypesDataSet()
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
            attribute2.FixedValue = "LoadTypeDBDataTable"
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
    Partial Public Class LabelsDataTable
        Inherits Global.System.Data.TypedTableBase(Of LabelsRow)
        
        Private columnLoadType As Global.System.Data.DataColumn
        
        Private columnPhase As Global.System.Data.DataColumn
        
        Private columnNumber As Global.System.Data.DataColumn
        
        Private columnTotalConnected As Global.System.Data.DataColumn
        
        Private columnTotalDiversified As Global.System.Data.DataColumn
        
        Private columnTotalSpare As Global.System.Data.DataColumn
        
        Private columnTotalLoad As Global.System.Data.DataColumn
        
        Private columnFile_label As Global.System.Data.DataColumn
        
        Private columnLicense_label As Global.System.Data.DataColumn
        
        Private columnProject_label As Global.System.Data.DataColumn
        
        Private columnReport_label As Global.System.Data.DataColumn
        
        Private columnlocation As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columngeneral As Global.System.Data.DataColumn
        
        Private columnload_analysis As Global.System.Data.DataColumn
        
        Private columnload_results As Global.System.Data.DataColumn
        
        Private columnTotalPoints As Global.System.Data.DataColumn
        
        Private columnmax_demand As Global.System.Data.DataColumn
        
        Private columnGeneral_Loads As Global.System.Data.DataColumn
        
        Private columnGeneral_Loads_DB As Global.System.Data.DataColumn
        
        Private columnL1TXT As Global.System.Data.DataColumn
        
        Private columnL2TXT As Global.System.Data.DataColumn
        
        Private columnL3TXT As Global.System.Data.DataColumn
        
        Private columnL1TXT_KVA As Global.System.Data.DataColumn
        
        Private columnL2TXT_KVA As Global.System.Data.DataColumn
        
        Private columnL3TXT_KVA As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Labels"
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
        
    End Class
    
End Class
