Option Strict Off
Option Explicit On

Partial Public Class DataSetUKForms
    Inherits Global.System.Data.DataSet
    
    Partial Public Class InstrumentRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetIsMultifunctionNull()
            Me(Me.tableInstrument.IsMultifunctionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsIsContinuityNull() As Boolean
            Return Me.IsNull(Me.tableInstrument.IsContinuityColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetIsContinuityNull()
            Me(Me.tableInstrument.IsContinuityColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsIsEarthingElectrodeNull() As Boolean
            Return Me.IsNull(Me.tableInstrument.IsEarthingElectrodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetIsEarthingElectrodeNull()
            Me(Me.tableInstrument.IsEarthingElectrodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsIsInsulationNull() As Boolean
            Return Me.IsNull(Me.tableInstrument.IsInsulationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetIsInsulationNull()
            Me(Me.tableInstrument.IsInsulationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsIsRCDNull() As Boolean
            Return Me.IsNull(Me.tableInstrument.IsRCDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetIsRCDNull()
            Me(Me.tableInstrument.IsRCDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsIsZsNull() As Boolean
            Return Me.IsNull(Me.tableInstrument.IsZsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetIsZsNull()
            Me(Me.tableInstrument.IsZsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCalibrationCertificateNull() As Boolean
            Return Me.IsNull(Me.tableInstrument.CalibrationCertificateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCalibrationCertificateNull()
            Me(Me.tableInstrument.CalibrationCertificateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCalibrationDateNull() As Boolean
            Return Me.IsNull(Me.tableInstrument.CalibrationDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCalibrationDateNull()
            Me(Me.tableInstrument.CalibrationDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsMonthsForNextCalibrationNull() As Boolean
            Return Me.IsNull(Me.tableInstrument.MonthsForNextCalibrationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetMonthsForNextCalibrationNull()
            Me(Me.tableInstrument.MonthsForNextCalibrationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCompanyIDNull() As Boolean
            Return Me.IsNull(Me.tableInstrument.CompanyIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCompanyIDNull()
            Me(Me.tableInstrument.CompanyIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableInstrument.DescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetDescriptionNull()
            Me(Me.tableInstrument.DescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetEngineer_InstrumentRows() As Engineer_InstrumentRow()
            If (Me.Table.ChildRelations("InstrumentEngineer_Instrument") Is Nothing) Then
                Return New Engineer_InstrumentRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("InstrumentEngineer_Instrument")),Engineer_InstrumentRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetCompany_InstrumentRows() As Company_InstrumentRow()
            If (Me.Table.ChildRelations("InstrumentCompany_Instrument") Is Nothing) Then
                Return New Company_InstrumentRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("InstrumentCompany_Instrument")),Company_InstrumentRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class CertificateNumberingRow
        Inherits Global.System.Data.DataRow
        
        Private tableCertificateNumbering As CertificateNumberingDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableCertificateNumbering = CType(Me.Table,CertificateNumberingDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CertificateType() As Integer
            Get
                Return CType(Me(Me.tableCertificateNumbering.CertificateTypeColumn),Integer)
            End Get
            Set
                Me(Me.tableCertificateNumbering.CertificateTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NextNumber() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableCertificateNumbering.NextNumberColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NextNumber' in table 'CertificateNumbering' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCertificateNumbering.NextNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Prefix() As String
            Get
                If Me.IsPrefixNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableCertificateNumbering.PrefixColumn),String)
                End If
            End Get
            Set
                Me(Me.tableCertificateNumbering.PrefixColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property IncludeYear() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableCertificateNumbering.IncludeYearColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncludeYear' in table 'CertificateNumbering' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCertificateNumbering.IncludeYearColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property IncludeMonth() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableCertificateNumbering.IncludeMonthColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncludeMonth' in table 'CertificateNumbering' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCertificateNumbering.IncludeMonthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property IncludeDay() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableCertificateNumbering.IncludeDayColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncludeDay' in table 'CertificateNumbering' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCertificateNumbering.IncludeDayColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsNextNumberNull() As Boolean
            Return Me.IsNull(Me.tableCertificateNumbering.NextNumberColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetNextNumberNull()
            Me(Me.tableCertificateNumbering.NextNumberColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsPrefixNull() As Boolean
            Return Me.IsNull(Me.tableCertificateNumbering.PrefixColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetPrefixNull()
            Me(Me.tableCertificateNumbering.PrefixColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsIncludeYearNull() As Boolean
            Return Me.IsNull(Me.tableCertificateNumbering.IncludeYearColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetIncludeYearNull()
            Me(Me.tableCertificateNumbering.IncludeYearColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsIncludeMonthNull() As Boolean
            Return Me.IsNull(Me.tableCertificateNumbering.IncludeMonthColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetIncludeMonthNull()
            Me(Me.tableCertificateNumbering.IncludeMonthColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsIncludeDayNull() As Boolean
            Return Me.IsNull(Me.tableCertificateNumbering.IncludeDayColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetIncludeDayNull()
            Me(Me.tableCertificateNumbering.IncludeDayColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class SettingsRow
        Inherits Global.System.Data.DataRow
        
        Private tableSettings As SettingsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSettings = CType(Me.Table,SettingsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableSettings.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableSettings.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultEngineerID() As String
            Get
                If Me.IsDefaultEngineerIDNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultEngineerIDColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultEngineerIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultCompanyID() As String
            Get
                If Me.IsDefaultCompanyIDNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultCompanyIDColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultCompanyIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultClientID() As String
            Get
                If Me.IsDefaultClientIDNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultClientIDColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultClientIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultInstallationID() As String
            Get
                If Me.IsDefaultInstallationIDNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultInstallationIDColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultInstallationIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultSchemeLogoDir() As String
            Get
                If Me.IsDefaultSchemeLogoDirNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultSchemeLogoDirColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultSchemeLogoDirColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UseMaxZs80() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableSettings.UseMaxZs80Column),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UseMaxZs80' in table 'Settings' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSettings.UseMaxZs80Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultInsulationTestResult() As String
            Get
                If Me.IsDefaultInsulationTestResultNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultInsulationTestResultColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultInsulationTestResultColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultDesignEngineer1() As String
            Get
                If Me.IsDefaultDesignEngineer1Null() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultDesignEngineer1Column),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultDesignEngineer1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultDesignEngineer2() As String
            Get
                If Me.IsDefaultDesignEngineer2Null() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultDesignEngineer2Column),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultDesignEngineer2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultConstructionEngineer1() As String
            Get
                If Me.IsDefaultConstructionEngineer1Null() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultConstructionEngineer1Column),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultConstructionEngineer1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultTestEngineer1() As String
            Get
                If Me.IsDefaultTestEngineer1Null() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultTestEngineer1Column),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultTestEngineer1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultTestEngineer2() As String
            Get
                If Me.IsDefaultTestEngineer2Null() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultTestEngineer2Column),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultTestEngineer2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultQualifiedSupervisor() As String
            Get
                If Me.IsDefaultQualifiedSupervisorNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultQualifiedSupervisorColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultQualifiedSupervisorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultInstrumentZs() As String
            Get
                If Me.IsDefaultInstrumentZsNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultInstrumentZsColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultInstrumentZsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultInstrumentRCD() As String
            Get
                If Me.IsDefaultInstrumentRCDNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultInstrumentRCDColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultInstrumentRCDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultInstrumentMultiFunction() As String
            Get
                If Me.IsDefaultInstrumentMultiFunctionNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultInstrumentMultiFunctionColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultInstrumentMultiFunctionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultInstrumentInsulationResistance() As String
            Get
                If Me.IsDefaultInstrumentInsulationResistanceNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultInstrumentInsulationResistanceColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultInstrumentInsulationResistanceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultInstrumentContinuity() As String
            Get
                If Me.IsDefaultInstrumentContinuityNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultInstrumentContinuityColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultInstrumentContinuityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultInstrumentEarthingElectrode() As String
            Get
                If Me.IsDefaultInstrumentEarthingElectrodeNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultInstrumentEarthingElectrodeColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultInstrumentEarthingElectrodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultInstrumentOther() As String
            Get
                If Me.IsDefaultInstrumentOtherNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultInstrumentOtherColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultInstrumentOtherColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DefaultExtendEIC() As String
            Get
                If Me.IsDefaultExtendEICNull() Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableSettings.DefaultExtendEICColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSettings.DefaultExtendEICColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
