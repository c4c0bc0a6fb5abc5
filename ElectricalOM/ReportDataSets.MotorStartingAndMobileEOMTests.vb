''' <summary>
''' The data sets of the motor starting analysis and the MobileEOM test results reports, in the form
''' of the other report data sets (ReportScheduleDataSets.vb): one table per report band, with a
''' typed row whose columns are those the report code fills.
''' </summary>
Public Class MotorStartingAnalysisReportDataSet
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Each field is built by its initializer before the constructor body runs, so the Tables.Add
    ''' calls below receive live instances; ReadOnly keeps each field pointing at the same table the
    ''' DataSet holds for the life of the object.
    ''' </summary>
    Public ReadOnly TopFrame As New TopFrameDataTable
    ''' <summary>
    ''' Labels has twelve column names in common with Motor but types every column as String, so it
    ''' holds text under names whose Motor counterparts hold Doubles.
    ''' </summary>
    Public ReadOnly Labels As New LabelsDataTable
    ''' <summary>
    ''' Motor names both this table and a column in it and in Labels; a table lookup and a column
    ''' lookup go through different collections, so the repeated name does not clash.
    ''' </summary>
    Public ReadOnly Motor As New MotorDataTable

    ''' <summary>
    ''' Registers the three tables built by the field initializers; this constructor adds no
    ''' DataRelation among them.
    ''' </summary>
    Public Sub New()
        DataSetName = "MotorStartingAnalysisReportDataSet"
        ' Tables are added in the order TopFrame, Labels, Motor, so index-based access to Tables
        ' sees them in that order. A DataTable can belong to only one DataSet, which is why every
        ' instance builds its own tables instead of sharing them.
        Tables.Add(TopFrame)
        Tables.Add(Labels)
        Tables.Add(Motor)
    End Sub

    Public Class TopFrameDataTable
        Inherits ReportTable(Of TopFrameRow)

        Public Sub New()
            ' The name array and the type array are matched by position, so both must keep the
            ' same length (twelve here) and the same order. Logo, at position 6, is the only
            ' non-String column and holds a byte array, matching the Byte() property below. Adding
            ' a column means extending both arrays at the same index and adding a property whose
            ' string literal is spelled the same.
            MyBase.New("TopFrame", {"Client", "Engineer", "Label_Date", "Label_Engineer", "Label_Office", "Label_Scenario", "Logo", "Office", "ProjectTitle", "ReportTitle", "Scenario", "Date"}, {GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(Byte()), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String)})
        End Sub

        ''' <summary>
        ''' Returns the row already typed as TopFrameRow through the base class's NewTypedRow, so
        ''' callers can set its properties without a cast.
        ''' </summary>
        Public Function NewTopFrameRow() As TopFrameRow
            Return NewTypedRow()
        End Function
    End Class

    Public Class TopFrameRow
        Inherits ReportRow

        ''' <summary>
        ''' DataRow exposes no public constructor; this one forwards the DataRowBuilder that a
        ''' DataTable supplies when it makes a row, and Friend keeps other assemblies from calling
        ''' it.
        ''' </summary>
        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        ''' <summary>
        ''' Every property reads and writes through GetValue and SetValue with the column name as a
        ''' string literal, so the property name and the literal are tied only by spelling; the
        ''' compiler does not check that the literal names a real column.
        ''' </summary>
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
        ''' Logo is the one property of this row typed as Byte(), matching position 6 of the table's
        ''' type array; the generic argument here must stay Byte() for as long as that declaration
        ''' does.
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
        ''' Date is a keyword in Visual Basic, so the property is named _Date while the column it
        ''' reads and writes keeps the name "Date"; renaming the property leaves the column, and any
        ''' lookup of it by name, unchanged.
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
    ''' Labels repeats twelve of Motor's column names, all as String, leaves out pf_start, pf, Watts
    ''' and Overload, and adds four *_label columns that Motor lacks.
    ''' </summary>
    Public Class LabelsDataTable
        Inherits ReportTable(Of LabelsRow)

        Public Sub New()
            ' Sixteen names against sixteen String types, position for position. Unlike the Motor
            ' table there is no Double here: VDStartingLimit, efficiency, StartingCurrent,
            ' StartingTime and VoltageDropStarting are text in this table.
            MyBase.New("Labels", {"Motor", "From", "StartingCurrent", "StartingTime", "PhaseVolts", "MotorType", "VoltageDropStarting", "efficiency", "device", "trips_device_at_starting", "ContributionToFault", "VDStartingLimit", "File_label", "License_label", "Project_label", "Report_label"}, {GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String)})
        End Sub

        ''' <summary>
        ''' Returns a LabelsRow from NewTypedRow so callers can set its String properties without a
        ''' cast.
        ''' </summary>
        Public Function NewLabelsRow() As LabelsRow
            Return NewTypedRow()
        End Function
    End Class

    Public Class LabelsRow
        Inherits ReportRow

        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        ''' <summary>
        ''' Motor and From are the first two columns in both Labels and Motor, and in both tables
        ''' they are String.
        ''' </summary>
        Public Property Motor As String
            Get
                Return GetValue(Of String)("Motor")
            End Get
            Set(value As String)
                SetValue("Motor", value)
            End Set
        End Property
        Public Property From As String
            Get
                Return GetValue(Of String)("From")
            End Get
            Set(value As String)
                SetValue("From", value)
            End Set
        End Property
        Public Property StartingCurrent As String
            Get
                Return GetValue(Of String)("StartingCurrent")
            End Get
            Set(value As String)
                SetValue("StartingCurrent", value)
            End Set
        End Property
        Public Property StartingTime As String
            Get
                Return GetValue(Of String)("StartingTime")
            End Get
            Set(value As String)
                SetValue("StartingTime", value)
            End Set
        End Property
        Public Property PhaseVolts As String
            Get
                Return GetValue(Of String)("PhaseVolts")
            End Get
            Set(value As String)
                SetValue("PhaseVolts", value)
            End Set
        End Property
        Public Property MotorType As String
            Get
                Return GetValue(Of String)("MotorType")
            End Get
            Set(value As String)
                SetValue("MotorType", value)
            End Set
        End Property
        Public Property VoltageDropStarting As String
            Get
                Return GetValue(Of String)("VoltageDropStarting")
            End Get
            Set(value As String)
                SetValue("VoltageDropStarting", value)
            End Set
        End Property
        ''' <summary>
        ''' efficiency is a String here but a Double in MotorRow, so a value cannot move between the
        ''' two rows without a conversion.
        ''' </summary>
        Public Property efficiency As String
            Get
                Return GetValue(Of String)("efficiency")
            End Get
            Set(value As String)
                SetValue("efficiency", value)
            End Set
        End Property
        Public Property device As String
            Get
                Return GetValue(Of String)("device")
            End Get
            Set(value As String)
                SetValue("device", value)
            End Set
        End Property
        Public Property trips_device_at_starting As String
            Get
                Return GetValue(Of String)("trips_device_at_starting")
            End Get
            Set(value As String)
                SetValue("trips_device_at_starting", value)
            End Set
        End Property
        Public Property ContributionToFault As String
            Get
                Return GetValue(Of String)("ContributionToFault")
            End Get
            Set(value As String)
                SetValue("ContributionToFault", value)
            End Set
        End Property
        Public Property VDStartingLimit As String
            Get
                Return GetValue(Of String)("VDStartingLimit")
            End Get
            Set(value As String)
                SetValue("VDStartingLimit", value)
            End Set
        End Property
        ''' <summary>
        ''' File_label through Report_label exist only in this table; neither Motor nor TopFrame has
        ''' columns with these names.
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
    End Class

    Public Class MotorDataTable
        Inherits ReportTable(Of MotorRow)

        Public Sub New()
            ' Seven String columns come first, Motor through trips_device_at_starting, and nine
            ' Double columns follow, VDStartingLimit through Overload. The two arrays line up by
            ' index, so reordering one without the other would give a column the wrong type.
            MyBase.New("Motor", {"Motor", "From", "MotorType", "PhaseVolts", "device", "ContributionToFault", "trips_device_at_starting", "VDStartingLimit", "pf_start", "pf", "efficiency", "StartingCurrent", "Watts", "StartingTime", "VoltageDropStarting", "Overload"}, {GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(Double), GetType(Double), GetType(Double), GetType(Double), GetType(Double), GetType(Double), GetType(Double), GetType(Double), GetType(Double)})
        End Sub

        ''' <summary>
        ''' Returns a MotorRow from NewTypedRow; its Double properties take numbers directly, with
        ''' no conversion by the caller.
        ''' </summary>
        Public Function NewMotorRow() As MotorRow
            Return NewTypedRow()
        End Function
    End Class

    Public Class MotorRow
        Inherits ReportRow

        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property Motor As String
            Get
                Return GetValue(Of String)("Motor")
            End Get
            Set(value As String)
                SetValue("Motor", value)
            End Set
        End Property
        Public Property From As String
            Get
                Return GetValue(Of String)("From")
            End Get
            Set(value As String)
                SetValue("From", value)
            End Set
        End Property
        Public Property MotorType As String
            Get
                Return GetValue(Of String)("MotorType")
            End Get
            Set(value As String)
                SetValue("MotorType", value)
            End Set
        End Property
        Public Property PhaseVolts As String
            Get
                Return GetValue(Of String)("PhaseVolts")
            End Get
            Set(value As String)
                SetValue("PhaseVolts", value)
            End Set
        End Property
        Public Property device As String
            Get
                Return GetValue(Of String)("device")
            End Get
            Set(value As String)
                SetValue("device", value)
            End Set
        End Property
        Public Property ContributionToFault As String
            Get
                Return GetValue(Of String)("ContributionToFault")
            End Get
            Set(value As String)
                SetValue("ContributionToFault", value)
            End Set
        End Property
        Public Property trips_device_at_starting As String
            Get
                Return GetValue(Of String)("trips_device_at_starting")
            End Get
            Set(value As String)
                SetValue("trips_device_at_starting", value)
            End Set
        End Property
        ''' <summary>
        ''' From here on the properties use GetValue(Of Double), matching the Double types declared
        ''' for these nine columns; the generic argument and the declared column type must agree
        ''' whenever either is changed.
        ''' </summary>
        Public Property VDStartingLimit As Double
            Get
                Return GetValue(Of Double)("VDStartingLimit")
            End Get
            Set(value As Double)
                SetValue("VDStartingLimit", value)
            End Set
        End Property
        Public Property pf_start As Double
            Get
                Return GetValue(Of Double)("pf_start")
            End Get
            Set(value As Double)
                SetValue("pf_start", value)
            End Set
        End Property
        Public Property pf As Double
            Get
                Return GetValue(Of Double)("pf")
            End Get
            Set(value As Double)
                SetValue("pf", value)
            End Set
        End Property
        Public Property efficiency As Double
            Get
                Return GetValue(Of Double)("efficiency")
            End Get
            Set(value As Double)
                SetValue("efficiency", value)
            End Set
        End Property
        Public Property StartingCurrent As Double
            Get
                Return GetValue(Of Double)("StartingCurrent")
            End Get
            Set(value As Double)
                SetValue("StartingCurrent", value)
            End Set
        End Property
        ''' <summary>
        ''' Watts, pf_start, pf and Overload have no column of the same name in Labels, which holds
        ''' only the twelve names shared with this table plus its four *_label columns.
        ''' </summary>
        Public Property Watts As Double
            Get
                Return GetValue(Of Double)("Watts")
            End Get
            Set(value As Double)
                SetValue("Watts", value)
            End Set
        End Property
        Public Property StartingTime As Double
            Get
                Return GetValue(Of Double)("StartingTime")
            End Get
            Set(value As Double)
                SetValue("StartingTime", value)
            End Set
        End Property
        Public Property VoltageDropStarting As Double
            Get
                Return GetValue(Of Double)("VoltageDropStarting")
            End Get
            Set(value As Double)
                SetValue("VoltageDropStarting", value)
            End Set
        End Property
        ''' <summary>
        ''' Overload is the sixteenth and last column of the Motor table, the final entry in both of
        ''' its constructor arrays.
        ''' </summary>
        Public Property Overload As Double
            Get
                Return GetValue(Of Double)("Overload")
            End Get
            Set(value As Double)
                SetValue("Overload", value)
            End Set
        End Property
    End Class

End Class

''' <summary>
''' Follows the same pattern as the motor data set, with two tables, DB and TestResult, and every
''' column of both typed as String.
''' </summary>
Public Class MobileEOMTestResultsDataset
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Built by the field initializers before the constructor adds them in the order DB, then
    ''' TestResult.
    ''' </summary>
    Public ReadOnly DB As New DBDataTable
    Public ReadOnly TestResult As New TestResultDataTable

    Public Sub New()
        DataSetName = "MobileEOMTestResultsDataset"
        ' No DataRelation or constraint is declared between the two tables here, so any link
        ' between TestResult.DB_key and DB.key rests on the values that are written into the rows.
        Tables.Add(DB)
        Tables.Add(TestResult)
    End Sub

    Public Class DBDataTable
        Inherits ReportTable(Of DBRow)

        Public Sub New()
            ' Only two columns, both String; the literals "key" and "Description" below must match
            ' these names exactly.
            MyBase.New("DB", {"key", "Description"}, {GetType(String), GetType(String)})
        End Sub

        ''' <summary>
        ''' Typed wrapper over NewTypedRow, the same as the factory methods of the other tables.
        ''' </summary>
        Public Function NewDBRow() As DBRow
            Return NewTypedRow()
        End Function
    End Class

    Public Class DBRow
        Inherits ReportRow

        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        ''' <summary>
        ''' The property name key matches its column literal exactly, lower-case spelling included.
        ''' </summary>
        Public Property key As String
            Get
                Return GetValue(Of String)("key")
            End Get
            Set(value As String)
                SetValue("key", value)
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
    End Class

    Public Class TestResultDataTable
        Inherits ReportTable(Of TestResultRow)

        Public Sub New()
            ' Seventeen column names against seventeen String types, position for position.
            ' Columns such as Zs and ring_r1 are declared String, so they hold text rather than
            ' numbers, and any numeric handling is left to whatever code sets or reads them.
            MyBase.New("TestResult", {"DB_key", "Description", "Created", "Modified", "ring_r1", "ring_r2", "ring_rn", "R1_R2", "R2", "LL", "LE", "Polarity", "Zs", "RCD_1IDN", "RCD_5IDN", "RCD_TEST", "AFDD_TEST"}, {GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String), GetType(String)})
        End Sub

        ''' <summary>
        ''' Returns a TestResultRow so callers can set its String properties directly.
        ''' </summary>
        Public Function NewTestResultRow() As TestResultRow
            Return NewTypedRow()
        End Function
    End Class

    Public Class TestResultRow
        Inherits ReportRow

        Friend Sub New(builder As Global.System.Data.DataRowBuilder)
            MyBase.New(builder)
        End Sub
        ''' <summary>
        ''' DB_key is the only column here whose name echoes DB.key; it is set and read as an
        ''' ordinary String.
        ''' </summary>
        Public Property DB_key As String
            Get
                Return GetValue(Of String)("DB_key")
            End Get
            Set(value As String)
                SetValue("DB_key", value)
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
        ''' <summary>
        ''' Created and Modified are declared String, not DateTime, so whatever text is set is
        ''' stored as given, and this row does no date parsing or formatting.
        ''' </summary>
        Public Property Created As String
            Get
                Return GetValue(Of String)("Created")
            End Get
            Set(value As String)
                SetValue("Created", value)
            End Set
        End Property
        Public Property Modified As String
            Get
                Return GetValue(Of String)("Modified")
            End Get
            Set(value As String)
                SetValue("Modified", value)
            End Set
        End Property
        ''' <summary>
        ''' ring_r1, ring_r2 and ring_rn follow the same pattern; each literal must stay identical
        ''' to its entry in the constructor's name array.
        ''' </summary>
        Public Property ring_r1 As String
            Get
                Return GetValue(Of String)("ring_r1")
            End Get
            Set(value As String)
                SetValue("ring_r1", value)
            End Set
        End Property
        Public Property ring_r2 As String
            Get
                Return GetValue(Of String)("ring_r2")
            End Get
            Set(value As String)
                SetValue("ring_r2", value)
            End Set
        End Property
        Public Property ring_rn As String
            Get
                Return GetValue(Of String)("ring_rn")
            End Get
            Set(value As String)
                SetValue("ring_rn", value)
            End Set
        End Property
        Public Property R1_R2 As String
            Get
                Return GetValue(Of String)("R1_R2")
            End Get
            Set(value As String)
                SetValue("R1_R2", value)
            End Set
        End Property
        Public Property R2 As String
            Get
                Return GetValue(Of String)("R2")
            End Get
            Set(value As String)
                SetValue("R2", value)
            End Set
        End Property
        Public Property LL As String
            Get
                Return GetValue(Of String)("LL")
            End Get
            Set(value As String)
                SetValue("LL", value)
            End Set
        End Property
        Public Property LE As String
            Get
                Return GetValue(Of String)("LE")
            End Get
            Set(value As String)
                SetValue("LE", value)
            End Set
        End Property
        Public Property Polarity As String
            Get
                Return GetValue(Of String)("Polarity")
            End Get
            Set(value As String)
                SetValue("Polarity", value)
            End Set
        End Property
        Public Property Zs As String
            Get
                Return GetValue(Of String)("Zs")
            End Get
            Set(value As String)
                SetValue("Zs", value)
            End Set
        End Property
        ''' <summary>
        ''' RCD_1IDN through AFDD_TEST keep their column names unchanged as property names, so the
        ''' property and the literal are spelled the same.
        ''' </summary>
        Public Property RCD_1IDN As String
            Get
                Return GetValue(Of String)("RCD_1IDN")
            End Get
            Set(value As String)
                SetValue("RCD_1IDN", value)
            End Set
        End Property
        Public Property RCD_5IDN As String
            Get
                Return GetValue(Of String)("RCD_5IDN")
            End Get
            Set(value As String)
                SetValue("RCD_5IDN", value)
            End Set
        End Property
        Public Property RCD_TEST As String
            Get
                Return GetValue(Of String)("RCD_TEST")
            End Get
            Set(value As String)
                SetValue("RCD_TEST", value)
            End Set
        End Property
        ''' <summary>
        ''' AFDD_TEST is the seventeenth and last column; a new column after it needs an entry at
        ''' the end of both arrays in the table constructor, plus a property like this one.
        ''' </summary>
        Public Property AFDD_TEST As String
            Get
                Return GetValue(Of String)("AFDD_TEST")
            End Get
            Set(value As String)
                SetValue("AFDD_TEST", value)
            End Set
        End Property
    End Class

End Class
