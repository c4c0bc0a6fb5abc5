Option Strict Off
Option Explicit On

Partial Public Class HeaderReportDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class HeaderInfoDataTable
        Inherits Global.System.Data.TypedTableBase(Of HeaderInfoRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DocNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDocNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DocTitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDocTitle
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DocNo_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDocNo_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property DocTitle_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDocTitle_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property StatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatus
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property StageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Logo_2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnLogo_2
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As HeaderInfoRow
            Get
                Return CType(Me.Rows(index),HeaderInfoRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event HeaderInfoRowChanging As HeaderInfoRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event HeaderInfoRowChanged As HeaderInfoRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event HeaderInfoRowDeleting As HeaderInfoRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event HeaderInfoRowDeleted As HeaderInfoRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddHeaderInfoRow(ByVal row As HeaderInfoRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddHeaderInfoRow( _
                    ByVal ProjectTitle As String,  _
                    ByVal ProjectClient As String,  _
                    ByVal ProjectDate As String,  _
                    ByVal OfficeCompany As String,  _
                    ByVal OfficeDesigner As String,  _
                    ByVal Logo() As Byte,  _
                    ByVal ProjectTitle_label As String,  _
                    ByVal ProjectClient_label As String,  _
                    ByVal ProjectDate_label As String,  _
                    ByVal OfficeCompany_label As String,  _
                    ByVal OfficeDesigner_label As String,  _
                    ByVal RevisionBy_label As String,  _
                    ByVal RevisionDate_label As String,  _
                    ByVal RevisionComment_label As String,  _
                    ByVal id As String,  _
                    ByVal critical_warnings_label As String,  _
                    ByVal critical_warnings_element_label As String,  _
                    ByVal critical_warnings_description_label As String,  _
                    ByVal revisions_label As String,  _
                    ByVal critical_warnings_details_label As String,  _
                    ByVal Scenario_label As String,  _
                    ByVal Scenario As String,  _
                    ByVal copywrite As String,  _
                    ByVal Notes As String,  _
                    ByVal ProjectNo As String,  _
                    ByVal ProjectNo_label As String,  _
                    ByVal Revision As String,  _
                    ByVal DocNo As String,  _
                    ByVal DocTitle As String,  _
                    ByVal DocNo_label As String,  _
                    ByVal DocTitle_label As String,  _
                    ByVal Status As String,  _
                    ByVal Stage As String,  _
                    ByVal Logo_2() As Byte) As HeaderInfoRow
            Dim rowHeaderInfoRow As HeaderInfoRow = CType(Me.NewRow,HeaderInfoRow)
            Dim columnValuesArray() As Object = New Object() {ProjectTitle, ProjectClient, ProjectDate, OfficeCompany, OfficeDesigner, Logo, ProjectTitle_label, ProjectClient_label, ProjectDate_label, OfficeCompany_label, OfficeDesigner_label, RevisionBy_label, RevisionDate_label, RevisionComment_label, id, critical_warnings_label, critical_warnings_element_label, critical_warnings_description_label, revisions_label, critical_warnings_details_label, Scenario_label, Scenario, copywrite, Notes, ProjectNo, ProjectNo_label, Revision, DocNo, DocTitle, DocNo_label, DocTitle_label, Status, Stage, Logo_2}
            rowHeaderInfoRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowHeaderInfoRow)
            Return rowHeaderInfoRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As HeaderInfoDataTable = CType(MyBase.Clone,HeaderInfoDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New HeaderInfoDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnProjectTitle = MyBase.Columns("ProjectTitle")
            Me.columnProjectClient = MyBase.Columns("ProjectClient")
            Me.columnProjectDate = MyBase.Columns("ProjectDate")
            Me.columnOfficeCompany = MyBase.Columns("OfficeCompany")
            Me.columnOfficeDesigner = MyBase.Columns("OfficeDesigner")
            Me.columnLogo = MyBase.Columns("Logo")
            Me.columnProjectTitle_label = MyBase.Columns("ProjectTitle_label")
            Me.columnProjectClient_label = MyBase.Columns("ProjectClient_label")
            Me.columnProjectDate_label = MyBase.Columns("ProjectDate_label")
            Me.columnOfficeCompany_label = MyBase.Columns("OfficeCompany_label")
            Me.columnOfficeDesigner_label = MyBase.Columns("OfficeDesigner_label")
            Me.columnRevisionBy_label = MyBase.Columns("RevisionBy_label")
            Me.columnRevisionDate_label = MyBase.Columns("RevisionDate_label")
            Me.columnRevisionComment_label = MyBase.Columns("RevisionComment_label")
            Me.columnid = MyBase.Columns("id")
            Me.columncritical_warnings_label = MyBase.Columns("critical_warnings_label")
            Me.columncritical_warnings_element_label = MyBase.Columns("critical_warnings_element_label")
            Me.columncritical_warnings_description_label = MyBase.Columns("critical_warnings_description_label")
            Me.columnrevisions_label = MyBase.Columns("revisions_label")
            Me.columncritical_warnings_details_label = MyBase.Columns("critical_warnings_details_label")
            Me.columnScenario_label = MyBase.Columns("Scenario_label")
            Me.columnScenario = MyBase.Columns("Scenario")
            Me.columncopywrite = MyBase.Columns("copywrite")
            Me.columnNotes = MyBase.Columns("Notes")
            Me.columnProjectNo = MyBase.Columns("ProjectNo")
            Me.columnProjectNo_label = MyBase.Columns("ProjectNo_label")
            Me.columnRevision = MyBase.Columns("Revision")
            Me.columnDocNo = MyBase.Columns("DocNo")
            Me.columnDocTitle = MyBase.Columns("DocTitle")
            Me.columnDocNo_label = MyBase.Columns("DocNo_label")
            Me.columnDocTitle_label = MyBase.Columns("DocTitle_label")
            Me.columnStatus = MyBase.Columns("Status")
            Me.columnStage = MyBase.Columns("Stage")
            Me.columnLogo_2 = MyBase.Columns("Logo_2")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnProjectTitle = New Global.System.Data.DataColumn("ProjectTitle", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectTitle)
            Me.columnProjectClient = New Global.System.Data.DataColumn("ProjectClient", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectClient)
            Me.columnProjectDate = New Global.System.Data.DataColumn("ProjectDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectDate)
            Me.columnOfficeCompany = New Global.System.Data.DataColumn("OfficeCompany", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOfficeCompany)
            Me.columnOfficeDesigner = New Global.System.Data.DataColumn("OfficeDesigner", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOfficeDesigner)
            Me.columnLogo = New Global.System.Data.DataColumn("Logo", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLogo)
            Me.columnProjectTitle_label = New Global.System.Data.DataColumn("ProjectTitle_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectTitle_label)
            Me.columnProjectClient_label = New Global.System.Data.DataColumn("ProjectClient_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectClient_label)
            Me.columnProjectDate_label = New Global.System.Data.DataColumn("ProjectDate_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectDate_label)
            Me.columnOfficeCompany_label = New Global.System.Data.DataColumn("OfficeCompany_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOfficeCompany_label)
            Me.columnOfficeDesigner_label = New Global.System.Data.DataColumn("OfficeDesigner_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOfficeDesigner_label)
            Me.columnRevisionBy_label = New Global.System.Data.DataColumn("RevisionBy_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevisionBy_label)
            Me.columnRevisionDate_label = New Global.System.Data.DataColumn("RevisionDate_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevisionDate_label)
            Me.columnRevisionComment_label = New Global.System.Data.DataColumn("RevisionComment_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevisionComment_label)
            Me.columnid = New Global.System.Data.DataColumn("id", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnid)
            Me.columncritical_warnings_label = New Global.System.Data.DataColumn("critical_warnings_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncritical_warnings_label)
            Me.columncritical_warnings_element_label = New Global.System.Data.DataColumn("critical_warnings_element_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncritical_warnings_element_label)
            Me.columncritical_warnings_description_label = New Global.System.Data.DataColumn("critical_warnings_description_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncritical_warnings_description_label)
            Me.columnrevisions_label = New Global.System.Data.DataColumn("revisions_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrevisions_label)
            Me.columncritical_warnings_details_label = New Global.System.Data.DataColumn("critical_warnings_details_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncritical_warnings_details_label)
            Me.columnScenario_label = New Global.System.Data.DataColumn("Scenario_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnScenario_label)
            Me.columnScenario = New Global.System.Data.DataColumn("Scenario", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnScenario)
            Me.columncopywrite = New Global.System.Data.DataColumn("copywrite", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncopywrite)
            Me.columnNotes = New Global.System.Data.DataColumn("Notes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNotes)
            Me.columnProjectNo = New Global.System.Data.DataColumn("ProjectNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectNo)
            Me.columnProjectNo_label = New Global.System.Data.DataColumn("ProjectNo_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectNo_label)
            Me.columnRevision = New Global.System.Data.DataColumn("Revision", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRevision)
            Me.columnDocNo = New Global.System.Data.DataColumn("DocNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocNo)
            Me.columnDocTitle = New Global.System.Data.DataColumn("DocTitle", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocTitle)
            Me.columnDocNo_label = New Global.System.Data.DataColumn("DocNo_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocNo_label)
            Me.columnDocTitle_label = New Global.System.Data.DataColumn("DocTitle_label", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDocTitle_label)
            Me.columnStatus = New Global.System.Data.DataColumn("Status", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatus)
            Me.columnStage = New Global.System.Data.DataColumn("Stage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStage)
            Me.columnLogo_2 = New Global.System.Data.DataColumn("Logo_2", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLogo_2)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("HeaderInfoKey1", New Global.System.Data.DataColumn() {Me.columnid}, false))
            Me.columnid.Unique = true
            Me.columnStatus.DefaultValue = CType("",String)
            Me.columnStage.DefaultValue = CType("",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewHeaderInfoRow() As HeaderInfoRow
            Return CType(Me.NewRow,HeaderInfoRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New HeaderInfoRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(HeaderInfoRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.HeaderInfoRowChangedEvent) Is Nothing) Then
                RaiseEvent HeaderInfoRowChanged(Me, New HeaderInfoRowChangeEvent(CType(e.Row,HeaderInfoRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.HeaderInfoRowChangingEvent) Is Nothing) Then
                RaiseEvent HeaderInfoRowChanging(Me, New HeaderInfoRowChangeEvent(CType(e.Row,HeaderInfoRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.HeaderInfoRowDeletedEvent) Is Nothing) Then
                RaiseEvent HeaderInfoRowDeleted(Me, New HeaderInfoRowChangeEvent(CType(e.Row,HeaderInfoRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.HeaderInfoRowDeletingEvent) Is Nothing) Then
                RaiseEvent HeaderInfoRowDeleting(Me, New HeaderInfoRowChangeEvent(CType(e.Row,HeaderInfoRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveHeaderInfoRow(ByVal row As HeaderInfoRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As HeaderReportDataSet = New HeaderReportDataSet()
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
            attribute2.FixedValue = "HeaderInfoDataTable"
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
    Partial Public Class RevisionsDataTable
        Inherits Global.System.Data.TypedTableBase(Of RevisionsRow)
        
        Private columnRevisionBy As Global.System.Data.DataColumn
        
        Private columnRevisionDate As Global.System.Data.DataColumn
        
        Private columnRevisionComment As Global.System.Data.DataColumn
        
        Private columnid As Global.System.Data.DataColumn
        
        Private columnparent_id As Global.System.Data.DataColumn
        
        Private columnRevision As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Revisions"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event RevisionsRowChanging As RevisionsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event RevisionsRowChanged As RevisionsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event RevisionsRowDeleting As RevisionsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event RevisionsRowDeleted As RevisionsRowChangeEventHandler
        
    End Class
    
End Class
