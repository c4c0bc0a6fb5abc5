' Regenerated parts of the typed DataSet DataSetUKForms: the members of its table classes that the
' split designer files lost (columns, InitClass/InitVars, row factory and events), written the way the
' other tables of the DataSet hold them. Columns and types are those of the surviving row classes.
Option Strict Off
Option Explicit On

Partial Public Class DataSetUKForms
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class AddressesDataTable
        Inherits Global.System.Data.TypedTableBase(Of AddressesRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnClientID As Global.System.Data.DataColumn

        Private columnInstallation As Global.System.Data.DataColumn

        Private columnOccupier As Global.System.Data.DataColumn

        Private columnContactName As Global.System.Data.DataColumn

        Private columnTel As Global.System.Data.DataColumn

        Private columnMobile As Global.System.Data.DataColumn

        Private columnFax As Global.System.Data.DataColumn

        Private columnEmail As Global.System.Data.DataColumn

        Private columnWebsite As Global.System.Data.DataColumn

        Private columnAddress1 As Global.System.Data.DataColumn

        Private columnAddress2 As Global.System.Data.DataColumn

        Private columnAddress3 As Global.System.Data.DataColumn

        Private columnCity As Global.System.Data.DataColumn

        Private columnCounty As Global.System.Data.DataColumn

        Private columnPostCode As Global.System.Data.DataColumn

        Private columnNotes As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Addresses"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ClientIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClientID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InstallationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInstallation
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OccupierColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOccupier
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ContactNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContactName
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTel
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MobileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMobile
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFax
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmail
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property WebsiteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWebsite
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Address1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddress1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Address2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddress2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Address3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddress3
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCity
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CountyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCounty
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PostCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPostCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNotes
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As AddressesRow
            Get
                Return CType(Me.Rows(index),AddressesRow)
            End Get
        End Property

        Public Event AddressesRowChanging As AddressesRowChangeEventHandler

        Public Event AddressesRowChanged As AddressesRowChangeEventHandler

        Public Event AddressesRowDeleting As AddressesRowChangeEventHandler

        Public Event AddressesRowDeleted As AddressesRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddAddressesRow(ByVal row As AddressesRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddAddressesRow(ByVal ID As String, ByVal parentClientRowByClientAddresses As ClientRow, ByVal Installation As String, ByVal Occupier As String, ByVal ContactName As String, ByVal Tel As String, ByVal Mobile As String, ByVal Fax As String, ByVal Email As String, ByVal Website As String, ByVal Address1 As String, ByVal Address2 As String, ByVal Address3 As String, ByVal City As String, ByVal County As String, ByVal PostCode As String, ByVal Notes As String) As AddressesRow
            Dim rowAddressesRow As AddressesRow = CType(Me.NewRow,AddressesRow)
            Dim columnValuesArray() As Object = New Object() {ID, Nothing, Installation, Occupier, ContactName, Tel, Mobile, Fax, Email, Website, Address1, Address2, Address3, City, County, PostCode, Notes}
            If (Not (parentClientRowByClientAddresses) Is Nothing) Then
                columnValuesArray(1) = parentClientRowByClientAddresses(0)
            End If
            rowAddressesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowAddressesRow)
            Return rowAddressesRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByID(ByVal ID As String) As AddressesRow
            Return CType(Me.Rows.Find(New Object() {ID}),AddressesRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As AddressesDataTable = CType(MyBase.Clone,AddressesDataTable)
            cln.InitVars
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New AddressesDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnClientID = MyBase.Columns("ClientID")
            Me.columnInstallation = MyBase.Columns("Installation")
            Me.columnOccupier = MyBase.Columns("Occupier")
            Me.columnContactName = MyBase.Columns("ContactName")
            Me.columnTel = MyBase.Columns("Tel")
            Me.columnMobile = MyBase.Columns("Mobile")
            Me.columnFax = MyBase.Columns("Fax")
            Me.columnEmail = MyBase.Columns("Email")
            Me.columnWebsite = MyBase.Columns("Website")
            Me.columnAddress1 = MyBase.Columns("Address1")
            Me.columnAddress2 = MyBase.Columns("Address2")
            Me.columnAddress3 = MyBase.Columns("Address3")
            Me.columnCity = MyBase.Columns("City")
            Me.columnCounty = MyBase.Columns("County")
            Me.columnPostCode = MyBase.Columns("PostCode")
            Me.columnNotes = MyBase.Columns("Notes")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnClientID = New Global.System.Data.DataColumn("ClientID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClientID)
            Me.columnInstallation = New Global.System.Data.DataColumn("Installation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInstallation)
            Me.columnOccupier = New Global.System.Data.DataColumn("Occupier", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOccupier)
            Me.columnContactName = New Global.System.Data.DataColumn("ContactName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContactName)
            Me.columnTel = New Global.System.Data.DataColumn("Tel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTel)
            Me.columnMobile = New Global.System.Data.DataColumn("Mobile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMobile)
            Me.columnFax = New Global.System.Data.DataColumn("Fax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFax)
            Me.columnEmail = New Global.System.Data.DataColumn("Email", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmail)
            Me.columnWebsite = New Global.System.Data.DataColumn("Website", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWebsite)
            Me.columnAddress1 = New Global.System.Data.DataColumn("Address1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress1)
            Me.columnAddress2 = New Global.System.Data.DataColumn("Address2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress2)
            Me.columnAddress3 = New Global.System.Data.DataColumn("Address3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress3)
            Me.columnCity = New Global.System.Data.DataColumn("City", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCity)
            Me.columnCounty = New Global.System.Data.DataColumn("County", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCounty)
            Me.columnPostCode = New Global.System.Data.DataColumn("PostCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostCode)
            Me.columnNotes = New Global.System.Data.DataColumn("Notes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNotes)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnID.MaxLength = 255
            Me.columnClientID.MaxLength = 255
            Me.columnInstallation.MaxLength = 255
            Me.columnOccupier.MaxLength = 255
            Me.columnContactName.MaxLength = 255
            Me.columnTel.MaxLength = 255
            Me.columnMobile.MaxLength = 255
            Me.columnFax.MaxLength = 255
            Me.columnEmail.MaxLength = 255
            Me.columnWebsite.MaxLength = 255
            Me.columnAddress1.MaxLength = 255
            Me.columnAddress2.MaxLength = 255
            Me.columnAddress3.MaxLength = 255
            Me.columnCity.MaxLength = 255
            Me.columnCounty.MaxLength = 255
            Me.columnPostCode.MaxLength = 255
            Me.columnNotes.MaxLength = 536870910
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewAddressesRow() As AddressesRow
            Return CType(Me.NewRow,AddressesRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AddressesRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AddressesRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.AddressesRowChangedEvent) Is Nothing) Then
                RaiseEvent AddressesRowChanged(Me, New AddressesRowChangeEvent(CType(e.Row,AddressesRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.AddressesRowChangingEvent) Is Nothing) Then
                RaiseEvent AddressesRowChanging(Me, New AddressesRowChangeEvent(CType(e.Row,AddressesRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.AddressesRowDeletedEvent) Is Nothing) Then
                RaiseEvent AddressesRowDeleted(Me, New AddressesRowChangeEvent(CType(e.Row,AddressesRow), e.Action))
            End If
        End Sub

    End Class

    Partial Public Class ClientDataTable
        Inherits Global.System.Data.TypedTableBase(Of ClientRow)

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnContactName = MyBase.Columns("ContactName")
            Me.columnTel = MyBase.Columns("Tel")
            Me.columnMobile = MyBase.Columns("Mobile")
            Me.columnFax = MyBase.Columns("Fax")
            Me.columnEmail = MyBase.Columns("Email")
            Me.columnWebsite = MyBase.Columns("Website")
            Me.columnAddress1 = MyBase.Columns("Address1")
            Me.columnAddress2 = MyBase.Columns("Address2")
            Me.columnAddress3 = MyBase.Columns("Address3")
            Me.columnCity = MyBase.Columns("City")
            Me.columnCounty = MyBase.Columns("County")
            Me.columnPostCode = MyBase.Columns("PostCode")
            Me.columnNotes = MyBase.Columns("Notes")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnContactName = New Global.System.Data.DataColumn("ContactName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContactName)
            Me.columnTel = New Global.System.Data.DataColumn("Tel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTel)
            Me.columnMobile = New Global.System.Data.DataColumn("Mobile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMobile)
            Me.columnFax = New Global.System.Data.DataColumn("Fax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFax)
            Me.columnEmail = New Global.System.Data.DataColumn("Email", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmail)
            Me.columnWebsite = New Global.System.Data.DataColumn("Website", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWebsite)
            Me.columnAddress1 = New Global.System.Data.DataColumn("Address1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress1)
            Me.columnAddress2 = New Global.System.Data.DataColumn("Address2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress2)
            Me.columnAddress3 = New Global.System.Data.DataColumn("Address3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress3)
            Me.columnCity = New Global.System.Data.DataColumn("City", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCity)
            Me.columnCounty = New Global.System.Data.DataColumn("County", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCounty)
            Me.columnPostCode = New Global.System.Data.DataColumn("PostCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostCode)
            Me.columnNotes = New Global.System.Data.DataColumn("Notes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNotes)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnID.MaxLength = 255
            Me.columnDescription.MaxLength = 255
            Me.columnContactName.MaxLength = 255
            Me.columnTel.MaxLength = 255
            Me.columnMobile.MaxLength = 255
            Me.columnFax.MaxLength = 255
            Me.columnEmail.MaxLength = 255
            Me.columnWebsite.MaxLength = 255
            Me.columnAddress1.MaxLength = 255
            Me.columnAddress2.MaxLength = 255
            Me.columnAddress3.MaxLength = 255
            Me.columnCity.MaxLength = 255
            Me.columnCounty.MaxLength = 255
            Me.columnPostCode.MaxLength = 255
            Me.columnNotes.MaxLength = 536870910
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewClientRow() As ClientRow
            Return CType(Me.NewRow,ClientRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ClientRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ClientRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ClientRowChangedEvent) Is Nothing) Then
                RaiseEvent ClientRowChanged(Me, New ClientRowChangeEvent(CType(e.Row,ClientRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ClientRowChangingEvent) Is Nothing) Then
                RaiseEvent ClientRowChanging(Me, New ClientRowChangeEvent(CType(e.Row,ClientRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ClientRowDeletedEvent) Is Nothing) Then
                RaiseEvent ClientRowDeleted(Me, New ClientRowChangeEvent(CType(e.Row,ClientRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ClientRowDeletingEvent) Is Nothing) Then
                RaiseEvent ClientRowDeleting(Me, New ClientRowChangeEvent(CType(e.Row,ClientRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveClientRow(ByVal row As ClientRow)
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetUKForms = New DataSetUKForms()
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
            attribute2.FixedValue = "ClientDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            xs.Add(ds.GetSchemaSerializable)
            Return type
        End Function

    End Class

    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class CompanyDataTable
        Inherits Global.System.Data.TypedTableBase(Of CompanyRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnDescription As Global.System.Data.DataColumn

        Private columnContactName As Global.System.Data.DataColumn

        Private columnTel As Global.System.Data.DataColumn

        Private columnMobile As Global.System.Data.DataColumn

        Private columnFax As Global.System.Data.DataColumn

        Private columnEmail As Global.System.Data.DataColumn

        Private columnWebsite As Global.System.Data.DataColumn

        Private columnAddress1 As Global.System.Data.DataColumn

        Private columnAddress2 As Global.System.Data.DataColumn

        Private columnAddress3 As Global.System.Data.DataColumn

        Private columnCity As Global.System.Data.DataColumn

        Private columnCounty As Global.System.Data.DataColumn

        Private columnPostCode As Global.System.Data.DataColumn

        Private columnNotes As Global.System.Data.DataColumn

        Private columnIsCalibration As Global.System.Data.DataColumn

        Private columnIsDesign As Global.System.Data.DataColumn

        Private columnIsConstruction As Global.System.Data.DataColumn

        Private columnIsTestInspection As Global.System.Data.DataColumn

        Private columnRegNo As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Company"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ContactNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContactName
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTel
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MobileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMobile
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFax
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmail
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property WebsiteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWebsite
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Address1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddress1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Address2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddress2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Address3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddress3
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCity
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CountyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCounty
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PostCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPostCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNotes
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IsCalibrationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsCalibration
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IsDesignColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsDesign
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IsConstructionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsConstruction
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IsTestInspectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsTestInspection
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RegNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRegNo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As CompanyRow
            Get
                Return CType(Me.Rows(index),CompanyRow)
            End Get
        End Property

        Public Event CompanyRowChanging As CompanyRowChangeEventHandler

        Public Event CompanyRowChanged As CompanyRowChangeEventHandler

        Public Event CompanyRowDeleting As CompanyRowChangeEventHandler

        Public Event CompanyRowDeleted As CompanyRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddCompanyRow(ByVal row As CompanyRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddCompanyRow(ByVal ID As String, ByVal Description As String, ByVal ContactName As String, ByVal Tel As String, ByVal Mobile As String, ByVal Fax As String, ByVal Email As String, ByVal Website As String, ByVal Address1 As String, ByVal Address2 As String, ByVal Address3 As String, ByVal City As String, ByVal County As String, ByVal PostCode As String, ByVal Notes As String, ByVal IsCalibration As Boolean, ByVal IsDesign As Boolean, ByVal IsConstruction As Boolean, ByVal IsTestInspection As Boolean, ByVal RegNo As String) As CompanyRow
            Dim rowCompanyRow As CompanyRow = CType(Me.NewRow,CompanyRow)
            Dim columnValuesArray() As Object = New Object() {ID, Description, ContactName, Tel, Mobile, Fax, Email, Website, Address1, Address2, Address3, City, County, PostCode, Notes, IsCalibration, IsDesign, IsConstruction, IsTestInspection, RegNo}
            rowCompanyRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowCompanyRow)
            Return rowCompanyRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByID(ByVal ID As String) As CompanyRow
            Return CType(Me.Rows.Find(New Object() {ID}),CompanyRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As CompanyDataTable = CType(MyBase.Clone,CompanyDataTable)
            cln.InitVars
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New CompanyDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnContactName = MyBase.Columns("ContactName")
            Me.columnTel = MyBase.Columns("Tel")
            Me.columnMobile = MyBase.Columns("Mobile")
            Me.columnFax = MyBase.Columns("Fax")
            Me.columnEmail = MyBase.Columns("Email")
            Me.columnWebsite = MyBase.Columns("Website")
            Me.columnAddress1 = MyBase.Columns("Address1")
            Me.columnAddress2 = MyBase.Columns("Address2")
            Me.columnAddress3 = MyBase.Columns("Address3")
            Me.columnCity = MyBase.Columns("City")
            Me.columnCounty = MyBase.Columns("County")
            Me.columnPostCode = MyBase.Columns("PostCode")
            Me.columnNotes = MyBase.Columns("Notes")
            Me.columnIsCalibration = MyBase.Columns("IsCalibration")
            Me.columnIsDesign = MyBase.Columns("IsDesign")
            Me.columnIsConstruction = MyBase.Columns("IsConstruction")
            Me.columnIsTestInspection = MyBase.Columns("IsTestInspection")
            Me.columnRegNo = MyBase.Columns("RegNo")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnContactName = New Global.System.Data.DataColumn("ContactName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnContactName)
            Me.columnTel = New Global.System.Data.DataColumn("Tel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTel)
            Me.columnMobile = New Global.System.Data.DataColumn("Mobile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMobile)
            Me.columnFax = New Global.System.Data.DataColumn("Fax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFax)
            Me.columnEmail = New Global.System.Data.DataColumn("Email", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmail)
            Me.columnWebsite = New Global.System.Data.DataColumn("Website", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWebsite)
            Me.columnAddress1 = New Global.System.Data.DataColumn("Address1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress1)
            Me.columnAddress2 = New Global.System.Data.DataColumn("Address2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress2)
            Me.columnAddress3 = New Global.System.Data.DataColumn("Address3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress3)
            Me.columnCity = New Global.System.Data.DataColumn("City", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCity)
            Me.columnCounty = New Global.System.Data.DataColumn("County", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCounty)
            Me.columnPostCode = New Global.System.Data.DataColumn("PostCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostCode)
            Me.columnNotes = New Global.System.Data.DataColumn("Notes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNotes)
            Me.columnIsCalibration = New Global.System.Data.DataColumn("IsCalibration", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsCalibration)
            Me.columnIsDesign = New Global.System.Data.DataColumn("IsDesign", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsDesign)
            Me.columnIsConstruction = New Global.System.Data.DataColumn("IsConstruction", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsConstruction)
            Me.columnIsTestInspection = New Global.System.Data.DataColumn("IsTestInspection", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsTestInspection)
            Me.columnRegNo = New Global.System.Data.DataColumn("RegNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRegNo)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnID.MaxLength = 255
            Me.columnDescription.MaxLength = 255
            Me.columnContactName.MaxLength = 255
            Me.columnTel.MaxLength = 255
            Me.columnMobile.MaxLength = 255
            Me.columnFax.MaxLength = 255
            Me.columnEmail.MaxLength = 255
            Me.columnWebsite.MaxLength = 255
            Me.columnAddress1.MaxLength = 255
            Me.columnAddress2.MaxLength = 255
            Me.columnAddress3.MaxLength = 255
            Me.columnCity.MaxLength = 255
            Me.columnCounty.MaxLength = 255
            Me.columnPostCode.MaxLength = 255
            Me.columnNotes.MaxLength = 536870910
            Me.columnRegNo.MaxLength = 255
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewCompanyRow() As CompanyRow
            Return CType(Me.NewRow,CompanyRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CompanyRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CompanyRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.CompanyRowChangedEvent) Is Nothing) Then
                RaiseEvent CompanyRowChanged(Me, New CompanyRowChangeEvent(CType(e.Row,CompanyRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.CompanyRowChangingEvent) Is Nothing) Then
                RaiseEvent CompanyRowChanging(Me, New CompanyRowChangeEvent(CType(e.Row,CompanyRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.CompanyRowDeletedEvent) Is Nothing) Then
                RaiseEvent CompanyRowDeleted(Me, New CompanyRowChangeEvent(CType(e.Row,CompanyRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.CompanyRowDeletingEvent) Is Nothing) Then
                RaiseEvent CompanyRowDeleting(Me, New CompanyRowChangeEvent(CType(e.Row,CompanyRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveCompanyRow(ByVal row As CompanyRow)
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetUKForms = New DataSetUKForms()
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
            attribute2.FixedValue = "CompanyDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            xs.Add(ds.GetSchemaSerializable)
            Return type
        End Function

    End Class

    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ObservationTemplatesDataTable
        Inherits Global.System.Data.TypedTableBase(Of ObservationTemplatesRow)

        Private columnObservation As Global.System.Data.DataColumn

        Private columnCode As Global.System.Data.DataColumn

        Private columnNote As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ObservationTemplates"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ObservationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObservation
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNote
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ObservationTemplatesRow
            Get
                Return CType(Me.Rows(index),ObservationTemplatesRow)
            End Get
        End Property

        Public Event ObservationTemplatesRowChanging As ObservationTemplatesRowChangeEventHandler

        Public Event ObservationTemplatesRowChanged As ObservationTemplatesRowChangeEventHandler

        Public Event ObservationTemplatesRowDeleting As ObservationTemplatesRowChangeEventHandler

        Public Event ObservationTemplatesRowDeleted As ObservationTemplatesRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddObservationTemplatesRow(ByVal row As ObservationTemplatesRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddObservationTemplatesRow(ByVal Observation As String, ByVal Code As String, ByVal Note As String) As ObservationTemplatesRow
            Dim rowObservationTemplatesRow As ObservationTemplatesRow = CType(Me.NewRow,ObservationTemplatesRow)
            Dim columnValuesArray() As Object = New Object() {Observation, Code, Note}
            rowObservationTemplatesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowObservationTemplatesRow)
            Return rowObservationTemplatesRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ObservationTemplatesDataTable = CType(MyBase.Clone,ObservationTemplatesDataTable)
            cln.InitVars
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ObservationTemplatesDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnObservation = MyBase.Columns("Observation")
            Me.columnCode = MyBase.Columns("Code")
            Me.columnNote = MyBase.Columns("Note")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnObservation = New Global.System.Data.DataColumn("Observation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObservation)
            Me.columnCode = New Global.System.Data.DataColumn("Code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCode)
            Me.columnNote = New Global.System.Data.DataColumn("Note", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNote)
            Me.columnObservation.MaxLength = 536870910
            Me.columnCode.MaxLength = 255
            Me.columnNote.MaxLength = 536870910
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewObservationTemplatesRow() As ObservationTemplatesRow
            Return CType(Me.NewRow,ObservationTemplatesRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ObservationTemplatesRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ObservationTemplatesRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ObservationTemplatesRowChangedEvent) Is Nothing) Then
                RaiseEvent ObservationTemplatesRowChanged(Me, New ObservationTemplatesRowChangeEvent(CType(e.Row,ObservationTemplatesRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ObservationTemplatesRowChangingEvent) Is Nothing) Then
                RaiseEvent ObservationTemplatesRowChanging(Me, New ObservationTemplatesRowChangeEvent(CType(e.Row,ObservationTemplatesRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ObservationTemplatesRowDeletedEvent) Is Nothing) Then
                RaiseEvent ObservationTemplatesRowDeleted(Me, New ObservationTemplatesRowChangeEvent(CType(e.Row,ObservationTemplatesRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ObservationTemplatesRowDeletingEvent) Is Nothing) Then
                RaiseEvent ObservationTemplatesRowDeleting(Me, New ObservationTemplatesRowChangeEvent(CType(e.Row,ObservationTemplatesRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveObservationTemplatesRow(ByVal row As ObservationTemplatesRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class EngineersDataTable
        Inherits Global.System.Data.TypedTableBase(Of EngineersRow)

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTitle
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property QualificationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQualification
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Address1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddress1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Address2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddress2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Address3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAddress3
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCity
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PostCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPostCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmail
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTel
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MobileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMobile
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RegistrationNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRegistrationNo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SignatureFileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSignatureFile
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IsDesignerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsDesigner
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IsConstructorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsConstructor
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IsTestEngineerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsTestEngineer
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IsQualifiedSupervisorsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsQualifiedSupervisors
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentZsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentZs
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentRCDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentRCD
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentMultiFunctionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentMultiFunction
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentInsulationResistanceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentInsulationResistance
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentContinuityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentContinuity
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentEarthingElectrodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentEarthingElectrode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentOther
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As EngineersRow
            Get
                Return CType(Me.Rows(index),EngineersRow)
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddEngineersRow(ByVal row As EngineersRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddEngineersRow(ByVal ID As String, ByVal parentCompanyRowByCompanyEngineers As CompanyRow, ByVal FullName As String, ByVal Title As String, ByVal Qualification As String, ByVal Address1 As String, ByVal Address2 As String, ByVal Address3 As String, ByVal City As String, ByVal PostCode As String, ByVal Email As String, ByVal Tel As String, ByVal Mobile As String, ByVal RegistrationNo As String, ByVal SignatureFile As String, ByVal IsDesigner As Boolean, ByVal IsConstructor As Boolean, ByVal IsTestEngineer As Boolean, ByVal IsQualifiedSupervisors As Boolean, ByVal DefaultInstrumentZs As String, ByVal DefaultInstrumentRCD As String, ByVal DefaultInstrumentMultiFunction As String, ByVal DefaultInstrumentInsulationResistance As String, ByVal DefaultInstrumentContinuity As String, ByVal DefaultInstrumentEarthingElectrode As String, ByVal DefaultInstrumentOther As String) As EngineersRow
            Dim rowEngineersRow As EngineersRow = CType(Me.NewRow,EngineersRow)
            Dim columnValuesArray() As Object = New Object() {ID, Nothing, FullName, Title, Qualification, Address1, Address2, Address3, City, PostCode, Email, Tel, Mobile, RegistrationNo, SignatureFile, IsDesigner, IsConstructor, IsTestEngineer, IsQualifiedSupervisors, DefaultInstrumentZs, DefaultInstrumentRCD, DefaultInstrumentMultiFunction, DefaultInstrumentInsulationResistance, DefaultInstrumentContinuity, DefaultInstrumentEarthingElectrode, DefaultInstrumentOther}
            If (Not (parentCompanyRowByCompanyEngineers) Is Nothing) Then
                columnValuesArray(1) = parentCompanyRowByCompanyEngineers(0)
            End If
            rowEngineersRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowEngineersRow)
            Return rowEngineersRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByID(ByVal ID As String) As EngineersRow
            Return CType(Me.Rows.Find(New Object() {ID}),EngineersRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As EngineersDataTable = CType(MyBase.Clone,EngineersDataTable)
            cln.InitVars
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New EngineersDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnCompanyID = MyBase.Columns("CompanyID")
            Me.columnFullName = MyBase.Columns("FullName")
            Me.columnTitle = MyBase.Columns("Title")
            Me.columnQualification = MyBase.Columns("Qualification")
            Me.columnAddress1 = MyBase.Columns("Address1")
            Me.columnAddress2 = MyBase.Columns("Address2")
            Me.columnAddress3 = MyBase.Columns("Address3")
            Me.columnCity = MyBase.Columns("City")
            Me.columnPostCode = MyBase.Columns("PostCode")
            Me.columnEmail = MyBase.Columns("Email")
            Me.columnTel = MyBase.Columns("Tel")
            Me.columnMobile = MyBase.Columns("Mobile")
            Me.columnRegistrationNo = MyBase.Columns("RegistrationNo")
            Me.columnSignatureFile = MyBase.Columns("SignatureFile")
            Me.columnIsDesigner = MyBase.Columns("IsDesigner")
            Me.columnIsConstructor = MyBase.Columns("IsConstructor")
            Me.columnIsTestEngineer = MyBase.Columns("IsTestEngineer")
            Me.columnIsQualifiedSupervisors = MyBase.Columns("IsQualifiedSupervisors")
            Me.columnDefaultInstrumentZs = MyBase.Columns("DefaultInstrumentZs")
            Me.columnDefaultInstrumentRCD = MyBase.Columns("DefaultInstrumentRCD")
            Me.columnDefaultInstrumentMultiFunction = MyBase.Columns("DefaultInstrumentMultiFunction")
            Me.columnDefaultInstrumentInsulationResistance = MyBase.Columns("DefaultInstrumentInsulationResistance")
            Me.columnDefaultInstrumentContinuity = MyBase.Columns("DefaultInstrumentContinuity")
            Me.columnDefaultInstrumentEarthingElectrode = MyBase.Columns("DefaultInstrumentEarthingElectrode")
            Me.columnDefaultInstrumentOther = MyBase.Columns("DefaultInstrumentOther")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnCompanyID = New Global.System.Data.DataColumn("CompanyID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompanyID)
            Me.columnFullName = New Global.System.Data.DataColumn("FullName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFullName)
            Me.columnTitle = New Global.System.Data.DataColumn("Title", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTitle)
            Me.columnQualification = New Global.System.Data.DataColumn("Qualification", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQualification)
            Me.columnAddress1 = New Global.System.Data.DataColumn("Address1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress1)
            Me.columnAddress2 = New Global.System.Data.DataColumn("Address2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress2)
            Me.columnAddress3 = New Global.System.Data.DataColumn("Address3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress3)
            Me.columnCity = New Global.System.Data.DataColumn("City", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCity)
            Me.columnPostCode = New Global.System.Data.DataColumn("PostCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostCode)
            Me.columnEmail = New Global.System.Data.DataColumn("Email", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmail)
            Me.columnTel = New Global.System.Data.DataColumn("Tel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTel)
            Me.columnMobile = New Global.System.Data.DataColumn("Mobile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMobile)
            Me.columnRegistrationNo = New Global.System.Data.DataColumn("RegistrationNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRegistrationNo)
            Me.columnSignatureFile = New Global.System.Data.DataColumn("SignatureFile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSignatureFile)
            Me.columnIsDesigner = New Global.System.Data.DataColumn("IsDesigner", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsDesigner)
            Me.columnIsConstructor = New Global.System.Data.DataColumn("IsConstructor", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsConstructor)
            Me.columnIsTestEngineer = New Global.System.Data.DataColumn("IsTestEngineer", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsTestEngineer)
            Me.columnIsQualifiedSupervisors = New Global.System.Data.DataColumn("IsQualifiedSupervisors", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsQualifiedSupervisors)
            Me.columnDefaultInstrumentZs = New Global.System.Data.DataColumn("DefaultInstrumentZs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentZs)
            Me.columnDefaultInstrumentRCD = New Global.System.Data.DataColumn("DefaultInstrumentRCD", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentRCD)
            Me.columnDefaultInstrumentMultiFunction = New Global.System.Data.DataColumn("DefaultInstrumentMultiFunction", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentMultiFunction)
            Me.columnDefaultInstrumentInsulationResistance = New Global.System.Data.DataColumn("DefaultInstrumentInsulationResistance", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentInsulationResistance)
            Me.columnDefaultInstrumentContinuity = New Global.System.Data.DataColumn("DefaultInstrumentContinuity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentContinuity)
            Me.columnDefaultInstrumentEarthingElectrode = New Global.System.Data.DataColumn("DefaultInstrumentEarthingElectrode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentEarthingElectrode)
            Me.columnDefaultInstrumentOther = New Global.System.Data.DataColumn("DefaultInstrumentOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentOther)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnID.MaxLength = 255
            Me.columnCompanyID.MaxLength = 255
            Me.columnFullName.MaxLength = 255
            Me.columnTitle.MaxLength = 255
            Me.columnQualification.MaxLength = 255
            Me.columnAddress1.MaxLength = 255
            Me.columnAddress2.MaxLength = 255
            Me.columnAddress3.MaxLength = 255
            Me.columnCity.MaxLength = 255
            Me.columnPostCode.MaxLength = 255
            Me.columnEmail.MaxLength = 255
            Me.columnTel.MaxLength = 255
            Me.columnMobile.MaxLength = 255
            Me.columnRegistrationNo.MaxLength = 255
            Me.columnSignatureFile.MaxLength = 255
            Me.columnDefaultInstrumentZs.MaxLength = 255
            Me.columnDefaultInstrumentRCD.MaxLength = 255
            Me.columnDefaultInstrumentMultiFunction.MaxLength = 255
            Me.columnDefaultInstrumentInsulationResistance.MaxLength = 255
            Me.columnDefaultInstrumentContinuity.MaxLength = 255
            Me.columnDefaultInstrumentEarthingElectrode.MaxLength = 255
            Me.columnDefaultInstrumentOther.MaxLength = 255
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewEngineersRow() As EngineersRow
            Return CType(Me.NewRow,EngineersRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New EngineersRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(EngineersRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.EngineersRowChangedEvent) Is Nothing) Then
                RaiseEvent EngineersRowChanged(Me, New EngineersRowChangeEvent(CType(e.Row,EngineersRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.EngineersRowChangingEvent) Is Nothing) Then
                RaiseEvent EngineersRowChanging(Me, New EngineersRowChangeEvent(CType(e.Row,EngineersRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.EngineersRowDeletedEvent) Is Nothing) Then
                RaiseEvent EngineersRowDeleted(Me, New EngineersRowChangeEvent(CType(e.Row,EngineersRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.EngineersRowDeletingEvent) Is Nothing) Then
                RaiseEvent EngineersRowDeleting(Me, New EngineersRowChangeEvent(CType(e.Row,EngineersRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveEngineersRow(ByVal row As EngineersRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class CertificateNumberingDataTable
        Inherits Global.System.Data.TypedTableBase(Of CertificateNumberingRow)

        Public Event CertificateNumberingRowDeleted As CertificateNumberingRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddCertificateNumberingRow(ByVal row As CertificateNumberingRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddCertificateNumberingRow(ByVal CertificateType As Integer, ByVal NextNumber As Integer, ByVal Prefix As String, ByVal IncludeYear As Boolean, ByVal IncludeMonth As Boolean, ByVal IncludeDay As Boolean) As CertificateNumberingRow
            Dim rowCertificateNumberingRow As CertificateNumberingRow = CType(Me.NewRow,CertificateNumberingRow)
            Dim columnValuesArray() As Object = New Object() {CertificateType, NextNumber, Prefix, IncludeYear, IncludeMonth, IncludeDay}
            rowCertificateNumberingRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowCertificateNumberingRow)
            Return rowCertificateNumberingRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByCertificateType(ByVal CertificateType As Integer) As CertificateNumberingRow
            Return CType(Me.Rows.Find(New Object() {CertificateType}),CertificateNumberingRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As CertificateNumberingDataTable = CType(MyBase.Clone,CertificateNumberingDataTable)
            cln.InitVars
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New CertificateNumberingDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnCertificateType = MyBase.Columns("CertificateType")
            Me.columnNextNumber = MyBase.Columns("NextNumber")
            Me.columnPrefix = MyBase.Columns("Prefix")
            Me.columnIncludeYear = MyBase.Columns("IncludeYear")
            Me.columnIncludeMonth = MyBase.Columns("IncludeMonth")
            Me.columnIncludeDay = MyBase.Columns("IncludeDay")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnCertificateType = New Global.System.Data.DataColumn("CertificateType", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCertificateType)
            Me.columnNextNumber = New Global.System.Data.DataColumn("NextNumber", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNextNumber)
            Me.columnPrefix = New Global.System.Data.DataColumn("Prefix", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrefix)
            Me.columnIncludeYear = New Global.System.Data.DataColumn("IncludeYear", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncludeYear)
            Me.columnIncludeMonth = New Global.System.Data.DataColumn("IncludeMonth", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncludeMonth)
            Me.columnIncludeDay = New Global.System.Data.DataColumn("IncludeDay", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIncludeDay)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnCertificateType}, true))
            Me.columnCertificateType.AllowDBNull = false
            Me.columnCertificateType.Unique = true
            Me.columnPrefix.MaxLength = 255
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewCertificateNumberingRow() As CertificateNumberingRow
            Return CType(Me.NewRow,CertificateNumberingRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CertificateNumberingRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CertificateNumberingRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.CertificateNumberingRowChangedEvent) Is Nothing) Then
                RaiseEvent CertificateNumberingRowChanged(Me, New CertificateNumberingRowChangeEvent(CType(e.Row,CertificateNumberingRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.CertificateNumberingRowChangingEvent) Is Nothing) Then
                RaiseEvent CertificateNumberingRowChanging(Me, New CertificateNumberingRowChangeEvent(CType(e.Row,CertificateNumberingRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.CertificateNumberingRowDeletedEvent) Is Nothing) Then
                RaiseEvent CertificateNumberingRowDeleted(Me, New CertificateNumberingRowChangeEvent(CType(e.Row,CertificateNumberingRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.CertificateNumberingRowDeletingEvent) Is Nothing) Then
                RaiseEvent CertificateNumberingRowDeleting(Me, New CertificateNumberingRowChangeEvent(CType(e.Row,CertificateNumberingRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveCertificateNumberingRow(ByVal row As CertificateNumberingRow)
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetUKForms = New DataSetUKForms()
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
            attribute2.FixedValue = "CertificateNumberingDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            xs.Add(ds.GetSchemaSerializable)
            Return type
        End Function

    End Class

    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class SettingsDataTable
        Inherits Global.System.Data.TypedTableBase(Of SettingsRow)

        Private columnID As Global.System.Data.DataColumn

        Private columnDefaultEngineerID As Global.System.Data.DataColumn

        Private columnDefaultCompanyID As Global.System.Data.DataColumn

        Private columnDefaultClientID As Global.System.Data.DataColumn

        Private columnDefaultInstallationID As Global.System.Data.DataColumn

        Private columnDefaultSchemeLogoDir As Global.System.Data.DataColumn

        Private columnUseMaxZs80 As Global.System.Data.DataColumn

        Private columnDefaultInsulationTestResult As Global.System.Data.DataColumn

        Private columnDefaultDesignEngineer1 As Global.System.Data.DataColumn

        Private columnDefaultDesignEngineer2 As Global.System.Data.DataColumn

        Private columnDefaultConstructionEngineer1 As Global.System.Data.DataColumn

        Private columnDefaultTestEngineer1 As Global.System.Data.DataColumn

        Private columnDefaultTestEngineer2 As Global.System.Data.DataColumn

        Private columnDefaultQualifiedSupervisor As Global.System.Data.DataColumn

        Private columnDefaultInstrumentZs As Global.System.Data.DataColumn

        Private columnDefaultInstrumentRCD As Global.System.Data.DataColumn

        Private columnDefaultInstrumentMultiFunction As Global.System.Data.DataColumn

        Private columnDefaultInstrumentInsulationResistance As Global.System.Data.DataColumn

        Private columnDefaultInstrumentContinuity As Global.System.Data.DataColumn

        Private columnDefaultInstrumentEarthingElectrode As Global.System.Data.DataColumn

        Private columnDefaultInstrumentOther As Global.System.Data.DataColumn

        Private columnDefaultExtendEIC As Global.System.Data.DataColumn

        Private columnDefaultExtendEICR As Global.System.Data.DataColumn

        Private columnDefaultExtendMW As Global.System.Data.DataColumn

        Private columnDefaultDepartureEIC As Global.System.Data.DataColumn

        Private columnDefaultDepartureEICR As Global.System.Data.DataColumn

        Private columnDefaultDepartureMW As Global.System.Data.DataColumn

        Private columnDefaultColor As Global.System.Data.DataColumn

        Private columnDefaultNextInspection As Global.System.Data.DataColumn

        Private columnDefaultReminderNextInspection As Global.System.Data.DataColumn

        Private columnDefaultReminderNextInspectionMonths As Global.System.Data.DataColumn

        Private columnDefaultOneEngineerInEIC As Global.System.Data.DataColumn

        Private columnDefaultInsulationVoltage As Global.System.Data.DataColumn

        Private columnRCD2values As Global.System.Data.DataColumn

        Private columnZs80MW As Global.System.Data.DataColumn

        Private columnZs80EICR As Global.System.Data.DataColumn

        Private columnDefaultSchedulesEIC As Global.System.Data.DataColumn

        Private columnDefaultSchedulesEICR As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Settings"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultEngineerIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultEngineerID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultCompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultCompanyID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultClientIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultClientID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstallationIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstallationID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultSchemeLogoDirColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultSchemeLogoDir
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property UseMaxZs80Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnUseMaxZs80
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInsulationTestResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInsulationTestResult
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultDesignEngineer1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultDesignEngineer1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultDesignEngineer2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultDesignEngineer2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultConstructionEngineer1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultConstructionEngineer1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultTestEngineer1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultTestEngineer1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultTestEngineer2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultTestEngineer2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultQualifiedSupervisorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultQualifiedSupervisor
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentZsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentZs
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentRCDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentRCD
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentMultiFunctionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentMultiFunction
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentInsulationResistanceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentInsulationResistance
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentContinuityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentContinuity
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentEarthingElectrodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentEarthingElectrode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInstrumentOtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInstrumentOther
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultExtendEICColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultExtendEIC
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultExtendEICRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultExtendEICR
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultExtendMWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultExtendMW
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultDepartureEICColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultDepartureEIC
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultDepartureEICRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultDepartureEICR
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultDepartureMWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultDepartureMW
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultColorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultColor
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultNextInspectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultNextInspection
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultReminderNextInspectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultReminderNextInspection
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultReminderNextInspectionMonthsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultReminderNextInspectionMonths
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultOneEngineerInEICColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultOneEngineerInEIC
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultInsulationVoltageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultInsulationVoltage
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RCD2valuesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRCD2values
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Zs80MWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZs80MW
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Zs80EICRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZs80EICR
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultSchedulesEICColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultSchedulesEIC
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DefaultSchedulesEICRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDefaultSchedulesEICR
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As SettingsRow
            Get
                Return CType(Me.Rows(index),SettingsRow)
            End Get
        End Property

        Public Event SettingsRowChanging As SettingsRowChangeEventHandler

        Public Event SettingsRowChanged As SettingsRowChangeEventHandler

        Public Event SettingsRowDeleting As SettingsRowChangeEventHandler

        Public Event SettingsRowDeleted As SettingsRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddSettingsRow(ByVal row As SettingsRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddSettingsRow(ByVal ID As Integer, ByVal DefaultEngineerID As String, ByVal DefaultCompanyID As String, ByVal DefaultClientID As String, ByVal DefaultInstallationID As String, ByVal DefaultSchemeLogoDir As String, ByVal UseMaxZs80 As Boolean, ByVal DefaultInsulationTestResult As String, ByVal DefaultDesignEngineer1 As String, ByVal DefaultDesignEngineer2 As String, ByVal DefaultConstructionEngineer1 As String, ByVal DefaultTestEngineer1 As String, ByVal DefaultTestEngineer2 As String, ByVal DefaultQualifiedSupervisor As String, ByVal DefaultInstrumentZs As String, ByVal DefaultInstrumentRCD As String, ByVal DefaultInstrumentMultiFunction As String, ByVal DefaultInstrumentInsulationResistance As String, ByVal DefaultInstrumentContinuity As String, ByVal DefaultInstrumentEarthingElectrode As String, ByVal DefaultInstrumentOther As String, ByVal DefaultExtendEIC As String, ByVal DefaultExtendEICR As String, ByVal DefaultExtendMW As String, ByVal DefaultDepartureEIC As String, ByVal DefaultDepartureEICR As String, ByVal DefaultDepartureMW As String, ByVal DefaultColor As String, ByVal DefaultNextInspection As String, ByVal DefaultReminderNextInspection As Boolean, ByVal DefaultReminderNextInspectionMonths As Integer, ByVal DefaultOneEngineerInEIC As Boolean, ByVal DefaultInsulationVoltage As String, ByVal RCD2values As Boolean, ByVal Zs80MW As Boolean, ByVal Zs80EICR As Boolean, ByVal DefaultSchedulesEIC As String, ByVal DefaultSchedulesEICR As String) As SettingsRow
            Dim rowSettingsRow As SettingsRow = CType(Me.NewRow,SettingsRow)
            Dim columnValuesArray() As Object = New Object() {ID, DefaultEngineerID, DefaultCompanyID, DefaultClientID, DefaultInstallationID, DefaultSchemeLogoDir, UseMaxZs80, DefaultInsulationTestResult, DefaultDesignEngineer1, DefaultDesignEngineer2, DefaultConstructionEngineer1, DefaultTestEngineer1, DefaultTestEngineer2, DefaultQualifiedSupervisor, DefaultInstrumentZs, DefaultInstrumentRCD, DefaultInstrumentMultiFunction, DefaultInstrumentInsulationResistance, DefaultInstrumentContinuity, DefaultInstrumentEarthingElectrode, DefaultInstrumentOther, DefaultExtendEIC, DefaultExtendEICR, DefaultExtendMW, DefaultDepartureEIC, DefaultDepartureEICR, DefaultDepartureMW, DefaultColor, DefaultNextInspection, DefaultReminderNextInspection, DefaultReminderNextInspectionMonths, DefaultOneEngineerInEIC, DefaultInsulationVoltage, RCD2values, Zs80MW, Zs80EICR, DefaultSchedulesEIC, DefaultSchedulesEICR}
            rowSettingsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowSettingsRow)
            Return rowSettingsRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByID(ByVal ID As Integer) As SettingsRow
            Return CType(Me.Rows.Find(New Object() {ID}),SettingsRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SettingsDataTable = CType(MyBase.Clone,SettingsDataTable)
            cln.InitVars
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SettingsDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnDefaultEngineerID = MyBase.Columns("DefaultEngineerID")
            Me.columnDefaultCompanyID = MyBase.Columns("DefaultCompanyID")
            Me.columnDefaultClientID = MyBase.Columns("DefaultClientID")
            Me.columnDefaultInstallationID = MyBase.Columns("DefaultInstallationID")
            Me.columnDefaultSchemeLogoDir = MyBase.Columns("DefaultSchemeLogoDir")
            Me.columnUseMaxZs80 = MyBase.Columns("UseMaxZs80")
            Me.columnDefaultInsulationTestResult = MyBase.Columns("DefaultInsulationTestResult")
            Me.columnDefaultDesignEngineer1 = MyBase.Columns("DefaultDesignEngineer1")
            Me.columnDefaultDesignEngineer2 = MyBase.Columns("DefaultDesignEngineer2")
            Me.columnDefaultConstructionEngineer1 = MyBase.Columns("DefaultConstructionEngineer1")
            Me.columnDefaultTestEngineer1 = MyBase.Columns("DefaultTestEngineer1")
            Me.columnDefaultTestEngineer2 = MyBase.Columns("DefaultTestEngineer2")
            Me.columnDefaultQualifiedSupervisor = MyBase.Columns("DefaultQualifiedSupervisor")
            Me.columnDefaultInstrumentZs = MyBase.Columns("DefaultInstrumentZs")
            Me.columnDefaultInstrumentRCD = MyBase.Columns("DefaultInstrumentRCD")
            Me.columnDefaultInstrumentMultiFunction = MyBase.Columns("DefaultInstrumentMultiFunction")
            Me.columnDefaultInstrumentInsulationResistance = MyBase.Columns("DefaultInstrumentInsulationResistance")
            Me.columnDefaultInstrumentContinuity = MyBase.Columns("DefaultInstrumentContinuity")
            Me.columnDefaultInstrumentEarthingElectrode = MyBase.Columns("DefaultInstrumentEarthingElectrode")
            Me.columnDefaultInstrumentOther = MyBase.Columns("DefaultInstrumentOther")
            Me.columnDefaultExtendEIC = MyBase.Columns("DefaultExtendEIC")
            Me.columnDefaultExtendEICR = MyBase.Columns("DefaultExtendEICR")
            Me.columnDefaultExtendMW = MyBase.Columns("DefaultExtendMW")
            Me.columnDefaultDepartureEIC = MyBase.Columns("DefaultDepartureEIC")
            Me.columnDefaultDepartureEICR = MyBase.Columns("DefaultDepartureEICR")
            Me.columnDefaultDepartureMW = MyBase.Columns("DefaultDepartureMW")
            Me.columnDefaultColor = MyBase.Columns("DefaultColor")
            Me.columnDefaultNextInspection = MyBase.Columns("DefaultNextInspection")
            Me.columnDefaultReminderNextInspection = MyBase.Columns("DefaultReminderNextInspection")
            Me.columnDefaultReminderNextInspectionMonths = MyBase.Columns("DefaultReminderNextInspectionMonths")
            Me.columnDefaultOneEngineerInEIC = MyBase.Columns("DefaultOneEngineerInEIC")
            Me.columnDefaultInsulationVoltage = MyBase.Columns("DefaultInsulationVoltage")
            Me.columnRCD2values = MyBase.Columns("RCD2values")
            Me.columnZs80MW = MyBase.Columns("Zs80MW")
            Me.columnZs80EICR = MyBase.Columns("Zs80EICR")
            Me.columnDefaultSchedulesEIC = MyBase.Columns("DefaultSchedulesEIC")
            Me.columnDefaultSchedulesEICR = MyBase.Columns("DefaultSchedulesEICR")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnDefaultEngineerID = New Global.System.Data.DataColumn("DefaultEngineerID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultEngineerID)
            Me.columnDefaultCompanyID = New Global.System.Data.DataColumn("DefaultCompanyID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultCompanyID)
            Me.columnDefaultClientID = New Global.System.Data.DataColumn("DefaultClientID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultClientID)
            Me.columnDefaultInstallationID = New Global.System.Data.DataColumn("DefaultInstallationID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstallationID)
            Me.columnDefaultSchemeLogoDir = New Global.System.Data.DataColumn("DefaultSchemeLogoDir", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultSchemeLogoDir)
            Me.columnUseMaxZs80 = New Global.System.Data.DataColumn("UseMaxZs80", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUseMaxZs80)
            Me.columnDefaultInsulationTestResult = New Global.System.Data.DataColumn("DefaultInsulationTestResult", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInsulationTestResult)
            Me.columnDefaultDesignEngineer1 = New Global.System.Data.DataColumn("DefaultDesignEngineer1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultDesignEngineer1)
            Me.columnDefaultDesignEngineer2 = New Global.System.Data.DataColumn("DefaultDesignEngineer2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultDesignEngineer2)
            Me.columnDefaultConstructionEngineer1 = New Global.System.Data.DataColumn("DefaultConstructionEngineer1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultConstructionEngineer1)
            Me.columnDefaultTestEngineer1 = New Global.System.Data.DataColumn("DefaultTestEngineer1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultTestEngineer1)
            Me.columnDefaultTestEngineer2 = New Global.System.Data.DataColumn("DefaultTestEngineer2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultTestEngineer2)
            Me.columnDefaultQualifiedSupervisor = New Global.System.Data.DataColumn("DefaultQualifiedSupervisor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultQualifiedSupervisor)
            Me.columnDefaultInstrumentZs = New Global.System.Data.DataColumn("DefaultInstrumentZs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentZs)
            Me.columnDefaultInstrumentRCD = New Global.System.Data.DataColumn("DefaultInstrumentRCD", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentRCD)
            Me.columnDefaultInstrumentMultiFunction = New Global.System.Data.DataColumn("DefaultInstrumentMultiFunction", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentMultiFunction)
            Me.columnDefaultInstrumentInsulationResistance = New Global.System.Data.DataColumn("DefaultInstrumentInsulationResistance", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentInsulationResistance)
            Me.columnDefaultInstrumentContinuity = New Global.System.Data.DataColumn("DefaultInstrumentContinuity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentContinuity)
            Me.columnDefaultInstrumentEarthingElectrode = New Global.System.Data.DataColumn("DefaultInstrumentEarthingElectrode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentEarthingElectrode)
            Me.columnDefaultInstrumentOther = New Global.System.Data.DataColumn("DefaultInstrumentOther", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInstrumentOther)
            Me.columnDefaultExtendEIC = New Global.System.Data.DataColumn("DefaultExtendEIC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultExtendEIC)
            Me.columnDefaultExtendEICR = New Global.System.Data.DataColumn("DefaultExtendEICR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultExtendEICR)
            Me.columnDefaultExtendMW = New Global.System.Data.DataColumn("DefaultExtendMW", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultExtendMW)
            Me.columnDefaultDepartureEIC = New Global.System.Data.DataColumn("DefaultDepartureEIC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultDepartureEIC)
            Me.columnDefaultDepartureEICR = New Global.System.Data.DataColumn("DefaultDepartureEICR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultDepartureEICR)
            Me.columnDefaultDepartureMW = New Global.System.Data.DataColumn("DefaultDepartureMW", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultDepartureMW)
            Me.columnDefaultColor = New Global.System.Data.DataColumn("DefaultColor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultColor)
            Me.columnDefaultNextInspection = New Global.System.Data.DataColumn("DefaultNextInspection", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultNextInspection)
            Me.columnDefaultReminderNextInspection = New Global.System.Data.DataColumn("DefaultReminderNextInspection", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultReminderNextInspection)
            Me.columnDefaultReminderNextInspectionMonths = New Global.System.Data.DataColumn("DefaultReminderNextInspectionMonths", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultReminderNextInspectionMonths)
            Me.columnDefaultOneEngineerInEIC = New Global.System.Data.DataColumn("DefaultOneEngineerInEIC", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultOneEngineerInEIC)
            Me.columnDefaultInsulationVoltage = New Global.System.Data.DataColumn("DefaultInsulationVoltage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultInsulationVoltage)
            Me.columnRCD2values = New Global.System.Data.DataColumn("RCD2values", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRCD2values)
            Me.columnZs80MW = New Global.System.Data.DataColumn("Zs80MW", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZs80MW)
            Me.columnZs80EICR = New Global.System.Data.DataColumn("Zs80EICR", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZs80EICR)
            Me.columnDefaultSchedulesEIC = New Global.System.Data.DataColumn("DefaultSchedulesEIC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultSchedulesEIC)
            Me.columnDefaultSchedulesEICR = New Global.System.Data.DataColumn("DefaultSchedulesEICR", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultSchedulesEICR)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnDefaultEngineerID.MaxLength = 255
            Me.columnDefaultCompanyID.MaxLength = 255
            Me.columnDefaultClientID.MaxLength = 255
            Me.columnDefaultInstallationID.MaxLength = 255
            Me.columnDefaultSchemeLogoDir.MaxLength = 255
            Me.columnDefaultInsulationTestResult.MaxLength = 255
            Me.columnDefaultDesignEngineer1.MaxLength = 255
            Me.columnDefaultDesignEngineer2.MaxLength = 255
            Me.columnDefaultConstructionEngineer1.MaxLength = 255
            Me.columnDefaultTestEngineer1.MaxLength = 255
            Me.columnDefaultTestEngineer2.MaxLength = 255
            Me.columnDefaultQualifiedSupervisor.MaxLength = 255
            Me.columnDefaultInstrumentZs.MaxLength = 255
            Me.columnDefaultInstrumentRCD.MaxLength = 255
            Me.columnDefaultInstrumentMultiFunction.MaxLength = 255
            Me.columnDefaultInstrumentInsulationResistance.MaxLength = 255
            Me.columnDefaultInstrumentContinuity.MaxLength = 255
            Me.columnDefaultInstrumentEarthingElectrode.MaxLength = 255
            Me.columnDefaultInstrumentOther.MaxLength = 255
            Me.columnDefaultExtendEIC.MaxLength = 536870910
            Me.columnDefaultExtendEICR.MaxLength = 536870910
            Me.columnDefaultExtendMW.MaxLength = 536870910
            Me.columnDefaultDepartureEIC.MaxLength = 536870910
            Me.columnDefaultDepartureEICR.MaxLength = 536870910
            Me.columnDefaultDepartureMW.MaxLength = 536870910
            Me.columnDefaultColor.MaxLength = 255
            Me.columnDefaultNextInspection.MaxLength = 255
            Me.columnDefaultInsulationVoltage.MaxLength = 255
            Me.columnDefaultSchedulesEIC.MaxLength = 536870910
            Me.columnDefaultSchedulesEICR.MaxLength = 536870910
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewSettingsRow() As SettingsRow
            Return CType(Me.NewRow,SettingsRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SettingsRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SettingsRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.SettingsRowChangedEvent) Is Nothing) Then
                RaiseEvent SettingsRowChanged(Me, New SettingsRowChangeEvent(CType(e.Row,SettingsRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.SettingsRowChangingEvent) Is Nothing) Then
                RaiseEvent SettingsRowChanging(Me, New SettingsRowChangeEvent(CType(e.Row,SettingsRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.SettingsRowDeletedEvent) Is Nothing) Then
                RaiseEvent SettingsRowDeleted(Me, New SettingsRowChangeEvent(CType(e.Row,SettingsRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.SettingsRowDeletingEvent) Is Nothing) Then
                RaiseEvent SettingsRowDeleting(Me, New SettingsRowChangeEvent(CType(e.Row,SettingsRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveSettingsRow(ByVal row As SettingsRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

End Class
