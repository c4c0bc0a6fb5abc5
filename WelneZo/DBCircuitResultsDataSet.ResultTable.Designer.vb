Partial Public Class DBCircuitResultsDataSet
    Inherits Global.System.Data.DataSet

    Partial Public Class ResultDataTable
        Inherits Global.System.Data.TypedTableBase(Of ResultRow)

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public Event ResultRowChanged As ResultRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public Event ResultRowDeleting As ResultRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public Event ResultRowDeleted As ResultRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public Overloads Sub AddResultRow(ByVal row As ResultRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public Overloads Function AddResultRow(ByVal No As String, ByVal Description As String, ByVal TypeWiring As String, ByVal ReferenceMethod As String, ByVal PointsServed As String, ByVal Live As String, ByVal cpc As String, ByVal maxTime As String, ByVal opd_ As String, ByVal opd_type As String, ByVal opd_rating As String, ByVal opd_ka As String, ByVal maxZs As String, ByVal ring_r1 As String, ByVal ring_r2 As String, ByVal ring_rn As String, ByVal R1R2 As String, ByVal R2 As String, ByVal MOhms_LL As String, ByVal MOhms_LE As String, ByVal Polarity As String, ByVal Zs As String, ByVal RCD_ma As String, ByVal RCD_time_In As String, ByVal RCD_time_5In As String, ByVal RCD_test_operation As String, ByVal parentDBRowByDB_Result As DBRow, ByVal key As String, ByVal TestVolts As String, ByVal AFDD As String, ByVal RCDtype As String, ByVal RCD_a As String, ByVal RCD_BSEN As String, ByVal RemarksCircuit As String) As ResultRow
            Dim rowResultRow As ResultRow = CType(Me.NewRow, ResultRow)
            Dim columnValuesArray() As Object = New Object() {No, Description, TypeWiring, ReferenceMethod, PointsServed, Live, cpc, maxTime, opd_, opd_type, opd_rating, opd_ka, maxZs, ring_r1, ring_r2, ring_rn, R1R2, R2, MOhms_LL, MOhms_LE, Polarity, Zs, RCD_ma, RCD_time_In, RCD_time_5In, RCD_test_operation, Nothing, key, TestVolts, AFDD, RCDtype, RCD_a, RCD_BSEN, RemarksCircuit}
            If (Not (parentDBRowByDB_Result) Is Nothing) Then
                columnValuesArray(26) = parentDBRowByDB_Result(4)
            End If
            rowResultRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowResultRow)
            Return rowResultRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public Function FindBykey(ByVal key As String) As ResultRow
            Return CType(Me.Rows.Find(New Object() {key}), ResultRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ResultDataTable = CType(MyBase.Clone, ResultDataTable)
            cln.InitVars()
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ResultDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Friend Sub InitVars()
            Me.columnNo = MyBase.Columns("No")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnTypeWiring = MyBase.Columns("TypeWiring")
            Me.columnReferenceMethod = MyBase.Columns("ReferenceMethod")
            Me.columnPointsServed = MyBase.Columns("PointsServed")
            Me.columnLive = MyBase.Columns("Live")
            Me.columncpc = MyBase.Columns("cpc")
            Me.columnmaxTime = MyBase.Columns("maxTime")
            Me.columnopd_ = MyBase.Columns("opd_")
            Me.columnopd_type = MyBase.Columns("opd_type")
            Me.columnopd_rating = MyBase.Columns("opd_rating")
            Me.columnopd_ka = MyBase.Columns("opd_ka")
            Me.columnmaxZs = MyBase.Columns("maxZs")
            Me.columnring_r1 = MyBase.Columns("ring_r1")
            Me.columnring_r2 = MyBase.Columns("ring_r2")
            Me.columnring_rn = MyBase.Columns("ring_rn")
            Me.columnR1R2 = MyBase.Columns("R1R2")
            Me.columnR2 = MyBase.Columns("R2")
            Me.columnMOhms_LL = MyBase.Columns("MOhms_LL")
            Me.columnMOhms_LE = MyBase.Columns("MOhms_LE")
            Me.columnPolarity = MyBase.Columns("Polarity")
            Me.columnZs = MyBase.Columns("Zs")
            Me.columnRCD_ma = MyBase.Columns("RCD_ma")
            Me.columnRCD_time_In = MyBase.Columns("RCD_time_In")
            Me.columnRCD_time_5In = MyBase.Columns("RCD_time_5In")
            Me.columnRCD_test_operation = MyBase.Columns("RCD_test_operation")
            Me.columndbkey = MyBase.Columns("dbkey")
            Me.columnkey = MyBase.Columns("key")
            Me.columnTestVolts = MyBase.Columns("TestVolts")
            Me.columnAFDD = MyBase.Columns("AFDD")
            Me.columnRCDtype = MyBase.Columns("RCDtype")
            Me.columnRCD_a = MyBase.Columns("RCD_A")
            Me.columnRCD_BSEN = MyBase.Columns("RCD_BSEN")
            Me.columnRemarksCircuit = MyBase.Columns("RemarksCircuit")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Private Sub InitClass()
            Me.columnNo = New Global.System.Data.DataColumn("No", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNo)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnTypeWiring = New Global.System.Data.DataColumn("TypeWiring", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTypeWiring)
            Me.columnReferenceMethod = New Global.System.Data.DataColumn("ReferenceMethod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReferenceMethod)
            Me.columnPointsServed = New Global.System.Data.DataColumn("PointsServed", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPointsServed)
            Me.columnLive = New Global.System.Data.DataColumn("Live", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLive)
            Me.columncpc = New Global.System.Data.DataColumn("cpc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncpc)
            Me.columnmaxTime = New Global.System.Data.DataColumn("maxTime", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxTime)
            Me.columnopd_ = New Global.System.Data.DataColumn("opd_", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnopd_)
            Me.columnopd_type = New Global.System.Data.DataColumn("opd_type", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnopd_type)
            Me.columnopd_rating = New Global.System.Data.DataColumn("opd_rating", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnopd_rating)
            Me.columnopd_ka = New Global.System.Data.DataColumn("opd_ka", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnopd_ka)
            Me.columnmaxZs = New Global.System.Data.DataColumn("maxZs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxZs)
            Me.columnring_r1 = New Global.System.Data.DataColumn("ring_r1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnring_r1)
            Me.columnring_r2 = New Global.System.Data.DataColumn("ring_r2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnring_r2)
            Me.columnring_rn = New Global.System.Data.DataColumn("ring_rn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnring_rn)
            Me.columnR1R2 = New Global.System.Data.DataColumn("R1R2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnR1R2)
            Me.columnR2 = New Global.System.Data.DataColumn("R2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnR2)
            Me.columnMOhms_LL = New Global.System.Data.DataColumn("MOhms_LL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMOhms_LL)
            Me.columnMOhms_LE = New Global.System.Data.DataColumn("MOhms_LE", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMOhms_LE)
            Me.columnPolarity = New Global.System.Data.DataColumn("Polarity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPolarity)
            Me.columnZs = New Global.System.Data.DataColumn("Zs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZs)
            Me.columnRCD_ma = New Global.System.Data.DataColumn("RCD_ma", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRCD_ma)
            Me.columnRCD_time_In = New Global.System.Data.DataColumn("RCD_time_In", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRCD_time_In)
            Me.columnRCD_time_5In = New Global.System.Data.DataColumn("RCD_time_5In", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRCD_time_5In)
            Me.columnRCD_test_operation = New Global.System.Data.DataColumn("RCD_test_operation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRCD_test_operation)
            Me.columndbkey = New Global.System.Data.DataColumn("dbkey", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndbkey)
            Me.columnkey = New Global.System.Data.DataColumn("key", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkey)
            Me.columnTestVolts = New Global.System.Data.DataColumn("TestVolts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTestVolts)
            Me.columnAFDD = New Global.System.Data.DataColumn("AFDD", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAFDD)
            Me.columnRCDtype = New Global.System.Data.DataColumn("RCDtype", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRCDtype)
            Me.columnRCD_a = New Global.System.Data.DataColumn("RCD_A", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnRCD_a.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "RCD_a")
            Me.columnRCD_a.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "RCD_aColumn")
            Me.columnRCD_a.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnRCD_a")
            Me.columnRCD_a.ExtendedProperties.Add("Generator_UserColumnName", "RCD_A")
            MyBase.Columns.Add(Me.columnRCD_a)
            Me.columnRCD_BSEN = New Global.System.Data.DataColumn("RCD_BSEN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRCD_BSEN)
            Me.columnRemarksCircuit = New Global.System.Data.DataColumn("RemarksCircuit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemarksCircuit)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("ResultKey1", New Global.System.Data.DataColumn() {Me.columnkey}, True))
            Me.columnkey.AllowDBNull = False
            Me.columnkey.Unique = True
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public Function NewResultRow() As ResultRow
            Return CType(Me.NewRow, ResultRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ResultRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ResultRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ResultRowChangedEvent) Is Nothing) Then
                RaiseEvent ResultRowChanged(Me, New ResultRowChangeEvent(CType(e.Row, ResultRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ResultRowChangingEvent) Is Nothing) Then
                RaiseEvent ResultRowChanging(Me, New ResultRowChangeEvent(CType(e.Row, ResultRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ResultRowDeletedEvent) Is Nothing) Then
                RaiseEvent ResultRowDeleted(Me, New ResultRowChangeEvent(CType(e.Row, ResultRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ResultRowDeletingEvent) Is Nothing) Then
                RaiseEvent ResultRowDeleting(Me, New ResultRowChangeEvent(CType(e.Row, ResultRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public Sub RemoveResultRow(ByVal row As ResultRow)
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DBCircuitResultsDataSet = New DBCircuitResultsDataSet()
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
            attribute2.FixedValue = "ResultDataTable"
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
                        schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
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
    <Global.System.Serializable(), Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>
    Partial Public Class DBDataTable
        Inherits Global.System.Data.TypedTableBase(Of DBRow)

        Private columnDescription As Global.System.Data.DataColumn

        Private columnLocation As Global.System.Data.DataColumn

        Private columnIp As Global.System.Data.DataColumn

        Private columnTypeOfWiring As Global.System.Data.DataColumn

        Private columnkey As Global.System.Data.DataColumn

        Private columnDetailsOfCircuitWhenTesting As Global.System.Data.DataColumn

        Private columnInstrument_continuity As Global.System.Data.DataColumn

        Private columnInstrument_insulation_resistance As Global.System.Data.DataColumn

        Private columnInstrument_earth_fault_loop_impedance As Global.System.Data.DataColumn

        Private columnInstrument_rcd As Global.System.Data.DataColumn

        Private columnInstrument_earth_electrode_resistance As Global.System.Data.DataColumn

        Private columntested_by_name As Global.System.Data.DataColumn

        Private columntested_by_signature As Global.System.Data.DataColumn

        Private columntested_by_date As Global.System.Data.DataColumn

        Private columnreference As Global.System.Data.DataColumn

        Private columnversion As Global.System.Data.DataColumn

        Private columnpolarity_confirm As Global.System.Data.DataColumn

        Private columnphase_seq_confirm As Global.System.Data.DataColumn

        Private columnzs As Global.System.Data.DataColumn

        Private columnVoltage As Global.System.Data.DataColumn

        Private columnphase As Global.System.Data.DataColumn

        Private columnOCPD_BSEN As Global.System.Data.DataColumn

        Private columnOCPD_Rating As Global.System.Data.DataColumn

        Private columnRCD_BSEN As Global.System.Data.DataColumn

        Private columnRCD_mA As Global.System.Data.DataColumn

        Private columnRCD_Poles As Global.System.Data.DataColumn

        Private columnRCD_IDN As Global.System.Data.DataColumn

        Private columnRCD_5IDN As Global.System.Data.DataColumn

        Private columnInstrument_MultiFunctional As Global.System.Data.DataColumn

        Private columntested_by_position As Global.System.Data.DataColumn

        Private columnSupplyFrom As Global.System.Data.DataColumn

        Private columnOtherWire As Global.System.Data.DataColumn

        Private columnMaxZsPer As Global.System.Data.DataColumn

        Private columnTopLogo As Global.System.Data.DataColumn

        Private columnTopLogoScheme As Global.System.Data.DataColumn

        Private columnCompanyDetails As Global.System.Data.DataColumn

        Private columnprefix As Global.System.Data.DataColumn

        Private columnSPD_Details As Global.System.Data.DataColumn

        Private columnSPD_Status As Global.System.Data.DataColumn

        Private columnDBimage1 As Global.System.Data.DataColumn

        Private columnDBimage2 As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public Sub New()
            MyBase.New
            Me.TableName = "DB"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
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

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property LocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocation
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property IpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIp
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property TypeOfWiringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTypeOfWiring
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property keyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkey
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property DetailsOfCircuitWhenTestingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDetailsOfCircuitWhenTesting
            End Get
        End Property

    End Class

End Class
