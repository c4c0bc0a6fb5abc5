Option Strict Off
Option Explicit On

Partial Public Class AnalyticalCalculationsDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ELEMENTRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CableWithStandOrDuration() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.CableWithStandOrDurationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CableWithStandOrDuration' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.CableWithStandOrDurationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Ze_or_Ra_Label() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.Ze_or_Ra_LabelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ze_or_Ra_Label' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.Ze_or_Ra_LabelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Ief_or_Ia_Label() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.Ief_or_Ia_LabelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ief_or_Ia_Label' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.Ief_or_Ia_LabelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Checks() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.ChecksColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Checks' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.ChecksColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property max_voltdrop() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.max_voltdropColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'max_voltdrop' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.max_voltdropColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property _error() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.errorColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'error' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.errorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CorectionFactors() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.CorectionFactorsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CorectionFactors' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.CorectionFactorsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property harmonics_L1() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.harmonics_L1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'harmonics_L1' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.harmonics_L1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property harmonics_L2() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.harmonics_L2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'harmonics_L2' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.harmonics_L2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property harmonics_L3() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.harmonics_L3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'harmonics_L3' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.harmonics_L3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property df_L1() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.df_L1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'df_L1' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.df_L1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property df_L2() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.df_L2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'df_L2' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.df_L2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property df_L3() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.df_L3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'df_L3' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.df_L3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Spare_percentage() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.Spare_percentageColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Spare_percentage' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.Spare_percentageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property vd_source_L1() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.vd_source_L1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'vd_source_L1' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.vd_source_L1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property vd_source_L2() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.vd_source_L2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'vd_source_L2' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.vd_source_L2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property vd_source_L3() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.vd_source_L3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'vd_source_L3' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.vd_source_L3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property element_name() As String
            Get
                Return CType(Me(Me.tableELEMENT.element_nameColumn),String)
            End Get
            Set
                Me(Me.tableELEMENT.element_nameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property _cpc_installation() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT._cpc_installationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cpc_installation' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT._cpc_installationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property limited_fault_note() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.limited_fault_noteColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'limited_fault_note' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.limited_fault_noteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cable_id() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.cable_idColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cable_id' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.cable_idColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cable_class() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.cable_classColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cable_class' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.cable_classColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property device_icu_ics() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.device_icu_icsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'device_icu_ics' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.device_icu_icsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property mA() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.mAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'mA' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.mAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property remarks() As String
            Get
                If Me.IsremarksNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableELEMENT.remarksColumn),String)
                End If
            End Get
            Set
                Me(Me.tableELEMENT.remarksColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property maxVD_Supply() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.maxVD_SupplyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxVD_Supply' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.maxVD_SupplyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property maxVD_Circuit() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.maxVD_CircuitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxVD_Circuit' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.maxVD_CircuitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property maxVD_Total() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.maxVD_TotalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxVD_Total' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.maxVD_TotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property maxVD_Limit() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.maxVD_LimitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxVD_Limit' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.maxVD_LimitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property calc_version() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.calc_versionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'calc_version' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.calc_versionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property calc_color() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.calc_colorColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'calc_color' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.calc_colorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property VDVolts() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.VDVoltsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VDVolts' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.VDVoltsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property conductors() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.conductorsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'conductors' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.conductorsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property device_rating() As String
            Get
                Try 
                    Return CType(Me(Me.tableELEMENT.device_ratingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'device_rating' in table 'ELEMENT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableELEMENT.device_ratingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsdescriptionNull() As Boolean
            Return Me.IsNull(Me.tableELEMENT.descriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetdescriptionNull()
            Me(Me.tableELEMENT.descriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IssourceNull() As Boolean
            Return Me.IsNull(Me.tableELEMENT.sourceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetsourceNull()
            Me(Me.tableELEMENT.sourceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsphaseNull() As Boolean
            Return Me.IsNull(Me.tableELEMENT.phaseColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetphaseNull()
            Me(Me.tableELEMENT.phaseColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function Iskind_descriptionNull() As Boolean
            Return Me.IsNull(Me.tableELEMENT.kind_descriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub Setkind_descriptionNull()
            Me(Me.tableELEMENT.kind_descriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsnumNull() As Boolean
            Return Me.IsNull(Me.tableELEMENT.numColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetnumNull()
            Me(Me.tableELEMENT.numColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IswattsNull() As Boolean
            Return Me.IsNull(Me.tableELEMENT.wattsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetwattsNull()
            Me(Me.tableELEMENT.wattsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsampsNull() As Boolean
            Return Me.IsNull(Me.tableELEMENT.ampsColumn)
        End Function
        
    End Class
    
End Class
