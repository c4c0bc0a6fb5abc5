Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DataSetUKForms"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DataSetUKForms
    Inherits Global.System.Data.DataSet
    
    Private tableAddresses As AddressesDataTable
    
    Private tableVersion As VersionDataTable
    
    Private tableCertificates_Engineers As Certificates_EngineersDataTable
    
    Private tableClient As ClientDataTable
    
    Private tableCompany As CompanyDataTable
    
    Private tableObservationTemplates As ObservationTemplatesDataTable
    
    Private tableRevisions As RevisionsDataTable
    
    Private tableEngineers As EngineersDataTable
    
    Private tableEngineer_Instrument As Engineer_InstrumentDataTable
    
    Private tableCompany_Instrument As Company_InstrumentDataTable
    
    Private tableInstrument As InstrumentDataTable
    
    Private tableCertificateNumbering As CertificateNumberingDataTable
    
    Private tableSettings As SettingsDataTable
    
    Private tableCertificates As CertificatesDataTable
    
    Private relationClientAddresses As Global.System.Data.DataRelation
    
    Private relationEngineersRevisions As Global.System.Data.DataRelation
    
    Private relationCompanyEngineers As Global.System.Data.DataRelation
    
    Private relationEngineersEngineer_Instrument As Global.System.Data.DataRelation
    
    Private relationCompanyCompany_Instrument As Global.System.Data.DataRelation
    
    Private relationInstrumentEngineer_Instrument As Global.System.Data.DataRelation
    
    Private relationInstrumentCompany_Instrument As Global.System.Data.DataRelation
    
    Private relationAddressesCertificates As Global.System.Data.DataRelation
    
    Private relationEngineersCertificates As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("Addresses")) Is Nothing) Then
                MyBase.Tables.Add(New AddressesDataTable(ds.Tables("Addresses")))
            End If
            If (Not (ds.Tables("Version")) Is Nothing) Then
                MyBase.Tables.Add(New VersionDataTable(ds.Tables("Version")))
            End If
            If (Not (ds.Tables("Certificates_Engineers")) Is Nothing) Then
                MyBase.Tables.Add(New Certificates_EngineersDataTable(ds.Tables("Certificates_Engineers")))
            End If
            If (Not (ds.Tables("Client")) Is Nothing) Then
                MyBase.Tables.Add(New ClientDataTable(ds.Tables("Client")))
            End If
            If (Not (ds.Tables("Company")) Is Nothing) Then
                MyBase.Tables.Add(New CompanyDataTable(ds.Tables("Company")))
            End If
            If (Not (ds.Tables("ObservationTemplates")) Is Nothing) Then
                MyBase.Tables.Add(New ObservationTemplatesDataTable(ds.Tables("ObservationTemplates")))
            End If
            If (Not (ds.Tables("Revisions")) Is Nothing) Then
                MyBase.Tables.Add(New RevisionsDataTable(ds.Tables("Revisions")))
            End If
            If (Not (ds.Tables("Engineers")) Is Nothing) Then
                MyBase.Tables.Add(New EngineersDataTable(ds.Tables("Engineers")))
            End If
            If (Not (ds.Tables("Engineer_Instrument")) Is Nothing) Then
                MyBase.Tables.Add(New Engineer_InstrumentDataTable(ds.Tables("Engineer_Instrument")))
            End If
            If (Not (ds.Tables("Company_Instrument")) Is Nothing) Then
                MyBase.Tables.Add(New Company_InstrumentDataTable(ds.Tables("Company_Instrument")))
            End If
            If (Not (ds.Tables("Instrument")) Is Nothing) Then
                MyBase.Tables.Add(New InstrumentDataTable(ds.Tables("Instrument")))
            End If
            If (Not (ds.Tables("CertificateNumbering")) Is Nothing) Then
                MyBase.Tables.Add(New CertificateNumberingDataTable(ds.Tables("CertificateNumbering")))
            End If
            If (Not (ds.Tables("Settings")) Is Nothing) Then
                MyBase.Tables.Add(New SettingsDataTable(ds.Tables("Settings")))
            End If
            If (Not (ds.Tables("Certificates")) Is Nothing) Then
                MyBase.Tables.Add(New CertificatesDataTable(ds.Tables("Certificates")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Addresses() As AddressesDataTable
        Get
            Return Me.tableAddresses
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Version() As VersionDataTable
        Get
            Return Me.tableVersion
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Certificates_Engineers() As Certificates_EngineersDataTable
        Get
            Return Me.tableCertificates_Engineers
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Client() As ClientDataTable
        Get
            Return Me.tableClient
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Company() As CompanyDataTable
        Get
            Return Me.tableCompany
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ObservationTemplates() As ObservationTemplatesDataTable
        Get
            Return Me.tableObservationTemplates
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Revisions() As RevisionsDataTable
        Get
            Return Me.tableRevisions
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Engineers() As EngineersDataTable
        Get
            Return Me.tableEngineers
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Engineer_Instrument() As Engineer_InstrumentDataTable
        Get
            Return Me.tableEngineer_Instrument
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Company_Instrument() As Company_InstrumentDataTable
        Get
            Return Me.tableCompany_Instrument
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Instrument() As InstrumentDataTable
        Get
            Return Me.tableInstrument
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CertificateNumbering() As CertificateNumberingDataTable
        Get
            Return Me.tableCertificateNumbering
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Settings() As SettingsDataTable
        Get
            Return Me.tableSettings
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Certificates() As CertificatesDataTable
        Get
            Return Me.tableCertificates
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DataSetUKForms = CType(MyBase.Clone,DataSetUKForms)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("Addresses")) Is Nothing) Then
                MyBase.Tables.Add(New AddressesDataTable(ds.Tables("Addresses")))
            End If
            If (Not (ds.Tables("Version")) Is Nothing) Then
                MyBase.Tables.Add(New VersionDataTable(ds.Tables("Version")))
            End If
            If (Not (ds.Tables("Certificates_Engineers")) Is Nothing) Then
                MyBase.Tables.Add(New Certificates_EngineersDataTable(ds.Tables("Certificates_Engineers")))
            End If
            If (Not (ds.Tables("Client")) Is Nothing) Then
                MyBase.Tables.Add(New ClientDataTable(ds.Tables("Client")))
            End If
            If (Not (ds.Tables("Company")) Is Nothing) Then
                MyBase.Tables.Add(New CompanyDataTable(ds.Tables("Company")))
            End If
            If (Not (ds.Tables("ObservationTemplates")) Is Nothing) Then
                MyBase.Tables.Add(New ObservationTemplatesDataTable(ds.Tables("ObservationTemplates")))
            End If
            If (Not (ds.Tables("Revisions")) Is Nothing) Then
                MyBase.Tables.Add(New RevisionsDataTable(ds.Tables("Revisions")))
            End If
            If (Not (ds.Tables("Engineers")) Is Nothing) Then
                MyBase.Tables.Add(New EngineersDataTable(ds.Tables("Engineers")))
            End If
            If (Not (ds.Tables("Engineer_Instrument")) Is Nothing) Then
                MyBase.Tables.Add(New Engineer_InstrumentDataTable(ds.Tables("Engineer_Instrument")))
            End If
            If (Not (ds.Tables("Company_Instrument")) Is Nothing) Then
                MyBase.Tables.Add(New Company_InstrumentDataTable(ds.Tables("Company_Instrument")))
            End If
            If (Not (ds.Tables("Instrument")) Is Nothing) Then
                MyBase.Tables.Add(New InstrumentDataTable(ds.Tables("Instrument")))
            End If
            If (Not (ds.Tables("CertificateNumbering")) Is Nothing) Then
                MyBase.Tables.Add(New CertificateNumberingDataTable(ds.Tables("CertificateNumbering")))
            End If
            If (Not (ds.Tables("Settings")) Is Nothing) Then
                MyBase.Tables.Add(New SettingsDataTable(ds.Tables("Settings")))
            End If
            If (Not (ds.Tables("Certificates")) Is Nothing) Then
                MyBase.Tables.Add(New CertificatesDataTable(ds.Tables("Certificates")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableAddresses = CType(MyBase.Tables("Addresses"),AddressesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAddresses) Is Nothing) Then
                Me.tableAddresses.InitVars
            End If
        End If
        Me.tableVersion = CType(MyBase.Tables("Version"),VersionDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVersion) Is Nothing) Then
                Me.tableVersion.InitVars
            End If
        End If
        Me.tableCertificates_Engineers = CType(MyBase.Tables("Certificates_Engineers"),Certificates_EngineersDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCertificates_Engineers) Is Nothing) Then
                Me.tableCertificates_Engineers.InitVars
            End If
        End If
        Me.tableClient = CType(MyBase.Tables("Client"),ClientDataTable)
        If (initTable = true) Then
            If (Not (Me.tableClient) Is Nothing) Then
                Me.tableClient.InitVars
            End If
        End If
        Me.tableCompany = CType(MyBase.Tables("Company"),CompanyDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCompany) Is Nothing) Then
                Me.tableCompany.InitVars
            End If
        End If
        Me.tableObservationTemplates = CType(MyBase.Tables("ObservationTemplates"),ObservationTemplatesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableObservationTemplates) Is Nothing) Then
                Me.tableObservationTemplates.InitVars
            End If
        End If
        Me.tableRevisions = CType(MyBase.Tables("Revisions"),RevisionsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableRevisions) Is Nothing) Then
                Me.tableRevisions.InitVars
            End If
        End If
        Me.tableEngineers = CType(MyBase.Tables("Engineers"),EngineersDataTable)
        If (initTable = true) Then
            If (Not (Me.tableEngineers) Is Nothing) Then
                Me.tableEngineers.InitVars
            End If
        End If
        Me.tableEngineer_Instrument = CType(MyBase.Tables("Engineer_Instrument"),Engineer_InstrumentDataTable)
        If (initTable = true) Then
            If (Not (Me.tableEngineer_Instrument) Is Nothing) Then
                Me.tableEngineer_Instrument.InitVars
            End If
        End If
        Me.tableCompany_Instrument = CType(MyBase.Tables("Company_Instrument"),Company_InstrumentDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCompany_Instrument) Is Nothing) Then
                Me.tableCompany_Instrument.InitVars
            End If
        End If
        Me.tableInstrument = CType(MyBase.Tables("Instrument"),InstrumentDataTable)
        If (initTable = true) Then
            If (Not (Me.tableInstrument) Is Nothing) Then
                Me.tableInstrument.InitVars
            End If
        End If
        Me.tableCertificateNumbering = CType(MyBase.Tables("CertificateNumbering"),CertificateNumberingDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCertificateNumbering) Is Nothing) Then
                Me.tableCertificateNumbering.InitVars
            End If
        End If
        Me.tableSettings = CType(MyBase.Tables("Settings"),SettingsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSettings) Is Nothing) Then
                Me.tableSettings.InitVars
            End If
        End If
        Me.tableCertificates = CType(MyBase.Tables("Certificates"),CertificatesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCertificates) Is Nothing) Then
                Me.tableCertificates.InitVars
            End If
        End If
        Me.relationClientAddresses = Me.Relations("ClientAddresses")
        Me.relationEngineersRevisions = Me.Relations("EngineersRevisions")
        Me.relationCompanyEngineers = Me.Relations("CompanyEngineers")
        Me.relationEngineersEngineer_Instrument = Me.Relations("EngineersEngineer_Instrument")
        Me.relationCompanyCompany_Instrument = Me.Relations("CompanyCompany_Instrument")
        Me.relationInstrumentEngineer_Instrument = Me.Relations("InstrumentEngineer_Instrument")
        Me.relationInstrumentCompany_Instrument = Me.Relations("InstrumentCompany_Instrument")
        Me.relationAddressesCertificates = Me.Relations("AddressesCertificates")
        Me.relationEngineersCertificates = Me.Relations("EngineersCertificates")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DataSetUKForms"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/DataSetUKForms.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableAddresses = New AddressesDataTable()
        MyBase.Tables.Add(Me.tableAddresses)
        Me.tableVersion = New VersionDataTable()
        MyBase.Tables.Add(Me.tableVersion)
        Me.tableCertificates_Engineers = New Certificates_EngineersDataTable()
        MyBase.Tables.Add(Me.tableCertificates_Engineers)
        Me.tableClient = New ClientDataTable()
        MyBase.Tables.Add(Me.tableClient)
        Me.tableCompany = New CompanyDataTable()
        MyBase.Tables.Add(Me.tableCompany)
        Me.tableObservationTemplates = New ObservationTemplatesDataTable()
        MyBase.Tables.Add(Me.tableObservationTemplates)
        Me.tableRevisions = New RevisionsDataTable()
        MyBase.Tables.Add(Me.tableRevisions)
        Me.tableEngineers = New EngineersDataTable()
        MyBase.Tables.Add(Me.tableEngineers)
        Me.tableEngineer_Instrument = New Engineer_InstrumentDataTable()
        MyBase.Tables.Add(Me.tableEngineer_Instrument)
        Me.tableCompany_Instrument = New Company_InstrumentDataTable()
        MyBase.Tables.Add(Me.tableCompany_Instrument)
        Me.tableInstrument = New InstrumentDataTable()
        MyBase.Tables.Add(Me.tableInstrument)
        Me.tableCertificateNumbering = New CertificateNumberingDataTable()
        MyBase.Tables.Add(Me.tableCertificateNumbering)
        Me.tableSettings = New SettingsDataTable()
        MyBase.Tables.Add(Me.tableSettings)
        Me.tableCertificates = New CertificatesDataTable()
        MyBase.Tables.Add(Me.tableCertificates)
        Me.relationClientAddresses = New Global.System.Data.DataRelation("ClientAddresses", New Global.System.Data.DataColumn() {Me.tableClient.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAddresses.ClientIDColumn}, false)
        Me.Relations.Add(Me.relationClientAddresses)
        Me.relationEngineersRevisions = New Global.System.Data.DataRelation("EngineersRevisions", New Global.System.Data.DataColumn() {Me.tableEngineers.IDColumn}, New Global.System.Data.DataColumn() {Me.tableRevisions.EngineerIDColumn}, false)
        Me.Relations.Add(Me.relationEngineersRevisions)
        Me.relationCompanyEngineers = New Global.System.Data.DataRelation("CompanyEngineers", New Global.System.Data.DataColumn() {Me.tableCompany.IDColumn}, New Global.System.Data.DataColumn() {Me.tableEngineers.CompanyIDColumn}, false)
        Me.Relations.Add(Me.relationCompanyEngineers)
        Me.relationEngineersEngineer_Instrument = New Global.System.Data.DataRelation("EngineersEngineer_Instrument", New Global.System.Data.DataColumn() {Me.tableEngineers.IDColumn}, New Global.System.Data.DataColumn() {Me.tableEngineer_Instrument.EngineerIDColumn}, false)
        Me.Relations.Add(Me.relationEngineersEngineer_Instrument)
        Me.relationCompanyCompany_Instrument = New Global.System.Data.DataRelation("CompanyCompany_Instrument", New Global.System.Data.DataColumn() {Me.tableCompany.IDColumn}, New Global.System.Data.DataColumn() {Me.tableCompany_Instrument.CompanyIDColumn}, false)
        Me.Relations.Add(Me.relationCompanyCompany_Instrument)
        Me.relationInstrumentEngineer_Instrument = New Global.System.Data.DataRelation("InstrumentEngineer_Instrument", New Global.System.Data.DataColumn() {Me.tableInstrument.IDColumn}, New Global.System.Data.DataColumn() {Me.tableEngineer_Instrument.InstrumentIDColumn}, false)
        Me.Relations.Add(Me.relationInstrumentEngineer_Instrument)
        Me.relationInstrumentCompany_Instrument = New Global.System.Data.DataRelation("InstrumentCompany_Instrument", New Global.System.Data.DataColumn() {Me.tableInstrument.IDColumn}, New Global.System.Data.DataColumn() {Me.tableCompany_Instrument.InstrumentIDColumn}, false)
        Me.Relations.Add(Me.relationInstrumentCompany_Instrument)
        Me.relationAddressesCertificates = New Global.System.Data.DataRelation("AddressesCertificates", New Global.System.Data.DataColumn() {Me.tableAddresses.IDColumn}, New Global.System.Data.DataColumn() {Me.tableCertificates.AssociatedAddressIDColumn}, false)
        Me.Relations.Add(Me.relationAddressesCertificates)
        Me.relationEngineersCertificates = New Global.System.Data.DataRelation("EngineersCertificates", New Global.System.Data.DataColumn() {Me.tableEngineers.IDColumn}, New Global.System.Data.DataColumn() {Me.tableCertificates.AssociatedEngeenerIDColumn}, false)
        Me.Relations.Add(Me.relationEngineersCertificates)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAddresses() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeVersion() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeCertificates_Engineers() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeClient() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeCompany() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeObservationTemplates() As Boolean
        Return false
    End Function
    
End Class
