Option Strict Off
Option Explicit On

Partial Public Class DBCircuitResultsDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ResultRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetRCD_aNull()
            Me(Me.tableResult.RCD_aColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsRCD_BSENNull() As Boolean
            Return Me.IsNull(Me.tableResult.RCD_BSENColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetRCD_BSENNull()
            Me(Me.tableResult.RCD_BSENColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsRemarksCircuitNull() As Boolean
            Return Me.IsNull(Me.tableResult.RemarksCircuitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetRemarksCircuitNull()
            Me(Me.tableResult.RemarksCircuitColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    Partial Public Class DBRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableDB = CType(Me.Table,DBDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Description() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.DescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Description' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.DescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Location() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.LocationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Location' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.LocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Ip() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.IpColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ip' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.IpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property TypeOfWiring() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.TypeOfWiringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TypeOfWiring' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.TypeOfWiringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property key() As String
            Get
                Return CType(Me(Me.tableDB.keyColumn),String)
            End Get
            Set
                Me(Me.tableDB.keyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DetailsOfCircuitWhenTesting() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.DetailsOfCircuitWhenTestingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DetailsOfCircuitWhenTesting' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.DetailsOfCircuitWhenTestingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Instrument_continuity() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.Instrument_continuityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Instrument_continuity' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.Instrument_continuityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Instrument_insulation_resistance() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.Instrument_insulation_resistanceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Instrument_insulation_resistance' in table 'DB' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.Instrument_insulation_resistanceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Instrument_earth_fault_loop_impedance() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.Instrument_earth_fault_loop_impedanceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Instrument_earth_fault_loop_impedance' in table 'DB' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.Instrument_earth_fault_loop_impedanceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Instrument_rcd() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.Instrument_rcdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Instrument_rcd' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.Instrument_rcdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Instrument_earth_electrode_resistance() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.Instrument_earth_electrode_resistanceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Instrument_earth_electrode_resistance' in table 'DB' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.Instrument_earth_electrode_resistanceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property tested_by_name() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.tested_by_nameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'tested_by_name' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.tested_by_nameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property tested_by_signature() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableDB.tested_by_signatureColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'tested_by_signature' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.tested_by_signatureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property tested_by_date() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.tested_by_dateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'tested_by_date' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.tested_by_dateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property reference() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.referenceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'reference' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.referenceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property version() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.versionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'version' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.versionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property polarity_confirm() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.polarity_confirmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'polarity_confirm' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.polarity_confirmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property phase_seq_confirm() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.phase_seq_confirmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'phase_seq_confirm' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.phase_seq_confirmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property zs() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.zsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'zs' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.zsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Voltage() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.VoltageColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Voltage' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.VoltageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property phase() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.phaseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'phase' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.phaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property OCPD_BSEN() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.OCPD_BSENColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OCPD_BSEN' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.OCPD_BSENColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property OCPD_Rating() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.OCPD_RatingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OCPD_Rating' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.OCPD_RatingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RCD_BSEN() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.RCD_BSENColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RCD_BSEN' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.RCD_BSENColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RCD_mA() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.RCD_mAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RCD_mA' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.RCD_mAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RCD_Poles() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.RCD_PolesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RCD_Poles' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.RCD_PolesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RCD_IDN() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.RCD_IDNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RCD_IDN' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.RCD_IDNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RCD_5IDN() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.RCD_5IDNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RCD_5IDN' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.RCD_5IDNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Instrument_MultiFunctional() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.Instrument_MultiFunctionalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Instrument_MultiFunctional' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.Instrument_MultiFunctionalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property tested_by_position() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.tested_by_positionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'tested_by_position' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.tested_by_positionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SupplyFrom() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.SupplyFromColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SupplyFrom' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.SupplyFromColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property OtherWire() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.OtherWireColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OtherWire' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.OtherWireColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MaxZsPer() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.MaxZsPerColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxZsPer' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.MaxZsPerColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CompanyDetails() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.CompanyDetailsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CompanyDetails' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.CompanyDetailsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property prefix() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.prefixColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'prefix' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.prefixColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SPD_Details() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.SPD_DetailsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SPD_Details' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.SPD_DetailsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SPD_Status() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.SPD_StatusColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SPD_Status' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.SPD_StatusColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
