Option Strict Off
Option Explicit On

Partial Public Class BoardScheduleDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ELEMENTDataTable
        Inherits Global.System.Data.TypedTableBase(Of ELEMENTRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BackUpkAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBackUpkA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property maxIscColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxIsc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property maxIsc_limColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxIsc_lim
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property peak_limColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpeak_lim
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ELEMENTRow
            Get
                Return CType(Me.Rows(index),ELEMENTRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddELEMENTRow(ByVal row As ELEMENTRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddELEMENTRow( _
                    ByVal parentDBRowByDB_ELEMENT As DBRow,  _
                    ByVal Description As String,  _
                    ByVal Cable As String,  _
                    ByVal ProtectiveDevices As String,  _
                    ByVal way As String,  _
                    ByVal color As String,  _
                    ByVal Ib_con_div_sp_L1 As String,  _
                    ByVal Ib_con_div_sp_L2 As String,  _
                    ByVal Ib_con_div_sp_L3 As String,  _
                    ByVal PF_DF_Harmonics_L1 As String,  _
                    ByVal PF_DF_Harmonics_L2 As String,  _
                    ByVal PF_DF_Harmonics_L3 As String,  _
                    ByVal status As String,  _
                    ByVal Ib As String,  _
                    ByVal Inn As String,  _
                    ByVal DBIncomer As String,  _
                    ByVal kWdf As String,  _
                    ByVal kWhYear As String,  _
                    ByVal utilisationProfile As String,  _
                    ByVal kWhHoursDay As String,  _
                    ByVal Points As String,  _
                    ByVal Length As String,  _
                    ByVal EnegyIb As String,  _
                    ByVal EnergyFull As String,  _
                    ByVal MaxTemp As String,  _
                    ByVal ActualTemp As String,  _
                    ByVal It As String,  _
                    ByVal Icu As String,  _
                    ByVal BackUpkA As String,  _
                    ByVal maxIsc As String,  _
                    ByVal maxIsc_lim As String,  _
                    ByVal peak_lim As String) As ELEMENTRow
            Dim rowELEMENTRow As ELEMENTRow = CType(Me.NewRow,ELEMENTRow)
            Dim columnValuesArray() As Object =  _
                New Object() {Nothing, Description, Cable, ProtectiveDevices, way, color, Ib_con_div_sp_L1, Ib_con_div_sp_L2, Ib_con_div_sp_L3, PF_DF_Harmonics_L1, PF_DF_Harmonics_L2, PF_DF_Harmonics_L3, status, Ib, Inn, DBIncomer, kWdf, kWhYear, utilisationProfile, kWhHoursDay, Points, Length, EnegyIb, EnergyFull, MaxTemp, ActualTemp, It, Icu, BackUpkA, maxIsc, maxIsc_lim, peak_lim}
            If (Not (parentDBRowByDB_ELEMENT) Is Nothing) Then
                columnValuesArray(0) = parentDBRowByDB_ELEMENT(0)
            End If
            rowELEMENTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowELEMENTRow)
            Return rowELEMENTRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ELEMENTDataTable = CType(MyBase.Clone,ELEMENTDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ELEMENTDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnDBKey = MyBase.Columns("DBKey")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnCable = MyBase.Columns("Cable")
            Me.columnProtectiveDevices = MyBase.Columns("ProtectiveDevices")
            Me.columnway = MyBase.Columns("way")
            Me.columncolor = MyBase.Columns("color")
            Me.columnIb_con_div_sp_L1 = MyBase.Columns("Ib_con_div_sp_L1")
            Me.columnIb_con_div_sp_L2 = MyBase.Columns("Ib_con_div_sp_L2")
            Me.columnIb_con_div_sp_L3 = MyBase.Columns("Ib_con_div_sp_L3")
            Me.columnPF_DF_Harmonics_L1 = MyBase.Columns("PF_DF_Harmonics_L1")
            Me.columnPF_DF_Harmonics_L2 = MyBase.Columns("PF_DF_Harmonics_L2")
            Me.columnPF_DF_Harmonics_L3 = MyBase.Columns("PF_DF_Harmonics_L3")
            Me.columnstatus = MyBase.Columns("status")
            Me.columnIb = MyBase.Columns("Ib")
            Me.columnInn = MyBase.Columns("Inn")
            Me.columnDBIncomer = MyBase.Columns("DBIncomer")
            Me.columnkWdf = MyBase.Columns("kWdf")
            Me.columnkWhYear = MyBase.Columns("kWhYear")
            Me.columnutilisationProfile = MyBase.Columns("utilisationProfile")
            Me.columnkWhHoursDay = MyBase.Columns("kWhHoursDay")
            Me.columnPoints = MyBase.Columns("Points")
            Me.columnLength = MyBase.Columns("Length")
            Me.columnEnegyIb = MyBase.Columns("EnegyIb")
            Me.columnEnergyFull = MyBase.Columns("EnergyFull")
            Me.columnMaxTemp = MyBase.Columns("MaxTemp")
            Me.columnActualTemp = MyBase.Columns("ActualTemp")
            Me.columnIt = MyBase.Columns("It")
            Me.columnIcu = MyBase.Columns("Icu")
            Me.columnBackUpkA = MyBase.Columns("BackUpkA")
            Me.columnmaxIsc = MyBase.Columns("maxIsc")
            Me.columnmaxIsc_lim = MyBase.Columns("maxIsc_lim")
            Me.columnpeak_lim = MyBase.Columns("peak_lim")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnDBKey = New Global.System.Data.DataColumn("DBKey", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDBKey)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnCable = New Global.System.Data.DataColumn("Cable", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCable)
            Me.columnProtectiveDevices = New Global.System.Data.DataColumn("ProtectiveDevices", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProtectiveDevices)
            Me.columnway = New Global.System.Data.DataColumn("way", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnway)
            Me.columncolor = New Global.System.Data.DataColumn("color", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncolor)
            Me.columnIb_con_div_sp_L1 = New Global.System.Data.DataColumn("Ib_con_div_sp_L1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIb_con_div_sp_L1)
            Me.columnIb_con_div_sp_L2 = New Global.System.Data.DataColumn("Ib_con_div_sp_L2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIb_con_div_sp_L2)
            Me.columnIb_con_div_sp_L3 = New Global.System.Data.DataColumn("Ib_con_div_sp_L3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIb_con_div_sp_L3)
            Me.columnPF_DF_Harmonics_L1 = New Global.System.Data.DataColumn("PF_DF_Harmonics_L1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPF_DF_Harmonics_L1)
            Me.columnPF_DF_Harmonics_L2 = New Global.System.Data.DataColumn("PF_DF_Harmonics_L2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPF_DF_Harmonics_L2)
            Me.columnPF_DF_Harmonics_L3 = New Global.System.Data.DataColumn("PF_DF_Harmonics_L3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPF_DF_Harmonics_L3)
            Me.columnstatus = New Global.System.Data.DataColumn("status", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstatus)
            Me.columnIb = New Global.System.Data.DataColumn("Ib", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIb)
            Me.columnInn = New Global.System.Data.DataColumn("Inn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInn)
            Me.columnDBIncomer = New Global.System.Data.DataColumn("DBIncomer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDBIncomer)
            Me.columnkWdf = New Global.System.Data.DataColumn("kWdf", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkWdf)
            Me.columnkWhYear = New Global.System.Data.DataColumn("kWhYear", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkWhYear)
            Me.columnutilisationProfile = New Global.System.Data.DataColumn("utilisationProfile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnutilisationProfile)
            Me.columnkWhHoursDay = New Global.System.Data.DataColumn("kWhHoursDay", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnkWhHoursDay)
            Me.columnPoints = New Global.System.Data.DataColumn("Points", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPoints)
            Me.columnLength = New Global.System.Data.DataColumn("Length", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLength)
            Me.columnEnegyIb = New Global.System.Data.DataColumn("EnegyIb", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEnegyIb)
            Me.columnEnergyFull = New Global.System.Data.DataColumn("EnergyFull", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEnergyFull)
            Me.columnMaxTemp = New Global.System.Data.DataColumn("MaxTemp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaxTemp)
            Me.columnActualTemp = New Global.System.Data.DataColumn("ActualTemp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActualTemp)
            Me.columnIt = New Global.System.Data.DataColumn("It", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIt)
            Me.columnIcu = New Global.System.Data.DataColumn("Icu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIcu)
            Me.columnBackUpkA = New Global.System.Data.DataColumn("BackUpkA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBackUpkA)
            Me.columnmaxIsc = New Global.System.Data.DataColumn("maxIsc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxIsc)
            Me.columnmaxIsc_lim = New Global.System.Data.DataColumn("maxIsc_lim", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxIsc_lim)
            Me.columnpeak_lim = New Global.System.Data.DataColumn("peak_lim", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpeak_lim)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewELEMENTRow() As ELEMENTRow
            Return CType(Me.NewRow,ELEMENTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ELEMENTRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ELEMENTRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ELEMENTRowChangedEvent) Is Nothing) Then
                RaiseEvent ELEMENTRowChanged(Me, New ELEMENTRowChangeEvent(CType(e.Row,ELEMENTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ELEMENTRowChangingEvent) Is Nothing) Then
                RaiseEvent ELEMENTRowChanging(Me, New ELEMENTRowChangeEvent(CType(e.Row,ELEMENTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ELEMENTRowDeletedEvent) Is Nothing) Then
                RaiseEvent ELEMENTRowDeleted(Me, New ELEMENTRowChangeEvent(CType(e.Row,ELEMENTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ELEMENTRowDeletingEvent) Is Nothing) Then
                RaiseEvent ELEMENTRowDeleting(Me, New ELEMENTRowChangeEvent(CType(e.Row,ELEMENTRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveELEMENTRow(ByVal row As ELEMENTRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As BoardScheduleDataSet = New BoardScheduleDataSet()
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
            attribute2.FixedValue = "ELEMENTDataTable"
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
    Partial Public Class LabelsDataTable
        Inherits Global.System.Data.TypedTableBase(Of LabelsRow)
        
        Private columnway_label As Global.System.Data.DataColumn
        
        Private columnphase_label As Global.System.Data.DataColumn
        
        Private columndescription_label As Global.System.Data.DataColumn
        
        Private columncable_label As Global.System.Data.DataColumn
        
        Private columnprotectivedevices_label As Global.System.Data.DataColumn
        
        Private columnstatus_label As Global.System.Data.DataColumn
        
        Private columnReport_label As Global.System.Data.DataColumn
        
        Private columnProject_label As Global.System.Data.DataColumn
        
        Private columnLicense_label As Global.System.Data.DataColumn
        
        Private columnFile_label As Global.System.Data.DataColumn
        
        Private columnVoltageLabel As Global.System.Data.DataColumn
        
        Private columnPF_DF_Harmonics_label As Global.System.Data.DataColumn
        
        Private columnIB_label As Global.System.Data.DataColumn
        
        Private columnscenario_label As Global.System.Data.DataColumn
        
        Private columnspare_per_label As Global.System.Data.DataColumn
        
        Private columnsupply_conductors As Global.System.Data.DataColumn
        
        Private columnmain_switch As Global.System.Data.DataColumn
        
        Private columnFrom_Description As Global.System.Data.DataColumn
        
        Private columnSpareWays As Global.System.Data.DataColumn
        
        Private columnEmptyWays As Global.System.Data.DataColumn
        
        Private columnTotalWays As Global.System.Data.DataColumn
        
        Private columnLocation As Global.System.Data.DataColumn
        
        Private columnL1TXT As Global.System.Data.DataColumn
        
        Private columnL2TXT As Global.System.Data.DataColumn
        
        Private columnL3TXT As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Labels"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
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
        
    End Class
    
End Class
