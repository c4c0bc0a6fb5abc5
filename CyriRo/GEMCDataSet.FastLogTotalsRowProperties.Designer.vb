Option Strict Off
Option Explicit On

Partial Public Class GEMCDataSet
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class dtFastLogTotalsRow
        Inherits Global.System.Data.DataRow
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PhaseType() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.PhaseTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PhaseType' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.PhaseTypeColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Phase() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.PhaseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Phase' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.PhaseColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PhaseVolts() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.PhaseVoltsColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PhaseVolts' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.PhaseVoltsColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property LineVolts() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.LineVoltsColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LineVolts' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.LineVoltsColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Amps() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.AmpsColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Amps' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.AmpsColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property kW() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.kWColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kW' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.kWColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property kVA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.kVAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kVA' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.kVAColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property kVAr() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.kVArColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kVAr' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.kVArColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property AmpsDemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.AmpsDemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AmpsDemand' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.AmpsDemandColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PeakAmps() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.PeakAmpsColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PeakAmps' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.PeakAmpsColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PowerFactor() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.PowerFactorColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PowerFactor' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.PowerFactorColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_kW() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.System_kWColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_kW' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.System_kWColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_kVA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.System_kVAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_kVA' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.System_kVAColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_kVAr() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.System_kVArColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_kVAr' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.System_kVArColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_kWDemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.System_kWDemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_kWDemand' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.System_kWDemandColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_PowerFactor() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.System_PowerFactorColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_PowerFactor' in table 'dtFastLogTotals' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.System_PowerFactorColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_NeutralCurrent() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.System_NeutralCurrentColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_NeutralCurrent' in table 'dtFastLogTotals' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.System_NeutralCurrentColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PeakVolts() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.PeakVoltsColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PeakVolts' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.PeakVoltsColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Frequency() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.FrequencyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Frequency' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.FrequencyColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_kVADemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.System_kVADemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_kVADemand' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.System_kVADemandColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_kVArDemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.System_kVArDemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_kVArDemand' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.System_kVArDemandColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_PeakHoldkWDemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.System_PeakHoldkWDemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_PeakHoldkWDemand' in table 'dtFastLogTotals' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.System_PeakHoldkWDemandColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_PeakHoldkVADemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.System_PeakHoldkVADemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_PeakHoldkVADemand' in table 'dtFastLogTotals' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.System_PeakHoldkVADemandColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_PeakHoldkVArDemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.System_PeakHoldkVArDemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_PeakHoldkVArDemand' in table 'dtFastLogTotals' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.System_PeakHoldkVArDemandColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property System_Frequency() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.System_FrequencyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'System_Frequency' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.System_FrequencyColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property VoltsDemand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabledtFastLogTotals.VoltsDemandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VoltsDemand' in table 'dtFastLogTotals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtFastLogTotals.VoltsDemandColumn) = value
            End Set
        End Property
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsSerialNoNull() As Boolean
            Return Me.IsNull(Me.tabledtFastLogTotals.SerialNoColumn)
        End Function
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetSerialNoNull()
            Me(Me.tabledtFastLogTotals.SerialNoColumn) = Global.System.Convert.DBNull
        End Sub
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsLogDateNull() As Boolean
            Return Me.IsNull(Me.tabledtFastLogTotals.LogDateColumn)
        End Function
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetLogDateNull()
            Me(Me.tabledtFastLogTotals.LogDateColumn) = Global.System.Convert.DBNull
        End Sub
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsLogValueNull() As Boolean
            Return Me.IsNull(Me.tabledtFastLogTotals.LogValueColumn)
        End Function
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetLogValueNull()
            Me(Me.tabledtFastLogTotals.LogValueColumn) = Global.System.Convert.DBNull
        End Sub
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsValueTypeNull() As Boolean
            Return Me.IsNull(Me.tabledtFastLogTotals.ValueTypeColumn)
        End Function
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetValueTypeNull()
            Me(Me.tabledtFastLogTotals.ValueTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsMeterIndexNull() As Boolean
            Return Me.IsNull(Me.tabledtFastLogTotals.MeterIndexColumn)
        End Function
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetMeterIndexNull()
            Me(Me.tabledtFastLogTotals.MeterIndexColumn) = Global.System.Convert.DBNull
        End Sub
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsMasterDescNull() As Boolean
            Return Me.IsNull(Me.tabledtFastLogTotals.MasterDescColumn)
        End Function
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetMasterDescNull()
            Me(Me.tabledtFastLogTotals.MasterDescColumn) = Global.System.Convert.DBNull
        End Sub
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsMeterDescNull() As Boolean
            Return Me.IsNull(Me.tabledtFastLogTotals.MeterDescColumn)
        End Function
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetMeterDescNull()
            Me(Me.tabledtFastLogTotals.MeterDescColumn) = Global.System.Convert.DBNull
        End Sub
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsPhaseTypeNull() As Boolean
            Return Me.IsNull(Me.tabledtFastLogTotals.PhaseTypeColumn)
        End Function
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetPhaseTypeNull()
            Me(Me.tabledtFastLogTotals.PhaseTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsPhaseNull() As Boolean
            Return Me.IsNull(Me.tabledtFastLogTotals.PhaseColumn)
        End Function
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetPhaseNull()
            Me(Me.tabledtFastLogTotals.PhaseColumn) = Global.System.Convert.DBNull
        End Sub
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsPhaseVoltsNull() As Boolean
            Return Me.IsNull(Me.tabledtFastLogTotals.PhaseVoltsColumn)
        End Function
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetPhaseVoltsNull()
            Me(Me.tabledtFastLogTotals.PhaseVoltsColumn) = Global.System.Convert.DBNull
        End Sub
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsLineVoltsNull() As Boolean
            Return Me.IsNull(Me.tabledtFastLogTotals.LineVoltsColumn)
        End Function
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetLineVoltsNull()
            Me(Me.tabledtFastLogTotals.LineVoltsColumn) = Global.System.Convert.DBNull
        End Sub
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsAmpsNull() As Boolean
            Return Me.IsNull(Me.tabledtFastLogTotals.AmpsColumn)
        End Function
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetAmpsNull()
            Me(Me.tabledtFastLogTotals.AmpsColumn) = Global.System.Convert.DBNull
        End Sub
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IskWNull() As Boolean
            Return Me.IsNull(Me.tabledtFastLogTotals.kWColumn)
        End Function
        
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
        Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetkWNull()
            Me(Me.tabledtFastLogTotals.kWColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
