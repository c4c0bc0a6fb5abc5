Partial Public Class GEMCDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class dtFastLogTotalsDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtFastLogTotalsRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property System_kVArColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSystem_kVAr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property System_kWDemandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSystem_kWDemand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property System_PowerFactorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSystem_PowerFactor
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property System_NeutralCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSystem_NeutralCurrent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property PeakVoltsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeakVolts
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property FrequencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFrequency
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property System_kVADemandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSystem_kVADemand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property System_kVArDemandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSystem_kVArDemand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property System_PeakHoldkWDemandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSystem_PeakHoldkWDemand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property System_PeakHoldkVADemandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSystem_PeakHoldkVADemand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property System_PeakHoldkVArDemandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSystem_PeakHoldkVArDemand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property System_FrequencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSystem_Frequency
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property VoltsDemandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVoltsDemand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtFastLogTotalsRow
            Get
                Return CType(Me.Rows(index),dtFastLogTotalsRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event dtFastLogTotalsRowChanging As dtFastLogTotalsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event dtFastLogTotalsRowChanged As dtFastLogTotalsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event dtFastLogTotalsRowDeleting As dtFastLogTotalsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event dtFastLogTotalsRowDeleted As dtFastLogTotalsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Sub AdddtFastLogTotalsRow(ByVal row As dtFastLogTotalsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Function AdddtFastLogTotalsRow( _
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
                    ByVal VoltsDemand As Decimal) As dtFastLogTotalsRow
            Dim rowdtFastLogTotalsRow As dtFastLogTotalsRow = CType(Me.NewRow,dtFastLogTotalsRow)
            Dim columnValuesArray() As Object = New Object() {SerialNo, LogDate, LogValue, ValueType, MeterIndex, MasterDesc, MeterDesc, PhaseType, Phase, PhaseVolts, LineVolts, Amps, kW, kVA, kVAr, AmpsDemand, PeakAmps, PowerFactor, System_kW, System_kVA, System_kVAr, System_kWDemand, System_PowerFactor, System_NeutralCurrent, PeakVolts, Frequency, System_kVADemand, System_kVArDemand, System_PeakHoldkWDemand, System_PeakHoldkVADemand, System_PeakHoldkVArDemand, System_Frequency, VoltsDemand}
            rowdtFastLogTotalsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowdtFastLogTotalsRow)
            Return rowdtFastLogTotalsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dtFastLogTotalsDataTable = CType(MyBase.Clone,dtFastLogTotalsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtFastLogTotalsDataTable()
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
        Public Function NewdtFastLogTotalsRow() As dtFastLogTotalsRow
            Return CType(Me.NewRow,dtFastLogTotalsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtFastLogTotalsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtFastLogTotalsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.dtFastLogTotalsRowChangedEvent) Is Nothing) Then
                RaiseEvent dtFastLogTotalsRowChanged(Me, New dtFastLogTotalsRowChangeEvent(CType(e.Row,dtFastLogTotalsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.dtFastLogTotalsRowChangingEvent) Is Nothing) Then
                RaiseEvent dtFastLogTotalsRowChanging(Me, New dtFastLogTotalsRowChangeEvent(CType(e.Row,dtFastLogTotalsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.dtFastLogTotalsRowDeletedEvent) Is Nothing) Then
                RaiseEvent dtFastLogTotalsRowDeleted(Me, New dtFastLogTotalsRowChangeEvent(CType(e.Row,dtFastLogTotalsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.dtFastLogTotalsRowDeletingEvent) Is Nothing) Then
                RaiseEvent dtFastLogTotalsRowDeleting(Me, New dtFastLogTotalsRowChangeEvent(CType(e.Row,dtFastLogTotalsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub RemovedtFastLogTotalsRow(ByVal row As dtFastLogTotalsRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
