Option Strict Off
Option Explicit On

' The DataSet-level members of the typed DataSet BoardScheduleDataSet (its tables and their set-up), in the
' form the typed DataSet generator writes them; the table and row classes stand in the other BoardScheduleDataSet files.
Partial Public Class BoardScheduleDataSet
    Inherits Global.System.Data.DataSet

    Private tableDB As DBDataTable

    Private tableELEMENT As ELEMENTDataTable

    Private tableLabels As LabelsDataTable

    Private tableDB_Feeders As DB_FeedersDataTable

    Private tableTopFrame As TopFrameDataTable

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),
     Global.System.ComponentModel.Browsable(false),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property DB() As DBDataTable
        Get
            Return Me.tableDB
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),
     Global.System.ComponentModel.Browsable(false),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property ELEMENT() As ELEMENTDataTable
        Get
            Return Me.tableELEMENT
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),
     Global.System.ComponentModel.Browsable(false),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property Labels() As LabelsDataTable
        Get
            Return Me.tableLabels
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),
     Global.System.ComponentModel.Browsable(false),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property DB_Feeders() As DB_FeedersDataTable
        Get
            Return Me.tableDB_Feeders
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),
     Global.System.ComponentModel.Browsable(false),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property TopFrame() As TopFrameDataTable
        Get
            Return Me.tableTopFrame
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As BoardScheduleDataSet = CType(MyBase.Clone, BoardScheduleDataSet)
        cln.InitVars
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
    Friend Overloads Sub InitVars()

        Me.tableDB = CType(MyBase.Tables("DB"), DBDataTable)
        If (Not (Me.tableDB) Is Nothing) Then
            Me.tableDB.InitVars
        End If

        Me.tableELEMENT = CType(MyBase.Tables("ELEMENT"), ELEMENTDataTable)
        If (Not (Me.tableELEMENT) Is Nothing) Then
            Me.tableELEMENT.InitVars
        End If

        Me.tableLabels = CType(MyBase.Tables("Labels"), LabelsDataTable)
        If (Not (Me.tableLabels) Is Nothing) Then
            Me.tableLabels.InitVars
        End If

        Me.tableDB_Feeders = CType(MyBase.Tables("DB_Feeders"), DB_FeedersDataTable)
        If (Not (Me.tableDB_Feeders) Is Nothing) Then
            Me.tableDB_Feeders.InitVars
        End If

        Me.tableTopFrame = CType(MyBase.Tables("TopFrame"), TopFrameDataTable)
        If (Not (Me.tableTopFrame) Is Nothing) Then
            Me.tableTopFrame.InitVars
        End If

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
    Private Sub InitClass()
        Me.DataSetName = "BoardScheduleDataSet"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

        Me.tableDB = New DBDataTable()
        MyBase.Tables.Add(Me.tableDB)

        Me.tableELEMENT = New ELEMENTDataTable()
        MyBase.Tables.Add(Me.tableELEMENT)

        Me.tableLabels = New LabelsDataTable()
        MyBase.Tables.Add(Me.tableLabels)

        Me.tableDB_Feeders = New DB_FeedersDataTable()
        MyBase.Tables.Add(Me.tableDB_Feeders)

        Me.tableTopFrame = New TopFrameDataTable()
        MyBase.Tables.Add(Me.tableTopFrame)

        ' A board's ways and feeders, as the row classes and the schedule's detail band (DB.DB_ELEMENT) reach them.
        Me.Relations.Add(New Global.System.Data.DataRelation("DB_ELEMENT", New Global.System.Data.DataColumn() {Me.tableDB.keyColumn}, New Global.System.Data.DataColumn() {Me.tableELEMENT.DBKeyColumn}, False))
        Me.Relations.Add(New Global.System.Data.DataRelation("DB_DB_Feeders", New Global.System.Data.DataColumn() {Me.tableDB.keyColumn}, New Global.System.Data.DataColumn() {Me.tableDB_Feeders.DBKeyColumn}, False))

    End Sub


    Partial Public Class DBDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property keyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnkey
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property LoadSettingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoadSetting
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property IBConnectedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIBConnected
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property IBDivesifiedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIBDivesified
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property Total_kWattColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotal_kWatt
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property Total_kVAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotal_kVA
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property Total_kVArColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTotal_kVAr
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property VoltageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVoltage
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property descriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndescription
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property statusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstatus
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property scenarioColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnscenario
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property colorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncolor
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property supply_fromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsupply_from
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property cableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncable
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property ProtectiveDevicesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProtectiveDevices
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property factors_l1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnfactors_l1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property factors_l2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnfactors_l2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property factors_l3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnfactors_l3
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property load_l1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnload_l1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property load_l2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnload_l2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property load_l3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnload_l3
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property spare_perColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnspare_per
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public ReadOnly Property incomerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnincomer
            End Get
        End Property
    End Class

End Class
