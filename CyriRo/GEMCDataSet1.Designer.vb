Option Strict Off
Option Explicit On

Partial Public Class GEMCDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class dtEnergyLogTotalsRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtEnergyLogTotals As dtEnergyLogTotalsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetPhaseTypeNull()
            Me(Me.tabledtEnergyLogTotals.PhaseTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsPhaseNull() As Boolean
            Return Me.IsNull(Me.tabledtEnergyLogTotals.PhaseColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetPhaseNull()
            Me(Me.tabledtEnergyLogTotals.PhaseColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsMinNull() As Boolean
            Return Me.IsNull(Me.tabledtEnergyLogTotals.MinColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetMinNull()
            Me(Me.tabledtEnergyLogTotals.MinColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsAvgNull() As Boolean
            Return Me.IsNull(Me.tabledtEnergyLogTotals.AvgColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetAvgNull()
            Me(Me.tabledtEnergyLogTotals.AvgColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsMaxNull() As Boolean
            Return Me.IsNull(Me.tabledtEnergyLogTotals.MaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetMaxNull()
            Me(Me.tabledtEnergyLogTotals.MaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function GetdtEnergyLogRows() As dtEnergyLogRow()
            If (Me.Table.ChildRelations("dtEnergyLog_dtEnergyLogTotals") Is Nothing) Then
                Return New dtEnergyLogRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("dtEnergyLog_dtEnergyLogTotals")),dtEnergyLogRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class dtFastLogRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtFastLog As dtFastLogDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtFastLog = CType(Me.Table,dtFastLogDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property SerialNo() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.SerialNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SerialNo' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.SerialNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property LogDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.LogDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LogDate' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.LogDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property LogValue() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.LogValueColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LogValue' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.LogValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property ValueType() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.ValueTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ValueType' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.ValueTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property MeterIndex() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.MeterIndexColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MeterIndex' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.MeterIndexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property MasterDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.MasterDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MasterDesc' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.MasterDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property MeterDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.MeterDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MeterDesc' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.MeterDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PhaseType() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.PhaseTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PhaseType' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.PhaseTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Phase() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.PhaseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Phase' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.PhaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PhaseVolts() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.PhaseVoltsColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PhaseVolts' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.PhaseVoltsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property LineVolts() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.LineVoltsColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LineVolts' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.LineVoltsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Amps() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.AmpsColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Amps' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.AmpsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property kW() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.kWColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kW' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.kWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property kVA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.kVAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kVA' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.kVAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property kVAr() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.kVArColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kVAr' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.kVArColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property AmpsDemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.AmpsDemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AmpsDemand' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.AmpsDemandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PeakAmps() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.PeakAmpsColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PeakAmps' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.PeakAmpsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PowerFactor() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.PowerFactorColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PowerFactor' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.PowerFactorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_kW() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.System_kWColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_kW' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.System_kWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_kVA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.System_kVAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_kVA' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.System_kVAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_kVAr() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.System_kVArColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_kVAr' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.System_kVArColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_kWDemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.System_kWDemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_kWDemand' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.System_kWDemandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_PowerFactor() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.System_PowerFactorColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_PowerFactor' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.System_PowerFactorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_NeutralCurrent() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.System_NeutralCurrentColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_NeutralCurrent' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.System_NeutralCurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PeakVolts() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.PeakVoltsColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PeakVolts' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.PeakVoltsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Frequency() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.FrequencyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Frequency' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.FrequencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_kVADemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.System_kVADemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_kVADemand' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.System_kVADemandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_kVArDemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.System_kVArDemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_kVArDemand' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.System_kVArDemandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_PeakHoldkWDemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.System_PeakHoldkWDemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_PeakHoldkWDemand' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.System_PeakHoldkWDemandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_PeakHoldkVADemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.System_PeakHoldkVADemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_PeakHoldkVADemand' in table 'dtFastLog' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.System_PeakHoldkVADemandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_PeakHoldkVArDemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.System_PeakHoldkVArDemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_PeakHoldkVArDemand' in table 'dtFastLog' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.System_PeakHoldkVArDemandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_Frequency() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLog.System_FrequencyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_Frequency' in table 'dtFastLog' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLog.System_FrequencyColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
