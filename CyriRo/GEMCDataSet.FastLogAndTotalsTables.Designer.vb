Option Strict Off
Option Explicit On

Partial Public Class GEMCDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class dtFastLogDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtFastLogRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event dtFastLogRowDeleted As dtFastLogRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Sub AdddtFastLogRow(ByVal row As dtFastLogRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Function AdddtFastLogRow( _
                    ByVal SerialNo As String,  _
                    ByVal LogDate As Date,  _
                    ByVal LogValue As Decimal,  _
                    ByVal ValueType As String,  _
                    ByVal MeterIndex As String,  _
                    ByVal MasterDesc As String,  _
                    ByVal MeterDesc As String,  _
                    ByVal PhaseType As String,  _
                    ByVal Phase As String,  _
                    ByVal PhaseVolts As Decimal,  _
                    ByVal LineVolts As Decimal,  _
                    ByVal Amps As Decimal,  _
                    ByVal kW As Decimal,  _
                    ByVal kVA As Decimal,  _
                    ByVal kVAr As Decimal,  _
                    ByVal AmpsDemand As Decimal,  _
                    ByVal PeakAmps As Decimal,  _
                    ByVal PowerFactor As Decimal,  _
                    ByVal System_kW As Decimal,  _
                    ByVal System_kVA As Decimal,  _
                    ByVal System_kVAr As Decimal,  _
                    ByVal System_kWDemand As Decimal,  _
                    ByVal System_PowerFactor As Decimal,  _
                    ByVal System_NeutralCurrent As Decimal,  _
                    ByVal PeakVolts As Decimal,  _
                    ByVal Frequency As Decimal,  _
                    ByVal System_kVADemand As Decimal,  _
                    ByVal System_kVArDemand As Decimal,  _
                    ByVal System_PeakHoldkWDemand As Decimal,  _
                    ByVal System_PeakHoldkVADemand As Decimal,  _
                    ByVal System_PeakHoldkVArDemand As Decimal,  _
                    ByVal System_Frequency As Decimal,  _
                    ByVal VoltsDemand As Decimal) As dtFastLogRow
            Dim rowdtFastLogRow As dtFastLogRow = CType(Me.NewRow,dtFastLogRow)
            Dim columnValuesArray() As Object = New Object() {SerialNo, LogDate, LogValue, ValueType, MeterIndex, MasterDesc, MeterDesc, PhaseType, Phase, PhaseVolts, LineVolts, Amps, kW, kVA, kVAr, AmpsDemand, PeakAmps, PowerFactor, System_kW, System_kVA, System_kVAr, System_kWDemand, System_PowerFactor, System_NeutralCurrent, PeakVolts, Frequency, System_kVADemand, System_kVArDemand, System_PeakHoldkWDemand, System_PeakHoldkVADemand, System_PeakHoldkVArDemand, System_Frequency, VoltsDemand}
            rowdtFastLogRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowdtFastLogRow)
            Return rowdtFastLogRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dtFastLogDataTable = CType(MyBase.Clone,dtFastLogDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtFastLogDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnSerialNo = MyBase.Columns("SerialNo")
            Me.columnLogDate = MyBase.Columns("LogDate")
            Me.columnLogValue = MyBase.Columns("LogValue")
            Me.columnValueType = MyBase.Columns("ValueType")
            Me.columnMeterIndex = MyBase.Columns("MeterIndex")
            Me.columnMasterDesc = MyBase.Columns("MasterDesc")
            Me.columnMeterDesc = MyBase.Columns("MeterDesc")
            Me.columnPhaseType = MyBase.Columns("PhaseType")
            Me.columnPhase = MyBase.Columns("Phase")
            Me.columnPhaseVolts = MyBase.Columns("PhaseVolts")
            Me.columnLineVolts = MyBase.Columns("LineVolts")
            Me.columnAmps = MyBase.Columns("Amps")
            Me.columnkW = MyBase.Columns("kW")
            Me.columnkVA = MyBase.Columns("kVA")
            Me.columnkVAr = MyBase.Columns("kVAr")
            Me.columnAmpsDemand = MyBase.Columns("AmpsDemand")
            Me.columnPeakAmps = MyBase.Columns("PeakAmps")
            Me.columnPowerFactor = MyBase.Columns("PowerFactor")
            Me.columnSystem_kW = MyBase.Columns("System_kW")
            Me.columnSystem_kVA = MyBase.Columns("System_kVA")
            Me.columnSystem_kVAr = MyBase.Columns("System_kVAr")
            Me.columnSystem_kWDemand = MyBase.Columns("System_kWDemand")
            Me.columnSystem_PowerFactor = MyBase.Columns("System_PowerFactor")
            Me.columnSystem_NeutralCurrent = MyBase.Columns("System_NeutralCurrent")
            Me.columnPeakVolts = MyBase.Columns("PeakVolts")
            Me.columnFrequency = MyBase.Columns("Frequency")
            Me.columnSystem_kVADemand = MyBase.Columns("System_kVADemand")
            Me.columnSystem_kVArDemand = MyBase.Columns("System_kVArDemand")
            Me.columnSystem_PeakHoldkWDemand = MyBase.Columns("System_PeakHoldkWDemand")
            Me.columnSystem_PeakHoldkVADemand = MyBase.Columns("System_PeakHoldkVADemand")
            Me.columnSystem_PeakHoldkVArDemand = MyBase.Columns("System_PeakHoldkVArDemand")
            Me.columnSystem_Frequency = MyBase.Columns("System_Frequency")
            Me.columnVoltsDemand = MyBase.Columns("VoltsDemand")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Private Sub InitClass()
            Me.columnSerialNo = New Global.System.Data.DataColumn("SerialNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSerialNo)
            Me.columnLogDate = New Global.System.Data.DataColumn("LogDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLogDate)
            Me.columnLogValue = New Global.System.Data.DataColumn("LogValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLogValue)
            Me.columnValueType = New Global.System.Data.DataColumn("ValueType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValueType)
            Me.columnMeterIndex = New Global.System.Data.DataColumn("MeterIndex", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeterIndex)
            Me.columnMasterDesc = New Global.System.Data.DataColumn("MasterDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMasterDesc)
            Me.columnMeterDesc = New Global.System.Data.DataColumn("MeterDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeterDesc)
            Me.columnPhaseType = New Global.System.Data.DataColumn("PhaseType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPhaseType)
            Me.columnPhase = New Global.System.Data.DataColumn("Phase", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPhase)
            Me.columnPhaseVolts = New Global.System.Data.DataColumn("PhaseVolts", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPhaseVolts)
            Me.columnLineVolts = New Global.System.Data.DataColumn("LineVolts", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineVolts)
            Me.columnAmps = New Global.System.Data.DataColumn("Amps", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmps)
            Me.columnkW = New Global.System.Data.DataColumn("kW", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkW)
            Me.columnkVA = New Global.System.Data.DataColumn("kVA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkVA)
            Me.columnkVAr = New Global.System.Data.DataColumn("kVAr", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkVAr)
            Me.columnAmpsDemand = New Global.System.Data.DataColumn("AmpsDemand", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmpsDemand)
            Me.columnPeakAmps = New Global.System.Data.DataColumn("PeakAmps", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeakAmps)
            Me.columnPowerFactor = New Global.System.Data.DataColumn("PowerFactor", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPowerFactor)
            Me.columnSystem_kW = New Global.System.Data.DataColumn("System_kW", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSystem_kW)
            Me.columnSystem_kVA = New Global.System.Data.DataColumn("System_kVA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSystem_kVA)
            Me.columnSystem_kVAr = New Global.System.Data.DataColumn("System_kVAr", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSystem_kVAr)
            Me.columnSystem_kWDemand = New Global.System.Data.DataColumn("System_kWDemand", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSystem_kWDemand)
            Me.columnSystem_PowerFactor = New Global.System.Data.DataColumn("System_PowerFactor", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSystem_PowerFactor)
            Me.columnSystem_NeutralCurrent = New Global.System.Data.DataColumn("System_NeutralCurrent", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSystem_NeutralCurrent)
            Me.columnPeakVolts = New Global.System.Data.DataColumn("PeakVolts", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeakVolts)
            Me.columnFrequency = New Global.System.Data.DataColumn("Frequency", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFrequency)
            Me.columnSystem_kVADemand = New Global.System.Data.DataColumn("System_kVADemand", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSystem_kVADemand)
            Me.columnSystem_kVArDemand = New Global.System.Data.DataColumn("System_kVArDemand", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSystem_kVArDemand)
            Me.columnSystem_PeakHoldkWDemand = New Global.System.Data.DataColumn("System_PeakHoldkWDemand", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSystem_PeakHoldkWDemand)
            Me.columnSystem_PeakHoldkVADemand = New Global.System.Data.DataColumn("System_PeakHoldkVADemand", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSystem_PeakHoldkVADemand)
            Me.columnSystem_PeakHoldkVArDemand = New Global.System.Data.DataColumn("System_PeakHoldkVArDemand", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSystem_PeakHoldkVArDemand)
            Me.columnSystem_Frequency = New Global.System.Data.DataColumn("System_Frequency", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSystem_Frequency)
            Me.columnVoltsDemand = New Global.System.Data.DataColumn("VoltsDemand", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVoltsDemand)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function NewdtFastLogRow() As dtFastLogRow
            Return CType(Me.NewRow,dtFastLogRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtFastLogRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtFastLogRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.dtFastLogRowChangedEvent) Is Nothing) Then
                RaiseEvent dtFastLogRowChanged(Me, New dtFastLogRowChangeEvent(CType(e.Row,dtFastLogRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.dtFastLogRowChangingEvent) Is Nothing) Then
                RaiseEvent dtFastLogRowChanging(Me, New dtFastLogRowChangeEvent(CType(e.Row,dtFastLogRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.dtFastLogRowDeletedEvent) Is Nothing) Then
                RaiseEvent dtFastLogRowDeleted(Me, New dtFastLogRowChangeEvent(CType(e.Row,dtFastLogRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.dtFastLogRowDeletingEvent) Is Nothing) Then
                RaiseEvent dtFastLogRowDeleting(Me, New dtFastLogRowChangeEvent(CType(e.Row,dtFastLogRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub RemovedtFastLogRow(ByVal row As dtFastLogRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As GEMCDataSet = New GEMCDataSet()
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
            attribute2.FixedValue = "dtFastLogDataTable"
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
    Partial Public Class dtFastLogTotalsDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtFastLogTotalsRow)
        
        Private columnSerialNo As Global.System.Data.DataColumn
        
        Private columnLogDate As Global.System.Data.DataColumn
        
        Private columnLogValue As Global.System.Data.DataColumn
        
        Private columnValueType As Global.System.Data.DataColumn
        
        Private columnMeterIndex As Global.System.Data.DataColumn
        
        Private columnMasterDesc As Global.System.Data.DataColumn
        
        Private columnMeterDesc As Global.System.Data.DataColumn
        
        Private columnPhaseType As Global.System.Data.DataColumn
        
        Private columnPhase As Global.System.Data.DataColumn
        
        Private columnPhaseVolts As Global.System.Data.DataColumn
        
        Private columnLineVolts As Global.System.Data.DataColumn
        
        Private columnAmps As Global.System.Data.DataColumn
        
        Private columnkW As Global.System.Data.DataColumn
        
        Private columnkVA As Global.System.Data.DataColumn
        
        Private columnkVAr As Global.System.Data.DataColumn
        
        Private columnAmpsDemand As Global.System.Data.DataColumn
        
        Private columnPeakAmps As Global.System.Data.DataColumn
        
        Private columnPowerFactor As Global.System.Data.DataColumn
        
        Private columnSystem_kW As Global.System.Data.DataColumn
        
        Private columnSystem_kVA As Global.System.Data.DataColumn
        
        Private columnSystem_kVAr As Global.System.Data.DataColumn
        
        Private columnSystem_kWDemand As Global.System.Data.DataColumn
        
        Private columnSystem_PowerFactor As Global.System.Data.DataColumn
        
        Private columnSystem_NeutralCurrent As Global.System.Data.DataColumn
        
        Private columnPeakVolts As Global.System.Data.DataColumn
        
        Private columnFrequency As Global.System.Data.DataColumn
        
        Private columnSystem_kVADemand As Global.System.Data.DataColumn
        
        Private columnSystem_kVArDemand As Global.System.Data.DataColumn
        
        Private columnSystem_PeakHoldkWDemand As Global.System.Data.DataColumn
        
        Private columnSystem_PeakHoldkVADemand As Global.System.Data.DataColumn
        
        Private columnSystem_PeakHoldkVArDemand As Global.System.Data.DataColumn
        
        Private columnSystem_Frequency As Global.System.Data.DataColumn
        
        Private columnVoltsDemand As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "dtFastLogTotals"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
         Global.System.Obsolete("This API supports obsolete formatter-based serialization. It should not be called or extended by application code.")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property SerialNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSerialNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property LogDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLogDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property LogValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLogValue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property ValueTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValueType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property MeterIndexColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeterIndex
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property MasterDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMasterDesc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property MeterDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMeterDesc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property PhaseTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPhaseType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property PhaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPhase
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property PhaseVoltsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPhaseVolts
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property LineVoltsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLineVolts
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property AmpsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmps
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property kWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property kVAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkVA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property kVArColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkVAr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property AmpsDemandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmpsDemand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property PeakAmpsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeakAmps
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property PowerFactorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPowerFactor
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property System_kWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSystem_kW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property System_kVAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSystem_kVA
            End Get
        End Property
        
    End Class
    
End Class
