''' <summary>
''' The report data sets of the BESS and SPD schedules, the arc-flash labels and the EAC 707 form:
''' one table per report band, with a typed row for each (columns as the report code fills them).
''' An empty cell reads as Nothing (or 0 / False).
''' </summary>
Public MustInherit Class ReportTable(Of TRow As Global.System.Data.DataRow)
    Inherits Global.System.Data.DataTable

    ''' <summary>
    ''' Builds the column schema from two parallel arrays: the column at position i takes names(i)
    ''' and types(i), so columns appear in array order. The types array must be at least as long as
    ''' names. A shorter one throws IndexOutOfRangeException partway through the loop, after the
    ''' earlier columns are already added. Extra entries in types are ignored. The name passed here
    ''' becomes the TableName.
    ''' </summary>
    Protected Sub New(name As String, names() As String, types() As Type)
        MyBase.New(name)
        ' Only names.Length drives the loop, so an empty names array gives a table with no columns
        ' and reads nothing from types.
        For i As Integer = 0 To names.Length - 1
            ' DataColumnCollection.Add throws DuplicateNameException for a name already in the
            ' table. Each property of the matching row class reads its column by this exact
            ' string, so a rename here without the same rename in the row class makes that
            ' property throw when used.
            Columns.Add(names(i), types(i))
        Next
    End Sub

    ''' <summary>
    ''' DataTable asks GetRowType for the row class, for example when it builds an array of rows.
    ''' Returning TRow keeps those arrays typed to the subclass, which matches what
    ''' NewRowFromBuilder creates.
    ''' </summary>
    Protected Overrides Function GetRowType() As Type
        Return GetType(TRow)
    End Function

    ''' <summary>
    ''' DataTable.NewRow, and the paths that make rows internally, call this factory, so every row
    ''' in the table is a TRow rather than a plain DataRow. This is what lets NewTypedRow cast the
    ''' result of NewRow to TRow.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
        ' The row classes declare their constructors Friend, so the binding flags include
        ' NonPublic. With Public alone, Activator would not find the constructor and would throw
        ' MissingMethodException. The argument array holds only the builder, so TRow must declare
        ' an instance constructor taking exactly one DataRowBuilder, as each row class here does.
        Return CType(Activator.CreateInstance(GetType(TRow), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, New Object() {builder}, Nothing), Global.System.Data.DataRow)
    End Function

    ''' <summary>
    ''' Returns a detached row whose columns start as DBNull. The row is not in Rows until it is
    ''' passed to the table's Add method. Each concrete table wraps this call as its own New...Row
    ''' function.
    ''' </summary>
    Public Function NewTypedRow() As TRow
        ' The cast cannot fail, since NewRowFromBuilder built the row as TRow.
        Return CType(NewRow(), TRow)
    End Function
End Class

''' <summary>
''' Base of all typed rows. It holds the two helpers that map between DBNull in the table and
''' Nothing in the properties, so each property is a one-line call with its column name.
''' </summary>
Public MustInherit Class ReportRow
    Inherits Global.System.Data.DataRow

    ''' <summary>
    ''' Only a DataTable's builder creates rows. This constructor is protected, and each subclass
    ''' passes the builder on unchanged.
    ''' </summary>
    Protected Sub New(builder As Global.System.Data.DataRowBuilder)
        MyBase.New(builder)
    End Sub

    ''' <summary>
    ''' Reads one column as T. For example, a new ArcRow whose cal was never set holds DBNull, so
    ''' IsNull returns True and Nothing converted to Double gives 0. The same path gives False for a
    ''' Boolean and Nothing for a String or Byte().
    ''' </summary>
    Protected Function GetValue(Of T)(column As String) As T
        ' IsNull throws ArgumentException when no column has this name, so a mistyped column
        ' string fails here rather than returning Nothing.
        If IsNull(column) Then Return Nothing
        ' The stored value is converted to T. The column types set in each table constructor match
        ' the property types, so a value written through the matching setter comes back as the
        ' same type.
        Return CType(Me(column), T)
    End Function

    ''' <summary>
    ''' Writes one column from a property setter. The value arrives boxed as Object, so only a
    ''' Nothing reference becomes DBNull, and a value type such as False or 0 is stored as itself.
    ''' Reading back cannot tell a Boolean set to False from one never set, because both give False.
    ''' </summary>
    Protected Sub SetValue(column As String, value As Object)
        ' If(value, DBNull.Value) yields value unless value is Nothing. An empty string is not
        ' Nothing, so "" is stored and read back as "". A Nothing string is stored as DBNull and
        ' read back as Nothing.
        Me(column) = If(value, DBNull.Value)
    End Sub
End Class

''' <summary>
''' Holds the tables filled for the BESS schedule. The field initialisers create three new tables
''' for each instance, and they run before the constructor body, so the fields are already set when
''' Tables.Add is called.
''' </summary>
Public Class BESSScheduleDataSet
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The ReadOnly fields always point at the same table objects that were added to Tables. The
    ''' rows and values in those tables stay writable.
    ''' </summary>
    Public ReadOnly BESS As New BESSDataTable
    ''' <summary>
    ''' This TopFrameDataTable is the type nested in this class. SPDScheduleDataSet declares a
    ''' separate type with the same name and columns, so the typed Add methods of one will not
    ''' accept the rows of the other.
    ''' </summary>
    Public ReadOnly TopFrame As New TopFrameDataTable
    Public ReadOnly Labels As New LabelsDataTable

    ''' <summary>
    ''' All three table names (BESS, TopFrame, Labels) are distinct. This matters because adding a
    ''' second table with the same name and namespace to one DataSet throws DuplicateNameException.
    ''' </summary>
    Public Sub New()
        DataSetName = "BESSScheduleDataSet"
        ' A DataTable can belong to only one DataSet, so each data set instance needs its own
        ' tables, as the New field initialisers give it. Passing one of these tables to another
        ' DataSet's Tables.Add throws ArgumentException. Adding in this order makes BESS
        ' Tables(0), TopFrame Tables(1) and Labels Tables(2).
        Tables.Add(BESS)
        Tables.Add(TopFrame)
        Tables.Add(Labels)
    End Sub

    ''' <summary>
    ''' Each of the ten columns is typed String, so every value, numeric or not, must already be
    ''' text when it is stored. The table does no numeric conversion or unit handling.
    ''' </summary>
    Public Class BESSDataTable
        Inherits ReportTable(Of BESSRow)

        Public Sub New()
            ' These names are the strings the BESSRow properties read and write. The two arrays
            ' are in step: ten names against ten String types.
            MyBase.New("BESS", {"Description", "Panel", "Phases", "ChargingCurrent", "DischargeLoad", "DeviceRating", "Cable", "FaultContribution", "VoltageRise", "RiseLimit"}, {GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String)})
        End Sub

        ''' <summary>
        ''' The row comes back detached, with all ten columns DBNull, until its properties are set
        ''' and AddBESSRow is called.
        ''' </summary>
        Public Function NewBESSRow() As BESSRow
            Return NewTypedRow()
        End Function

        ''' <summary>
        ''' Rows.Add throws ArgumentException if the row already belongs to this or another table,
        ''' so each row from NewBESSRow can be added only once. Rows keep the order in which they
        ''' are added.
        ''' </summary>
        Public Sub AddBESSRow(row As BESSRow)
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' Each property here is a thin pass-through to GetValue or SetValue with its column name.
    ''' Assigning Nothing clears the cell to DBNull, and an unset cell reads back as Nothing.
    ''' </summary>
    Public Class BESSRow
        Inherits ReportRow

        ''' <summary>
        ''' Friend, so code outside this assembly cannot call it. ReportTable reaches it through
        ''' reflection with NonPublic binding when NewRow runs.
        ''' </summary>
        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        ''' <summary>
        ''' Every property name in this class matches its column string exactly. A column rename
        ''' must be made both here and in the BESSDataTable constructor.
        ''' </summary>
        Public Property Description As String
            Get
                Return GetValue(Of String)("Description")
            End Get
            Set(value As String)
                SetValue("Description", value)
            End Set
        End Property
        Public Property Panel As String
            Get
                Return GetValue(Of String)("Panel")
            End Get
            Set(value As String)
                SetValue("Panel", value)
            End Set
        End Property
        Public Property Phases As String
            Get
                Return GetValue(Of String)("Phases")
            End Get
            Set(value As String)
                SetValue("Phases", value)
            End Set
        End Property
        Public Property ChargingCurrent As String
            Get
                Return GetValue(Of String)("ChargingCurrent")
            End Get
            Set(value As String)
                SetValue("ChargingCurrent", value)
            End Set
        End Property
        Public Property DischargeLoad As String
            Get
                Return GetValue(Of String)("DischargeLoad")
            End Get
            Set(value As String)
                SetValue("DischargeLoad", value)
            End Set
        End Property
        Public Property DeviceRating As String
            Get
                Return GetValue(Of String)("DeviceRating")
            End Get
            Set(value As String)
                SetValue("DeviceRating", value)
            End Set
        End Property
        Public Property Cable As String
            Get
                Return GetValue(Of String)("Cable")
            End Get
            Set(value As String)
                SetValue("Cable", value)
            End Set
        End Property
        Public Property FaultContribution As String
            Get
                Return GetValue(Of String)("FaultContribution")
            End Get
            Set(value As String)
                SetValue("FaultContribution", value)
            End Set
        End Property
        Public Property VoltageRise As String
            Get
                Return GetValue(Of String)("VoltageRise")
            End Get
            Set(value As String)
                SetValue("VoltageRise", value)
            End Set
        End Property
        Public Property RiseLimit As String
            Get
                Return GetValue(Of String)("RiseLimit")
            End Get
            Set(value As String)
                SetValue("RiseLimit", value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the fields of the report header. One column is binary: Logo is Byte(), so an image has
    ''' to be stored as encoded bytes rather than as an Image object.
    ''' </summary>
    Public Class TopFrameDataTable
        Inherits ReportTable(Of TopFrameRow)

        Public Sub New()
            ' Logo is seventh in the names array, which is why the seventh type is Byte() while
            ' all the others are String.
            MyBase.New("TopFrame", {"Client", "Engineer", "Label_Date", "Label_Engineer", "Label_Office", "Label_Scenario", "Logo", "Office", "ProjectTitle", "ReportTitle", "Scenario", "Date"}, {GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(Byte()), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String)})
        End Sub

        Public Function NewTopFrameRow() As TopFrameRow
            Return NewTypedRow()
        End Function

        Public Sub AddTopFrameRow(row As TopFrameRow)
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' Row of the TopFrame table, with the same DBNull and Nothing rules as the other rows. Every
    ''' property maps to the column of the same name except _Date.
    ''' </summary>
    Public Class TopFrameRow
        Inherits ReportRow

        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property Client As String
            Get
                Return GetValue(Of String)("Client")
            End Get
            Set(value As String)
                SetValue("Client", value)
            End Set
        End Property
        Public Property Engineer As String
            Get
                Return GetValue(Of String)("Engineer")
            End Get
            Set(value As String)
                SetValue("Engineer", value)
            End Set
        End Property
        Public Property Label_Date As String
            Get
                Return GetValue(Of String)("Label_Date")
            End Get
            Set(value As String)
                SetValue("Label_Date", value)
            End Set
        End Property
        Public Property Label_Engineer As String
            Get
                Return GetValue(Of String)("Label_Engineer")
            End Get
            Set(value As String)
                SetValue("Label_Engineer", value)
            End Set
        End Property
        Public Property Label_Office As String
            Get
                Return GetValue(Of String)("Label_Office")
            End Get
            Set(value As String)
                SetValue("Label_Office", value)
            End Set
        End Property
        Public Property Label_Scenario As String
            Get
                Return GetValue(Of String)("Label_Scenario")
            End Get
            Set(value As String)
                SetValue("Label_Scenario", value)
            End Set
        End Property
        ''' <summary>
        ''' A Logo that was never set reads as Nothing, not as an empty array. Test for Nothing
        ''' before using the bytes.
        ''' </summary>
        Public Property Logo As Byte()
            Get
                Return GetValue(Of Byte())("Logo")
            End Get
            Set(value As Byte())
                SetValue("Logo", value)
            End Set
        End Property
        Public Property Office As String
            Get
                Return GetValue(Of String)("Office")
            End Get
            Set(value As String)
                SetValue("Office", value)
            End Set
        End Property
        Public Property ProjectTitle As String
            Get
                Return GetValue(Of String)("ProjectTitle")
            End Get
            Set(value As String)
                SetValue("ProjectTitle", value)
            End Set
        End Property
        Public Property ReportTitle As String
            Get
                Return GetValue(Of String)("ReportTitle")
            End Get
            Set(value As String)
                SetValue("ReportTitle", value)
            End Set
        End Property
        Public Property Scenario As String
            Get
                Return GetValue(Of String)("Scenario")
            End Get
            Set(value As String)
                SetValue("Scenario", value)
            End Set
        End Property
        ''' <summary>
        ''' Date is a VB keyword, so the property is named _Date while the column keeps the name
        ''' Date. This is the only property in the class whose name differs from its column, so a
        ''' lookup by property name would not find it.
        ''' </summary>
        Public Property _Date As String
            Get
                Return GetValue(Of String)("Date")
            End Get
            Set(value As String)
                SetValue("Date", value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Four label columns (File_label, License_label, Project_label, Report_label) come first,
    ''' followed by the same ten column names as BESSDataTable, all String. Because the names match,
    ''' values can be moved by column name between the two tables.
    ''' </summary>
    Public Class LabelsDataTable
        Inherits ReportTable(Of LabelsRow)

        Public Sub New()
            ' Fourteen names against fourteen String types. The BESS names follow the four label
            ' columns in the same order as in BESSDataTable.
            MyBase.New("Labels", {"File_label", "License_label", "Project_label", "Report_label", "Description", "Panel", "Phases", "ChargingCurrent", "DischargeLoad", "DeviceRating", "Cable", "FaultContribution", "VoltageRise", "RiseLimit"}, {GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String)})
        End Sub

        Public Function NewLabelsRow() As LabelsRow
            Return NewTypedRow()
        End Function

        Public Sub AddLabelsRow(row As LabelsRow)
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' Row of the Labels table. It follows the same pass-through pattern as BESSRow, one property
    ''' per column.
    ''' </summary>
    Public Class LabelsRow
        Inherits ReportRow

        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        ''' <summary>
        ''' The label properties behave like the data properties: assigning Nothing stores DBNull,
        ''' which reads back as Nothing rather than as an empty string.
        ''' </summary>
        Public Property File_label As String
            Get
                Return GetValue(Of String)("File_label")
            End Get
            Set(value As String)
                SetValue("File_label", value)
            End Set
        End Property
        Public Property License_label As String
            Get
                Return GetValue(Of String)("License_label")
            End Get
            Set(value As String)
                SetValue("License_label", value)
            End Set
        End Property
        Public Property Project_label As String
            Get
                Return GetValue(Of String)("Project_label")
            End Get
            Set(value As String)
                SetValue("Project_label", value)
            End Set
        End Property
        Public Property Report_label As String
            Get
                Return GetValue(Of String)("Report_label")
            End Get
            Set(value As String)
                SetValue("Report_label", value)
            End Set
        End Property
        Public Property Description As String
            Get
                Return GetValue(Of String)("Description")
            End Get
            Set(value As String)
                SetValue("Description", value)
            End Set
        End Property
        Public Property Panel As String
            Get
                Return GetValue(Of String)("Panel")
            End Get
            Set(value As String)
                SetValue("Panel", value)
            End Set
        End Property
        Public Property Phases As String
            Get
                Return GetValue(Of String)("Phases")
            End Get
            Set(value As String)
                SetValue("Phases", value)
            End Set
        End Property
        Public Property ChargingCurrent As String
            Get
                Return GetValue(Of String)("ChargingCurrent")
            End Get
            Set(value As String)
                SetValue("ChargingCurrent", value)
            End Set
        End Property
        Public Property DischargeLoad As String
            Get
                Return GetValue(Of String)("DischargeLoad")
            End Get
            Set(value As String)
                SetValue("DischargeLoad", value)
            End Set
        End Property
        Public Property DeviceRating As String
            Get
                Return GetValue(Of String)("DeviceRating")
            End Get
            Set(value As String)
                SetValue("DeviceRating", value)
            End Set
        End Property
        Public Property Cable As String
            Get
                Return GetValue(Of String)("Cable")
            End Get
            Set(value As String)
                SetValue("Cable", value)
            End Set
        End Property
        Public Property FaultContribution As String
            Get
                Return GetValue(Of String)("FaultContribution")
            End Get
            Set(value As String)
                SetValue("FaultContribution", value)
            End Set
        End Property
        Public Property VoltageRise As String
            Get
                Return GetValue(Of String)("VoltageRise")
            End Get
            Set(value As String)
                SetValue("VoltageRise", value)
            End Set
        End Property
        Public Property RiseLimit As String
            Get
                Return GetValue(Of String)("RiseLimit")
            End Get
            Set(value As String)
                SetValue("RiseLimit", value)
            End Set
        End Property
    End Class
End Class

''' <summary>
''' Same layout as BESSScheduleDataSet, with an SPD table in place of the BESS table. Its TopFrame
''' and Labels tables are separate nested types declared again inside this class, not shared with
''' the BESS data set.
''' </summary>
Public Class SPDScheduleDataSet
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Created once per data set instance and added to Tables under the name SPD.
    ''' </summary>
    Public ReadOnly SPD As New SPDDataTable
    Public ReadOnly TopFrame As New TopFrameDataTable
    Public ReadOnly Labels As New LabelsDataTable

    ''' <summary>
    ''' The tables are added in the order SPD, TopFrame, Labels, so they sit at Tables indices 0, 1
    ''' and 2.
    ''' </summary>
    Public Sub New()
        DataSetName = "SPDScheduleDataSet"
        Tables.Add(SPD)
        Tables.Add(TopFrame)
        Tables.Add(Labels)
    End Sub

    ''' <summary>
    ''' Nine String columns. As with the BESS table, every value, including Up and Iimp, must be
    ''' supplied as text.
    ''' </summary>
    Public Class SPDDataTable
        Inherits ReportTable(Of SPDRow)

        Public Sub New()
            ' Names and types are in step, nine each. SPDRow reads these exact strings.
            MyBase.New("SPD", {"Description", "Panel", "SPDType", "Up", "Iimp", "InRating", "Uc", "Connection", "Conductors"}, {GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String)})
        End Sub

        Public Function NewSPDRow() As SPDRow
            Return NewTypedRow()
        End Function

        Public Sub AddSPDRow(row As SPDRow)
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' Typed access to one SPD row. An unset cell reads as Nothing, and assigning Nothing clears it
    ''' to DBNull.
    ''' </summary>
    Public Class SPDRow
        Inherits ReportRow

        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property Description As String
            Get
                Return GetValue(Of String)("Description")
            End Get
            Set(value As String)
                SetValue("Description", value)
            End Set
        End Property
        Public Property Panel As String
            Get
                Return GetValue(Of String)("Panel")
            End Get
            Set(value As String)
                SetValue("Panel", value)
            End Set
        End Property
        Public Property SPDType As String
            Get
                Return GetValue(Of String)("SPDType")
            End Get
            Set(value As String)
                SetValue("SPDType", value)
            End Set
        End Property
        Public Property Up As String
            Get
                Return GetValue(Of String)("Up")
            End Get
            Set(value As String)
                SetValue("Up", value)
            End Set
        End Property
        Public Property Iimp As String
            Get
                Return GetValue(Of String)("Iimp")
            End Get
            Set(value As String)
                SetValue("Iimp", value)
            End Set
        End Property
        Public Property InRating As String
            Get
                Return GetValue(Of String)("InRating")
            End Get
            Set(value As String)
                SetValue("InRating", value)
            End Set
        End Property
        Public Property Uc As String
            Get
                Return GetValue(Of String)("Uc")
            End Get
            Set(value As String)
                SetValue("Uc", value)
            End Set
        End Property
        Public Property Connection As String
            Get
                Return GetValue(Of String)("Connection")
            End Get
            Set(value As String)
                SetValue("Connection", value)
            End Set
        End Property
        Public Property Conductors As String
            Get
                Return GetValue(Of String)("Conductors")
            End Get
            Set(value As String)
                SetValue("Conductors", value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A second TopFrame table type, with the same twelve columns as
    ''' BESSScheduleDataSet.TopFrameDataTable and Logo also as the Byte() column at position seven.
    ''' A change to one type is not applied to the other.
    ''' </summary>
    Public Class TopFrameDataTable
        Inherits ReportTable(Of TopFrameRow)

        Public Sub New()
            ' Same arrays as the BESS TopFrame table, with the Byte() entry lined up with Logo.
            MyBase.New("TopFrame", {"Client", "Engineer", "Label_Date", "Label_Engineer", "Label_Office", "Label_Scenario", "Logo", "Office", "ProjectTitle", "ReportTitle", "Scenario", "Date"}, {GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(Byte()), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String)})
        End Sub

        Public Function NewTopFrameRow() As TopFrameRow
            Return NewTypedRow()
        End Function

        Public Sub AddTopFrameRow(row As TopFrameRow)
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' This is a different class from BESSScheduleDataSet.TopFrameRow even though the properties
    ''' match, so a row of one type cannot be used where the other is expected.
    ''' </summary>
    Public Class TopFrameRow
        Inherits ReportRow

        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property Client As String
            Get
                Return GetValue(Of String)("Client")
            End Get
            Set(value As String)
                SetValue("Client", value)
            End Set
        End Property
        Public Property Engineer As String
            Get
                Return GetValue(Of String)("Engineer")
            End Get
            Set(value As String)
                SetValue("Engineer", value)
            End Set
        End Property
        Public Property Label_Date As String
            Get
                Return GetValue(Of String)("Label_Date")
            End Get
            Set(value As String)
                SetValue("Label_Date", value)
            End Set
        End Property
        Public Property Label_Engineer As String
            Get
                Return GetValue(Of String)("Label_Engineer")
            End Get
            Set(value As String)
                SetValue("Label_Engineer", value)
            End Set
        End Property
        Public Property Label_Office As String
            Get
                Return GetValue(Of String)("Label_Office")
            End Get
            Set(value As String)
                SetValue("Label_Office", value)
            End Set
        End Property
        Public Property Label_Scenario As String
            Get
                Return GetValue(Of String)("Label_Scenario")
            End Get
            Set(value As String)
                SetValue("Label_Scenario", value)
            End Set
        End Property
        ''' <summary>
        ''' An unset Logo reads as Nothing, as in the BESS TopFrameRow.
        ''' </summary>
        Public Property Logo As Byte()
            Get
                Return GetValue(Of Byte())("Logo")
            End Get
            Set(value As Byte())
                SetValue("Logo", value)
            End Set
        End Property
        Public Property Office As String
            Get
                Return GetValue(Of String)("Office")
            End Get
            Set(value As String)
                SetValue("Office", value)
            End Set
        End Property
        Public Property ProjectTitle As String
            Get
                Return GetValue(Of String)("ProjectTitle")
            End Get
            Set(value As String)
                SetValue("ProjectTitle", value)
            End Set
        End Property
        Public Property ReportTitle As String
            Get
                Return GetValue(Of String)("ReportTitle")
            End Get
            Set(value As String)
                SetValue("ReportTitle", value)
            End Set
        End Property
        Public Property Scenario As String
            Get
                Return GetValue(Of String)("Scenario")
            End Get
            Set(value As String)
                SetValue("Scenario", value)
            End Set
        End Property
        ''' <summary>
        ''' Backed by the column Date, as in the BESS TopFrameRow, because Date is a keyword.
        ''' </summary>
        Public Property _Date As String
            Get
                Return GetValue(Of String)("Date")
            End Get
            Set(value As String)
                SetValue("Date", value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Four label columns come first, followed by the nine SPD column names in the same order as
    ''' SPDDataTable, all String.
    ''' </summary>
    Public Class LabelsDataTable
        Inherits ReportTable(Of LabelsRow)

        Public Sub New()
            ' Thirteen names against thirteen String types, in the order the LabelsRow properties
            ' use.
            MyBase.New("Labels", {"File_label", "License_label", "Project_label", "Report_label", "Description", "Panel", "SPDType", "Up", "Iimp", "InRating", "Uc", "Connection", "Conductors"}, {GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String)})
        End Sub

        Public Function NewLabelsRow() As LabelsRow
            Return NewTypedRow()
        End Function

        Public Sub AddLabelsRow(row As LabelsRow)
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' Labels row of the SPD data set. It is a separate class from BESSScheduleDataSet.LabelsRow
    ''' and has its own SPD column properties.
    ''' </summary>
    Public Class LabelsRow
        Inherits ReportRow

        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property File_label As String
            Get
                Return GetValue(Of String)("File_label")
            End Get
            Set(value As String)
                SetValue("File_label", value)
            End Set
        End Property
        Public Property License_label As String
            Get
                Return GetValue(Of String)("License_label")
            End Get
            Set(value As String)
                SetValue("License_label", value)
            End Set
        End Property
        Public Property Project_label As String
            Get
                Return GetValue(Of String)("Project_label")
            End Get
            Set(value As String)
                SetValue("Project_label", value)
            End Set
        End Property
        Public Property Report_label As String
            Get
                Return GetValue(Of String)("Report_label")
            End Get
            Set(value As String)
                SetValue("Report_label", value)
            End Set
        End Property
        Public Property Description As String
            Get
                Return GetValue(Of String)("Description")
            End Get
            Set(value As String)
                SetValue("Description", value)
            End Set
        End Property
        Public Property Panel As String
            Get
                Return GetValue(Of String)("Panel")
            End Get
            Set(value As String)
                SetValue("Panel", value)
            End Set
        End Property
        Public Property SPDType As String
            Get
                Return GetValue(Of String)("SPDType")
            End Get
            Set(value As String)
                SetValue("SPDType", value)
            End Set
        End Property
        Public Property Up As String
            Get
                Return GetValue(Of String)("Up")
            End Get
            Set(value As String)
                SetValue("Up", value)
            End Set
        End Property
        Public Property Iimp As String
            Get
                Return GetValue(Of String)("Iimp")
            End Get
            Set(value As String)
                SetValue("Iimp", value)
            End Set
        End Property
        Public Property InRating As String
            Get
                Return GetValue(Of String)("InRating")
            End Get
            Set(value As String)
                SetValue("InRating", value)
            End Set
        End Property
        Public Property Uc As String
            Get
                Return GetValue(Of String)("Uc")
            End Get
            Set(value As String)
                SetValue("Uc", value)
            End Set
        End Property
        Public Property Connection As String
            Get
                Return GetValue(Of String)("Connection")
            End Get
            Set(value As String)
                SetValue("Connection", value)
            End Set
        End Property
        Public Property Conductors As String
            Get
                Return GetValue(Of String)("Conductors")
            End Get
            Set(value As String)
                SetValue("Conductors", value)
            End Set
        End Property
    End Class
End Class

''' <summary>
''' Holds a single table, Arc. There is no TopFrame or Labels table, so the header-style fields
''' (project, office, engineer, scenario) are columns of each Arc row.
''' </summary>
Public Class ArcFlashLabelDataSet
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The only table in this data set, at index 0 of Tables.
    ''' </summary>
    Public ReadOnly Arc As New ArcDataTable

    ''' <summary>
    ''' Field initialisation has already created Arc when this body runs, so it can be added
    ''' directly.
    ''' </summary>
    Public Sub New()
        DataSetName = "ArcFlashLabelDataSet"
        Tables.Add(Arc)
    End Sub

    ''' <summary>
    ''' This table mixes column types: Boolean flags, Double and Integer values and Byte() columns
    ''' sit beside the String ones. The getters return 0, False or Nothing for any cell never set,
    ''' which a caller cannot tell apart from a value set to 0 or False.
    ''' </summary>
    Public Class ArcDataTable
        Inherits ReportTable(Of ArcRow)

        Public Sub New()
            ' Each type must sit at the same position as its name. For example, cal is the
            ' thirteenth name and the thirteenth type is Double, and test is the eighth name
            ' against the eighth type Byte(). Moving a name without moving its type gives a column
            ' whose type no longer matches its property.
            MyBase.New("Arc", {"project", "office", "engineer", "scenario", "ShowEnergy", "ShowLimited", "ShowRestricted", "test", "R", "L", "Rtext", "Ltext", "cal", "ID", "Date", "V", "Gloves", "D", "Cb", "RiskCategory", "Color", "Danger", "PFC_Energy", "PFC_Ear", "PFC_Lung", "Gauge", "Diagram", "Reference", "From", "Device", "ArcEnergy", "ArcFault", "ArcTime", "Enclosure", "Gap", "Config", "ArcDistance", "WorkDistance", "Standard", "ArcRank", "Isc", "LimitedApproach", "MaxReactionTime", "RestrictedApproach", "RiskColor", "Voltage"}, {GetType(String), GetType(String), GetType(String), GetType(String), GetType(Boolean), GetType(Boolean), GetType(Boolean), GetType(Byte()), GetType(String), GetType(String), GetType(String), GetType(String), GetType(Double), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(Integer), GetType(Integer), GetType(Boolean), GetType(Double), GetType(Double), GetType(Double), GetType(Byte()), GetType(Byte()), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String)})
        End Sub

        Public Function NewArcRow() As ArcRow
            Return NewTypedRow()
        End Function

        Public Sub AddArcRow(row As ArcRow)
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' Typed access to one arc row. Color, From and Device are written in brackets, which does not
    ''' change the names, so the column strings stay plain. _Date maps to the column Date.
    ''' </summary>
    Public Class ArcRow
        Inherits ReportRow

        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property project As String
            Get
                Return GetValue(Of String)("project")
            End Get
            Set(value As String)
                SetValue("project", value)
            End Set
        End Property
        Public Property office As String
            Get
                Return GetValue(Of String)("office")
            End Get
            Set(value As String)
                SetValue("office", value)
            End Set
        End Property
        Public Property engineer As String
            Get
                Return GetValue(Of String)("engineer")
            End Get
            Set(value As String)
                SetValue("engineer", value)
            End Set
        End Property
        Public Property scenario As String
            Get
                Return GetValue(Of String)("scenario")
            End Get
            Set(value As String)
                SetValue("scenario", value)
            End Set
        End Property
        ''' <summary>
        ''' Boolean getter: a cell never set reads as False, so the flag stays off until it is set
        ''' to True.
        ''' </summary>
        Public Property ShowEnergy As Boolean
            Get
                Return GetValue(Of Boolean)("ShowEnergy")
            End Get
            Set(value As Boolean)
                SetValue("ShowEnergy", value)
            End Set
        End Property
        Public Property ShowLimited As Boolean
            Get
                Return GetValue(Of Boolean)("ShowLimited")
            End Get
            Set(value As Boolean)
                SetValue("ShowLimited", value)
            End Set
        End Property
        Public Property ShowRestricted As Boolean
            Get
                Return GetValue(Of Boolean)("ShowRestricted")
            End Get
            Set(value As Boolean)
                SetValue("ShowRestricted", value)
            End Set
        End Property
        ''' <summary>
        ''' Binary column. An unset test cell reads as Nothing.
        ''' </summary>
        Public Property test As Byte()
            Get
                Return GetValue(Of Byte())("test")
            End Get
            Set(value As Byte())
                SetValue("test", value)
            End Set
        End Property
        Public Property R As String
            Get
                Return GetValue(Of String)("R")
            End Get
            Set(value As String)
                SetValue("R", value)
            End Set
        End Property
        Public Property L As String
            Get
                Return GetValue(Of String)("L")
            End Get
            Set(value As String)
                SetValue("L", value)
            End Set
        End Property
        Public Property Rtext As String
            Get
                Return GetValue(Of String)("Rtext")
            End Get
            Set(value As String)
                SetValue("Rtext", value)
            End Set
        End Property
        Public Property Ltext As String
            Get
                Return GetValue(Of String)("Ltext")
            End Get
            Set(value As String)
                SetValue("Ltext", value)
            End Set
        End Property
        ''' <summary>
        ''' Double property. In VB, assigning Nothing to it passes 0, so this setter stores 0 rather
        ''' than clearing the cell to DBNull.
        ''' </summary>
        Public Property cal As Double
            Get
                Return GetValue(Of Double)("cal")
            End Get
            Set(value As Double)
                SetValue("cal", value)
            End Set
        End Property
        Public Property ID As String
            Get
                Return GetValue(Of String)("ID")
            End Get
            Set(value As String)
                SetValue("ID", value)
            End Set
        End Property
        ''' <summary>
        ''' Reads and writes the column Date. The property is named _Date because Date is a VB
        ''' keyword.
        ''' </summary>
        Public Property _Date As String
            Get
                Return GetValue(Of String)("Date")
            End Get
            Set(value As String)
                SetValue("Date", value)
            End Set
        End Property
        Public Property V As String
            Get
                Return GetValue(Of String)("V")
            End Get
            Set(value As String)
                SetValue("V", value)
            End Set
        End Property
        Public Property Gloves As String
            Get
                Return GetValue(Of String)("Gloves")
            End Get
            Set(value As String)
                SetValue("Gloves", value)
            End Set
        End Property
        Public Property D As String
            Get
                Return GetValue(Of String)("D")
            End Get
            Set(value As String)
                SetValue("D", value)
            End Set
        End Property
        Public Property Cb As String
            Get
                Return GetValue(Of String)("Cb")
            End Get
            Set(value As String)
                SetValue("Cb", value)
            End Set
        End Property
        ''' <summary>
        ''' Integer column. An unset cell reads as 0, and assigning Nothing stores 0 for the same
        ''' reason as cal.
        ''' </summary>
        Public Property RiskCategory As Integer
            Get
                Return GetValue(Of Integer)("RiskCategory")
            End Get
            Set(value As Integer)
                SetValue("RiskCategory", value)
            End Set
        End Property
        ''' <summary>
        ''' The brackets let the property be named Color, and the column string is plain Color.
        ''' Because the column is Integer, an unset cell reads as 0.
        ''' </summary>
        Public Property [Color] As Integer
            Get
                Return GetValue(Of Integer)("Color")
            End Get
            Set(value As Integer)
                SetValue("Color", value)
            End Set
        End Property
        ''' <summary>
        ''' Boolean like ShowEnergy, so an unset cell reads as False.
        ''' </summary>
        Public Property Danger As Boolean
            Get
                Return GetValue(Of Boolean)("Danger")
            End Get
            Set(value As Boolean)
                SetValue("Danger", value)
            End Set
        End Property
        ''' <summary>
        ''' The three PFC_ values are Double columns and read as 0 when unset.
        ''' </summary>
        Public Property PFC_Energy As Double
            Get
                Return GetValue(Of Double)("PFC_Energy")
            End Get
            Set(value As Double)
                SetValue("PFC_Energy", value)
            End Set
        End Property
        Public Property PFC_Ear As Double
            Get
                Return GetValue(Of Double)("PFC_Ear")
            End Get
            Set(value As Double)
                SetValue("PFC_Ear", value)
            End Set
        End Property
        Public Property PFC_Lung As Double
            Get
                Return GetValue(Of Double)("PFC_Lung")
            End Get
            Set(value As Double)
                SetValue("PFC_Lung", value)
            End Set
        End Property
        ''' <summary>
        ''' Gauge and Diagram are Byte() columns. Either one reads as Nothing when unset, so test
        ''' for Nothing before using the bytes.
        ''' </summary>
        Public Property Gauge As Byte()
            Get
                Return GetValue(Of Byte())("Gauge")
            End Get
            Set(value As Byte())
                SetValue("Gauge", value)
            End Set
        End Property
        Public Property Diagram As Byte()
            Get
                Return GetValue(Of Byte())("Diagram")
            End Get
            Set(value As Byte())
                SetValue("Diagram", value)
            End Set
        End Property
        Public Property Reference As String
            Get
                Return GetValue(Of String)("Reference")
            End Get
            Set(value As String)
                SetValue("Reference", value)
            End Set
        End Property
        ''' <summary>
        ''' The bracketed property From reads and writes the plain column From.
        ''' </summary>
        Public Property [From] As String
            Get
                Return GetValue(Of String)("From")
            End Get
            Set(value As String)
                SetValue("From", value)
            End Set
        End Property
        Public Property [Device] As String
            Get
                Return GetValue(Of String)("Device")
            End Get
            Set(value As String)
                SetValue("Device", value)
            End Set
        End Property
        Public Property ArcEnergy As String
            Get
                Return GetValue(Of String)("ArcEnergy")
            End Get
            Set(value As String)
                SetValue("ArcEnergy", value)
            End Set
        End Property
        Public Property ArcFault As String
            Get
                Return GetValue(Of String)("ArcFault")
            End Get
            Set(value As String)
                SetValue("ArcFault", value)
            End Set
        End Property
        Public Property ArcTime As String
            Get
                Return GetValue(Of String)("ArcTime")
            End Get
            Set(value As String)
                SetValue("ArcTime", value)
            End Set
        End Property
        Public Property Enclosure As String
            Get
                Return GetValue(Of String)("Enclosure")
            End Get
            Set(value As String)
                SetValue("Enclosure", value)
            End Set
        End Property
        Public Property Gap As String
            Get
                Return GetValue(Of String)("Gap")
            End Get
            Set(value As String)
                SetValue("Gap", value)
            End Set
        End Property
        Public Property Config As String
            Get
                Return GetValue(Of String)("Config")
            End Get
            Set(value As String)
                SetValue("Config", value)
            End Set
        End Property
        Public Property ArcDistance As String
            Get
                Return GetValue(Of String)("ArcDistance")
            End Get
            Set(value As String)
                SetValue("ArcDistance", value)
            End Set
        End Property
        Public Property WorkDistance As String
            Get
                Return GetValue(Of String)("WorkDistance")
            End Get
            Set(value As String)
                SetValue("WorkDistance", value)
            End Set
        End Property
        Public Property Standard As String
            Get
                Return GetValue(Of String)("Standard")
            End Get
            Set(value As String)
                SetValue("Standard", value)
            End Set
        End Property
        Public Property ArcRank As String
            Get
                Return GetValue(Of String)("ArcRank")
            End Get
            Set(value As String)
                SetValue("ArcRank", value)
            End Set
        End Property
        Public Property Isc As String
            Get
                Return GetValue(Of String)("Isc")
            End Get
            Set(value As String)
                SetValue("Isc", value)
            End Set
        End Property
        Public Property LimitedApproach As String
            Get
                Return GetValue(Of String)("LimitedApproach")
            End Get
            Set(value As String)
                SetValue("LimitedApproach", value)
            End Set
        End Property
        Public Property MaxReactionTime As String
            Get
                Return GetValue(Of String)("MaxReactionTime")
            End Get
            Set(value As String)
                SetValue("MaxReactionTime", value)
            End Set
        End Property
        Public Property RestrictedApproach As String
            Get
                Return GetValue(Of String)("RestrictedApproach")
            End Get
            Set(value As String)
                SetValue("RestrictedApproach", value)
            End Set
        End Property
        Public Property RiskColor As String
            Get
                Return GetValue(Of String)("RiskColor")
            End Get
            Set(value As String)
                SetValue("RiskColor", value)
            End Set
        End Property
        Public Property Voltage As String
            Get
                Return GetValue(Of String)("Voltage")
            End Get
            Set(value As String)
                SetValue("Voltage", value)
            End Set
        End Property
    End Class
End Class

''' <summary>
''' Holds two tables, Checks and Data, both all String. It has no TopFrame table.
''' </summary>
Public Class EAC_707_DataSet
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Checks is added first and so becomes Tables(0). Data becomes Tables(1).
    ''' </summary>
    Public ReadOnly Checks As New ChecksDataTable
    Public ReadOnly Data As New DataDataTable

    Public Sub New()
        DataSetName = "EAC_707_DataSet"
        Tables.Add(Checks)
        Tables.Add(Data)
    End Sub

    ''' <summary>
    ''' Sixteen String columns: Check1 to Check14 in numbered order, then Hlektrologos and
    ''' ar_etisis.
    ''' </summary>
    Public Class ChecksDataTable
        Inherits ReportTable(Of ChecksRow)

        Public Sub New()
            ' The names and the sixteen types are in step. ChecksRow reads these strings exactly
            ' as written.
            MyBase.New("Checks", {"Check1", "Check2", "Check3", "Check4", "Check5", "Check6", "Check7", "Check8", "Check9", "Check10", "Check11", "Check12", "Check13", "Check14", "Hlektrologos", "ar_etisis"}, {GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String)})
        End Sub

        Public Function NewChecksRow() As ChecksRow
            Return NewTypedRow()
        End Function

        Public Sub AddChecksRow(row As ChecksRow)
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' Typed access to a Checks row. Every property is String, so an unset cell reads as Nothing,
    ''' not as an empty string.
    ''' </summary>
    Public Class ChecksRow
        Inherits ReportRow

        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        ''' <summary>
        ''' Check1 through Check14 follow one pattern, each reading and writing its own numbered
        ''' column.
        ''' </summary>
        Public Property Check1 As String
            Get
                Return GetValue(Of String)("Check1")
            End Get
            Set(value As String)
                SetValue("Check1", value)
            End Set
        End Property
        Public Property Check2 As String
            Get
                Return GetValue(Of String)("Check2")
            End Get
            Set(value As String)
                SetValue("Check2", value)
            End Set
        End Property
        Public Property Check3 As String
            Get
                Return GetValue(Of String)("Check3")
            End Get
            Set(value As String)
                SetValue("Check3", value)
            End Set
        End Property
        Public Property Check4 As String
            Get
                Return GetValue(Of String)("Check4")
            End Get
            Set(value As String)
                SetValue("Check4", value)
            End Set
        End Property
        Public Property Check5 As String
            Get
                Return GetValue(Of String)("Check5")
            End Get
            Set(value As String)
                SetValue("Check5", value)
            End Set
        End Property
        Public Property Check6 As String
            Get
                Return GetValue(Of String)("Check6")
            End Get
            Set(value As String)
                SetValue("Check6", value)
            End Set
        End Property
        Public Property Check7 As String
            Get
                Return GetValue(Of String)("Check7")
            End Get
            Set(value As String)
                SetValue("Check7", value)
            End Set
        End Property
        Public Property Check8 As String
            Get
                Return GetValue(Of String)("Check8")
            End Get
            Set(value As String)
                SetValue("Check8", value)
            End Set
        End Property
        Public Property Check9 As String
            Get
                Return GetValue(Of String)("Check9")
            End Get
            Set(value As String)
                SetValue("Check9", value)
            End Set
        End Property
        Public Property Check10 As String
            Get
                Return GetValue(Of String)("Check10")
            End Get
            Set(value As String)
                SetValue("Check10", value)
            End Set
        End Property
        Public Property Check11 As String
            Get
                Return GetValue(Of String)("Check11")
            End Get
            Set(value As String)
                SetValue("Check11", value)
            End Set
        End Property
        Public Property Check12 As String
            Get
                Return GetValue(Of String)("Check12")
            End Get
            Set(value As String)
                SetValue("Check12", value)
            End Set
        End Property
        Public Property Check13 As String
            Get
                Return GetValue(Of String)("Check13")
            End Get
            Set(value As String)
                SetValue("Check13", value)
            End Set
        End Property
        Public Property Check14 As String
            Get
                Return GetValue(Of String)("Check14")
            End Get
            Set(value As String)
                SetValue("Check14", value)
            End Set
        End Property
        ''' <summary>
        ''' Hlektrologos is also a column of the Data table. The two columns are separate, one in
        ''' each table, and nothing here keeps them equal.
        ''' </summary>
        Public Property Hlektrologos As String
            Get
                Return GetValue(Of String)("Hlektrologos")
            End Get
            Set(value As String)
                SetValue("Hlektrologos", value)
            End Set
        End Property
        Public Property ar_etisis As String
            Get
                Return GetValue(Of String)("ar_etisis")
            End Get
            Set(value As String)
                SetValue("ar_etisis", value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Inside EAC_707_DataSet the name DataRow refers to the nested class below, not to
    ''' System.Data.DataRow. That is why this table is ReportTable(Of DataRow), and why the base
    ''' classes spell the framework type as Global.System.Data.DataRow.
    ''' </summary>
    Public Class DataDataTable
        Inherits ReportTable(Of DataRow)

        Public Sub New()
            ' Seventeen names against seventeen String types. The Check_ columns are String as
            ' well, so any mark in them is stored as text.
            MyBase.New("Data", {"Address", "Check_No_", "Check_Yes", "Check_house", "Check_no_weekend", "Check_pv", "Check_weekend", "Email", "Hlektrologos", "Idioktitis", "Meletitis", "Notes", "Tel", "doc_num", "id_num", "meletitis_or_hlektrologos", "pv_id_num"}, {GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String)})
        End Sub

        ''' <summary>
        ''' The return type is the nested DataRow, which the cast in NewTypedRow produces.
        ''' </summary>
        Public Function NewDataRow() As DataRow
            Return NewTypedRow()
        End Function

        ''' <summary>
        ''' Accepts only the nested DataRow type, so a plain System.Data.DataRow cannot be passed
        ''' here.
        ''' </summary>
        Public Sub AddDataRow(row As DataRow)
            Rows.Add(row)
        End Sub
    End Class

    ''' <summary>
    ''' Typed row of the Data table. Every property is a String and reads and writes through
    ''' ReportRow.
    ''' </summary>
    Public Class DataRow
        Inherits ReportRow

        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property Address As String
            Get
                Return GetValue(Of String)("Address")
            End Get
            Set(value As String)
                SetValue("Address", value)
            End Set
        End Property
        ''' <summary>
        ''' The trailing underscore is part of both the property name and the column name.
        ''' </summary>
        Public Property Check_No_ As String
            Get
                Return GetValue(Of String)("Check_No_")
            End Get
            Set(value As String)
                SetValue("Check_No_", value)
            End Set
        End Property
        Public Property Check_Yes As String
            Get
                Return GetValue(Of String)("Check_Yes")
            End Get
            Set(value As String)
                SetValue("Check_Yes", value)
            End Set
        End Property
        Public Property Check_house As String
            Get
                Return GetValue(Of String)("Check_house")
            End Get
            Set(value As String)
                SetValue("Check_house", value)
            End Set
        End Property
        Public Property Check_no_weekend As String
            Get
                Return GetValue(Of String)("Check_no_weekend")
            End Get
            Set(value As String)
                SetValue("Check_no_weekend", value)
            End Set
        End Property
        Public Property Check_pv As String
            Get
                Return GetValue(Of String)("Check_pv")
            End Get
            Set(value As String)
                SetValue("Check_pv", value)
            End Set
        End Property
        Public Property Check_weekend As String
            Get
                Return GetValue(Of String)("Check_weekend")
            End Get
            Set(value As String)
                SetValue("Check_weekend", value)
            End Set
        End Property
        Public Property Email As String
            Get
                Return GetValue(Of String)("Email")
            End Get
            Set(value As String)
                SetValue("Email", value)
            End Set
        End Property
        Public Property Hlektrologos As String
            Get
                Return GetValue(Of String)("Hlektrologos")
            End Get
            Set(value As String)
                SetValue("Hlektrologos", value)
            End Set
        End Property
        Public Property Idioktitis As String
            Get
                Return GetValue(Of String)("Idioktitis")
            End Get
            Set(value As String)
                SetValue("Idioktitis", value)
            End Set
        End Property
        Public Property Meletitis As String
            Get
                Return GetValue(Of String)("Meletitis")
            End Get
            Set(value As String)
                SetValue("Meletitis", value)
            End Set
        End Property
        ''' <summary>
        ''' The brackets around Notes do not change the name, and the column string is Notes.
        ''' </summary>
        Public Property [Notes] As String
            Get
                Return GetValue(Of String)("Notes")
            End Get
            Set(value As String)
                SetValue("Notes", value)
            End Set
        End Property
        Public Property Tel As String
            Get
                Return GetValue(Of String)("Tel")
            End Get
            Set(value As String)
                SetValue("Tel", value)
            End Set
        End Property
        Public Property doc_num As String
            Get
                Return GetValue(Of String)("doc_num")
            End Get
            Set(value As String)
                SetValue("doc_num", value)
            End Set
        End Property
        Public Property id_num As String
            Get
                Return GetValue(Of String)("id_num")
            End Get
            Set(value As String)
                SetValue("id_num", value)
            End Set
        End Property
        Public Property meletitis_or_hlektrologos As String
            Get
                Return GetValue(Of String)("meletitis_or_hlektrologos")
            End Get
            Set(value As String)
                SetValue("meletitis_or_hlektrologos", value)
            End Set
        End Property
        ''' <summary>
        ''' Last column of the Data table. Like the rest, it reads as Nothing when unset and is
        ''' cleared to DBNull by assigning Nothing.
        ''' </summary>
        Public Property pv_id_num As String
            Get
                Return GetValue(Of String)("pv_id_num")
            End Get
            Set(value As String)
                SetValue("pv_id_num", value)
            End Set
        End Property
    End Class
End Class
