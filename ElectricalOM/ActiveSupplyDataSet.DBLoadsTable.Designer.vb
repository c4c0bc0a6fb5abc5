Option Strict Off
Option Explicit On

Partial Public Class ActiveSupplyDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DBLoadsDataTable
        Inherits Global.System.Data.TypedTableBase(Of DBLoadsRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property harmonicsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnharmonics
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property connected_ampsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnconnected_amps
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property diversified_ampsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndiversified_amps
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property diversified_spare_ampsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndiversified_spare_amps
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property connected_kvaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnconnected_kva
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property diversified_kvaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndiversified_kva
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property diversified_spare_kvaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndiversified_spare_kva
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
        Default Public ReadOnly Property Item(ByVal index As Integer) As DBLoadsRow
            Get
                Return CType(Me.Rows(index),DBLoadsRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DBLoadsRowChanging As DBLoadsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DBLoadsRowChanged As DBLoadsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DBLoadsRowDeleting As DBLoadsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DBLoadsRowDeleted As DBLoadsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub AddDBLoadsRow(ByVal row As DBLoadsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function AddDBLoadsRow( _
                    ByVal DB As String,  _
                    ByVal Load_L1 As String,  _
                    ByVal Load_L2 As String,  _
                    ByVal Load_L3 As String,  _
                    ByVal Factors_L1 As String,  _
                    ByVal Factors_L2 As String,  _
                    ByVal Factors_L3 As String,  _
                    ByVal parentsupplyRowBysupply_DBLoads As supplyRow,  _
                    ByVal IB_L1 As String,  _
                    ByVal IB_L2 As String,  _
                    ByVal IB_L3 As String,  _
                    ByVal Load_Total As String,  _
                    ByVal N As String,  _
                    ByVal DB_description As String,  _
                    ByVal supply_area As String,  _
                    ByVal load_density As String,  _
                    ByVal power_factor As String,  _
                    ByVal diversity As String,  _
                    ByVal harmonics As String,  _
                    ByVal connected_amps As String,  _
                    ByVal diversified_amps As String,  _
                    ByVal diversified_spare_amps As String,  _
                    ByVal connected_kva As String,  _
                    ByVal diversified_kva As String,  _
                    ByVal diversified_spare_kva As String) As DBLoadsRow
            Dim rowDBLoadsRow As DBLoadsRow = CType(Me.NewRow,DBLoadsRow)
            Dim columnValuesArray() As Object = New Object() {DB, Load_L1, Load_L2, Load_L3, Factors_L1, Factors_L2, Factors_L3, Nothing, IB_L1, IB_L2, IB_L3, Load_Total, N, DB_description, supply_area, load_density, power_factor, diversity, harmonics, connected_amps, diversified_amps, diversified_spare_amps, connected_kva, diversified_kva, diversified_spare_kva}
            If (Not (parentsupplyRowBysupply_DBLoads) Is Nothing) Then
                columnValuesArray(7) = parentsupplyRowBysupply_DBLoads(0)
            End If
            rowDBLoadsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowDBLoadsRow)
            Return rowDBLoadsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DBLoadsDataTable = CType(MyBase.Clone,DBLoadsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DBLoadsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnDB = MyBase.Columns("DB")
            Me.columnLoad_L1 = MyBase.Columns("Load_L1")
            Me.columnLoad_L2 = MyBase.Columns("Load_L2")
            Me.columnLoad_L3 = MyBase.Columns("Load_L3")
            Me.columnFactors_L1 = MyBase.Columns("Factors_L1")
            Me.columnFactors_L2 = MyBase.Columns("Factors_L2")
            Me.columnFactors_L3 = MyBase.Columns("Factors_L3")
            Me.columnKey = MyBase.Columns("Key")
            Me.columnIB_L1 = MyBase.Columns("IB_L1")
            Me.columnIB_L2 = MyBase.Columns("IB_L2")
            Me.columnIB_L3 = MyBase.Columns("IB_L3")
            Me.columnLoad_Total = MyBase.Columns("Load_Total")
            Me.columnN = MyBase.Columns("N")
            Me.columnDB_description = MyBase.Columns("db_description")
            Me.columnsupply_area = MyBase.Columns("supply_area")
            Me.columnload_density = MyBase.Columns("load_density")
            Me.columnpower_factor = MyBase.Columns("power_factor")
            Me.columndiversity = MyBase.Columns("diversity")
            Me.columnharmonics = MyBase.Columns("harmonics")
            Me.columnconnected_amps = MyBase.Columns("connected_amps")
            Me.columndiversified_amps = MyBase.Columns("diversified_amps")
            Me.columndiversified_spare_amps = MyBase.Columns("diversified_spare_amps")
            Me.columnconnected_kva = MyBase.Columns("connected_kva")
            Me.columndiversified_kva = MyBase.Columns("diversified_kva")
            Me.columndiversified_spare_kva = MyBase.Columns("diversified_spare_kva")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnDB = New Global.System.Data.DataColumn("DB", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDB)
            Me.columnLoad_L1 = New Global.System.Data.DataColumn("Load_L1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoad_L1)
            Me.columnLoad_L2 = New Global.System.Data.DataColumn("Load_L2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoad_L2)
            Me.columnLoad_L3 = New Global.System.Data.DataColumn("Load_L3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoad_L3)
            Me.columnFactors_L1 = New Global.System.Data.DataColumn("Factors_L1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFactors_L1)
            Me.columnFactors_L2 = New Global.System.Data.DataColumn("Factors_L2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFactors_L2)
            Me.columnFactors_L3 = New Global.System.Data.DataColumn("Factors_L3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFactors_L3)
            Me.columnKey = New Global.System.Data.DataColumn("Key", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKey)
            Me.columnIB_L1 = New Global.System.Data.DataColumn("IB_L1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIB_L1)
            Me.columnIB_L2 = New Global.System.Data.DataColumn("IB_L2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIB_L2)
            Me.columnIB_L3 = New Global.System.Data.DataColumn("IB_L3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIB_L3)
            Me.columnLoad_Total = New Global.System.Data.DataColumn("Load_Total", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoad_Total)
            Me.columnN = New Global.System.Data.DataColumn("N", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnN)
            Me.columnDB_description = New Global.System.Data.DataColumn("db_description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnDB_description.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "DB_description")
            Me.columnDB_description.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "DB_descriptionColumn")
            Me.columnDB_description.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnDB_description")
            Me.columnDB_description.ExtendedProperties.Add("Generator_UserColumnName", "db_description")
            MyBase.Columns.Add(Me.columnDB_description)
            Me.columnsupply_area = New Global.System.Data.DataColumn("supply_area", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsupply_area)
            Me.columnload_density = New Global.System.Data.DataColumn("load_density", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnload_density)
            Me.columnpower_factor = New Global.System.Data.DataColumn("power_factor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpower_factor)
            Me.columndiversity = New Global.System.Data.DataColumn("diversity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndiversity)
            Me.columnharmonics = New Global.System.Data.DataColumn("harmonics", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnharmonics)
            Me.columnconnected_amps = New Global.System.Data.DataColumn("connected_amps", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnconnected_amps)
            Me.columndiversified_amps = New Global.System.Data.DataColumn("diversified_amps", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndiversified_amps)
            Me.columndiversified_spare_amps = New Global.System.Data.DataColumn("diversified_spare_amps", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndiversified_spare_amps)
            Me.columnconnected_kva = New Global.System.Data.DataColumn("connected_kva", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnconnected_kva)
            Me.columndiversified_kva = New Global.System.Data.DataColumn("diversified_kva", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndiversified_kva)
            Me.columndiversified_spare_kva = New Global.System.Data.DataColumn("diversified_spare_kva", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndiversified_spare_kva)
            Me.columnDB.DefaultValue = CType("",String)
            Me.columnLoad_L1.DefaultValue = CType("",String)
            Me.columnLoad_L2.DefaultValue = CType("",String)
            Me.columnLoad_L3.DefaultValue = CType("",String)
            Me.columnFactors_L1.DefaultValue = CType("",String)
            Me.columnFactors_L2.DefaultValue = CType("",String)
            Me.columnFactors_L3.DefaultValue = CType("",String)
            Me.columnIB_L1.DefaultValue = CType("",String)
            Me.columnIB_L2.DefaultValue = CType("",String)
            Me.columnIB_L3.DefaultValue = CType("",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewDBLoadsRow() As DBLoadsRow
            Return CType(Me.NewRow,DBLoadsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DBLoadsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DBLoadsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.DBLoadsRowChangedEvent) Is Nothing) Then
                RaiseEvent DBLoadsRowChanged(Me, New DBLoadsRowChangeEvent(CType(e.Row,DBLoadsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.DBLoadsRowChangingEvent) Is Nothing) Then
                RaiseEvent DBLoadsRowChanging(Me, New DBLoadsRowChangeEvent(CType(e.Row,DBLoadsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.DBLoadsRowDeletedEvent) Is Nothing) Then
                RaiseEvent DBLoadsRowDeleted(Me, New DBLoadsRowChangeEvent(CType(e.Row,DBLoadsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.DBLoadsRowDeletingEvent) Is Nothing) Then
                RaiseEvent DBLoadsRowDeleting(Me, New DBLoadsRowChangeEvent(CType(e.Row,DBLoadsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveDBLoadsRow(ByVal row As DBLoadsRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As ActiveSupplyDataSet = New ActiveSupplyDataSet()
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
            attribute2.FixedValue = "DBLoadsDataTable"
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
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class supplyRow
        Inherits Global.System.Data.DataRow
        
        Private tablesupply As supplyDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablesupply = CType(Me.Table,supplyDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property description() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.descriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'description' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.descriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property description_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.description_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'description_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.description_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property title1_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.title1_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'title1_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.title1_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property supply_method() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.supply_methodColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'supply_method' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.supply_methodColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
