Option Strict Off
Option Explicit On

Partial Public Class AnalyticalCalculationsDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ELEMENTRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pf_l3() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.pf_l3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pf_L3' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.pf_l3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property pf() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.pfColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pf' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.pfColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property df() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.dfColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'df' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.dfColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cable_description() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.cable_descriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cable_description' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.cable_descriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cable_element() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.cable_elementColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cable_element' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.cable_elementColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cable_armour() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.cable_armourColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cable_armour' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.cable_armourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cable_temp() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.cable_tempColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cable_temp' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.cable_tempColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property installation_description() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.installation_descriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'installation_description' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.installation_descriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property length() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.lengthColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'length' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.lengthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property s1() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.s1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 's1' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.s1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PD_description() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.PD_descriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PD_description' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.PD_descriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property In_description() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.In_descriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'In_description' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.In_descriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property _In() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.InColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'In' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.InColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PD_type() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.PD_typeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PD_type' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.PD_typeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Icu() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.IcuColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Icu' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.IcuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Ics() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.IcsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ics' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.IcsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PD_Earth_description() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.PD_Earth_descriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PD_Earth_description' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.PD_Earth_descriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPC_installation() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.CPC_installationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CPC_installation' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.CPC_installationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPC_total() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.CPC_totalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CPC_total' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.CPC_totalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPC_conductor() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.CPC_conductorColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CPC_conductor' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.CPC_conductorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CPC_armour() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.CPC_armourColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CPC_armour' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.CPC_armourColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.ibColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ib' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.ibColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_l1() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.ib_l1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ib_L1' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.ib_l1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_l2() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.ib_l2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ib_L2' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.ib_l2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ib_l3() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.ib_l3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ib_L3' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.ib_l3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property iz() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.izColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Iz' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.izColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property It() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.ItColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'It' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.ItColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property z1() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.z1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'z1' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.z1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property z2() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.z2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'z2' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.z2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property zs() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.zsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'zs' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.zsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KVA_L1() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.KVA_L1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KVA_L1' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.KVA_L1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KVA_L2() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.KVA_L2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KVA_L2' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.KVA_L2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KVA_L3() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.KVA_L3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KVA_L3' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.KVA_L3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Ib_N() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.Ib_NColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ib_N' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.Ib_NColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KW_L1() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.KW_L1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KW_L1' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.KW_L1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KW_L2() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.KW_L2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KW_L2' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.KW_L2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KW_L3() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.KW_L3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KW_L3' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.KW_L3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KVAr_L1() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.KVAr_L1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KVAr_L1' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.KVAr_L1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KVAr_L2() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.KVAr_L2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KVAr_L2' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.KVAr_L2Column) = value
            End Set
        End Property
        
    End Class
    
End Class
