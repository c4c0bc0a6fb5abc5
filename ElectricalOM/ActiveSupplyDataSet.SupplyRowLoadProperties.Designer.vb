Option Strict Off
Option Explicit On

Partial Public Class ActiveSupplyDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class supplyRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property kva_l1_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.kva_l1_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kva_l1_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.kva_l1_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property kva_l2_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.kva_l2_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kva_l2_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.kva_l2_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property kva_l3_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.kva_l3_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kva_l3_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.kva_l3_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property kw_l1_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.kw_l1_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kw_l1_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.kw_l1_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property kw_l2_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.kw_l2_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kw_l2_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.kw_l2_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property kw_l3_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.kw_l3_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kw_l3_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.kw_l3_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property kvar_l1_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.kvar_l1_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kvar_l1_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.kvar_l1_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property kvar_l2_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.kvar_l2_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kvar_l2_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.kvar_l2_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property kvar_l3_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.kvar_l3_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kvar_l3_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.kvar_l3_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pf_l1_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.pf_l1_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pf_l1_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.pf_l1_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pf_l2_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.pf_l2_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pf_l2_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.pf_l2_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pf_l3_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.pf_l3_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pf_l3_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.pf_l3_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property spare_per() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.spare_perColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'spare_per' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.spare_perColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property main_cable() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.main_cableColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'main_cable' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.main_cableColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property connected_load_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.connected_load_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'connected_load_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.connected_load_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property diversified_load_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.diversified_load_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'diversified_load_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.diversified_load_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property spare_load_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.spare_load_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'spare_load_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.spare_load_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property main_cable_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.main_cable_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'main_cable_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.main_cable_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ib_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ib_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ib_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property absorbed_power_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.absorbed_power_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'absorbed_power_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.absorbed_power_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_n() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ib_nColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ib_n' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ib_nColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_n_df() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ib_n_dfColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ib_n_df' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ib_n_dfColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_n_sp() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.ib_n_spColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ib_n_sp' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.ib_n_spColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property kva_total() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.kva_totalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kva_total' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.kva_totalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property kw_total() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.kw_totalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kw_total' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.kw_totalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property kvar_total() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.kvar_totalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'kvar_total' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.kvar_totalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property total_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.total_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'total_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.total_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property spare_per_label() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.spare_per_labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'spare_per_label' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.spare_per_labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property spare_per_L1() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.spare_per_L1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'spare_per_L1' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.spare_per_L1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property spare_per_L2() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.spare_per_L2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'spare_per_L2' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.spare_per_L2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property spare_per_L3() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.spare_per_L3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'spare_per_L3' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.spare_per_L3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property L1_TXT() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.L1_TXTColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L1_TXT' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.L1_TXTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property L2_TXT() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.L2_TXTColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L2_TXT' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.L2_TXTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property L3_TXT() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.L3_TXTColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'L3_TXT' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.L3_TXTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property N_TXT() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.N_TXTColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'N_TXT' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.N_TXTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cmin() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.cminColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cmin' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.cminColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cmax() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.cmaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cmax' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.cmaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property isc_max() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.isc_maxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'isc_max' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.isc_maxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property isc_min() As String
            Get
                Try 
                    Return CType(Me(Me.tablesupply.isc_minColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'isc_min' in table 'supply' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablesupply.isc_minColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
