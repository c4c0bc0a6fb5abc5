Option Strict Off
Option Explicit On

Partial Public Class ActiveSupplyDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class supplyRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property supply_method_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.supply_method_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'supply_method_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.supply_method_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property phase_voltage() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.phase_voltageColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'phase_voltage' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.phase_voltageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property phase_voltage_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.phase_voltage_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'phase_voltage_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.phase_voltage_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property earthing_system() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.earthing_systemColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'earthing_system' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.earthing_systemColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property earthing_system_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.earthing_system_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'earthing_system_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.earthing_system_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property fault_current_3ph_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.fault_current_3ph_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fault_current_3ph_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.fault_current_3ph_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property fault_current_1ph_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.fault_current_1ph_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fault_current_1ph_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.fault_current_1ph_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Isc3ph() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.Isc3phColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Isc3ph' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.Isc3phColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Ze3ph() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.Ze3phColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ze3ph' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.Ze3phColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pf3ph() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.pf3phColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pf3ph' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.pf3phColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Isc1ph() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.Isc1phColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Isc1ph' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.Isc1phColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Ze1ph() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.Ze1phColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ze1ph' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.Ze1phColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pf1ph() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.pf1phColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pf1ph' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.pf1phColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Ief() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.IefColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ief' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.IefColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Ze() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ZeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ze' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ZeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Re() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ReColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Re' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ReColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property earthing_conductor_Z_CSA() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.earthing_conductor_Z_CSAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'earthing_conductor_Z_CSA' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.earthing_conductor_Z_CSAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property earth_fault_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.earth_fault_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'earth_fault_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.earth_fault_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property earthing_conductor_Z_CSA_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.earthing_conductor_Z_CSA_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'earthing_conductor_Z_CSA_label' in table 'supply' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.earthing_conductor_Z_CSA_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Re_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.Re_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Re_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.Re_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property earth_fault_settings_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.earth_fault_settings_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'earth_fault_settings_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.earth_fault_settings_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property voltage_drop_limit_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.voltage_drop_limit_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'voltage_drop_limit_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.voltage_drop_limit_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property voltage_drop_limit() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.voltage_drop_limitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'voltage_drop_limit' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.voltage_drop_limitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property premises_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.premises_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'premises_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.premises_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property premises() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.premisesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'premises' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.premisesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pd_suppler_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.pd_suppler_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pd_suppler_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.pd_suppler_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pd_supplier() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.pd_supplierColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pd_supplier' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.pd_supplierColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property main_pd_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.main_pd_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'main_pd_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.main_pd_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property main_pd() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.main_pdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'main_pd' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.main_pdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_l1() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ib_l1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ib_l1' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ib_l1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_l2() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ib_l2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ib_l2' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ib_l2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_l3() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ib_l3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ib_l3' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ib_l3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property phase_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.phase_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'phase_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.phase_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_l1_df() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ib_l1_dfColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ib_l1_df' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ib_l1_dfColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_l2_df() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ib_l2_dfColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ib_l2_df' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ib_l2_dfColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_l3_df() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ib_l3_dfColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ib_l3_df' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ib_l3_dfColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_l1_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ib_l1_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ib_l1_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ib_l1_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_l2_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ib_l2_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ib_l2_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ib_l2_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_l3_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ib_l3_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ib_l3_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ib_l3_spColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
