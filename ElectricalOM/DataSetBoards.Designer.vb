Option Strict Off
Option Explicit On

Partial Public Class DataSetBoards
    Inherits Global.System.Data.DataSet
    
    Partial Public Class BoardDataTable
        Inherits Global.System.Data.TypedTableBase(Of BoardRow)
        
        Private columnSupply_from As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnProtection As Global.System.Data.DataColumn
        
        Private columnIncomer As Global.System.Data.DataColumn
        
        Private columnvolts As Global.System.Data.DataColumn
        
        Private columncable As Global.System.Data.DataColumn
        
        Private columnlocation As Global.System.Data.DataColumn
        
        Private columnphase As Global.System.Data.DataColumn
        
        Private columnH1_per As Global.System.Data.DataColumn
        
        Private columnH2_per As Global.System.Data.DataColumn
        
        Private columnH3_per As Global.System.Data.DataColumn
        
        Private columnH1 As Global.System.Data.DataColumn
        
        Private columnH2 As Global.System.Data.DataColumn
        
        Private columnH3 As Global.System.Data.DataColumn
        
        Private columnHN As Global.System.Data.DataColumn
        
        Private columnHN_per As Global.System.Data.DataColumn
        
        Private columnITTouchVolts As Global.System.Data.DataColumn
        
        Private columnLength As Global.System.Data.DataColumn
        
        Private columnCableID As Global.System.Data.DataColumn
        
        Private columnITTouchVoltsLimit As Global.System.Data.DataColumn
        
        Private columnBackColor As Global.System.Data.DataColumn
        
        Private columnEqTag As Global.System.Data.DataColumn
        
        Private columnZs As Global.System.Data.DataColumn
        
        Private columnVD As Global.System.Data.DataColumn
        
        Private columnInn As Global.System.Data.DataColumn
        
        Private columnIsc As Global.System.Data.DataColumn
        
        Private columnTouchVoltsCalculated As Global.System.Data.DataColumn
        
        Private columnFirstFault As Global.System.Data.DataColumn
        
        Private columnRAmax As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event BoardRowDeleting As BoardRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event BoardRowDeleted As BoardRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddBoardRow(ByVal row As BoardRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddBoardRow( _
                    ByVal Supply_from As String,  _
                    ByVal Description As String,  _
                    ByVal Protection As String,  _
                    ByVal Incomer As String,  _
                    ByVal volts As String,  _
                    ByVal cable As String,  _
                    ByVal location As String,  _
                    ByVal phase As String,  _
                    ByVal H1_per As String,  _
                    ByVal H2_per As String,  _
                    ByVal H3_per As String,  _
                    ByVal H1 As String,  _
                    ByVal H2 As String,  _
                    ByVal H3 As String,  _
                    ByVal HN As String,  _
                    ByVal HN_per As String,  _
                    ByVal ITTouchVolts As String,  _
                    ByVal Length As String,  _
                    ByVal CableID As String,  _
                    ByVal ITTouchVoltsLimit As String,  _
                    ByVal BackColor As String,  _
                    ByVal EqTag As String,  _
                    ByVal Zs As String,  _
                    ByVal VD As String,  _
                    ByVal Inn As String,  _
                    ByVal Isc As String,  _
                    ByVal TouchVoltsCalculated As String,  _
                    ByVal FirstFault As String,  _
                    ByVal RAmax As String) As BoardRow
            Dim rowBoardRow As BoardRow = CType(Me.NewRow,BoardRow)
            Dim columnValuesArray() As Object = New Object() {Supply_from, Description, Protection, Incomer, volts, cable, location, phase, H1_per, H2_per, H3_per, H1, H2, H3, HN, HN_per, ITTouchVolts, Length, CableID, ITTouchVoltsLimit, BackColor, EqTag, Zs, VD, Inn, Isc, TouchVoltsCalculated, FirstFault, RAmax}
            rowBoardRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowBoardRow)
            Return rowBoardRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As BoardDataTable = CType(MyBase.Clone,BoardDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New BoardDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnSupply_from = MyBase.Columns("supply_from")
            Me.columnDescription = MyBase.Columns("description")
            Me.columnProtection = MyBase.Columns("protection")
            Me.columnIncomer = MyBase.Columns("incomer")
            Me.columnvolts = MyBase.Columns("volts")
            Me.columncable = MyBase.Columns("cable")
            Me.columnlocation = MyBase.Columns("location")
            Me.columnphase = MyBase.Columns("phase")
            Me.columnH1_per = MyBase.Columns("H1_per")
            Me.columnH2_per = MyBase.Columns("H2_per")
            Me.columnH3_per = MyBase.Columns("H3_per")
            Me.columnH1 = MyBase.Columns("H1")
            Me.columnH2 = MyBase.Columns("H2")
            Me.columnH3 = MyBase.Columns("H3")
            Me.columnHN = MyBase.Columns("HN")
            Me.columnHN_per = MyBase.Columns("HN_per")
            Me.columnITTouchVolts = MyBase.Columns("ITTouchVolts")
            Me.columnLength = MyBase.Columns("Length")
            Me.columnCableID = MyBase.Columns("CableID")
            Me.columnITTouchVoltsLimit = MyBase.Columns("ITTouchVoltsLimit")
            Me.columnBackColor = MyBase.Columns("BackColor")
            Me.columnEqTag = MyBase.Columns("EqTag")
            Me.columnZs = MyBase.Columns("Zs")
            Me.columnVD = MyBase.Columns("VD")
            Me.columnInn = MyBase.Columns("Inn")
            Me.columnIsc = MyBase.Columns("Isc")
            Me.columnTouchVoltsCalculated = MyBase.Columns("TouchVoltsCalculated")
            Me.columnFirstFault = MyBase.Columns("FirstFault")
            Me.columnRAmax = MyBase.Columns("RAmax")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnSupply_from = New Global.System.Data.DataColumn("supply_from", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnSupply_from.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Supply_from")
            Me.columnSupply_from.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "Supply_fromColumn")
            Me.columnSupply_from.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnSupply_from")
            Me.columnSupply_from.ExtendedProperties.Add("Generator_UserColumnName", "supply_from")
            MyBase.Columns.Add(Me.columnSupply_from)
            Me.columnDescription = New Global.System.Data.DataColumn("description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnDescription.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Description")
            Me.columnDescription.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "DescriptionColumn")
            Me.columnDescription.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnDescription")
            Me.columnDescription.ExtendedProperties.Add("Generator_UserColumnName", "description")
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnProtection = New Global.System.Data.DataColumn("protection", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnProtection.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Protection")
            Me.columnProtection.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "ProtectionColumn")
            Me.columnProtection.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnProtection")
            Me.columnProtection.ExtendedProperties.Add("Generator_UserColumnName", "protection")
            MyBase.Columns.Add(Me.columnProtection)
            Me.columnIncomer = New Global.System.Data.DataColumn("incomer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.columnIncomer.ExtendedProperties.Add("Generator_ColumnPropNameInRow", "Incomer")
            Me.columnIncomer.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "IncomerColumn")
            Me.columnIncomer.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnIncomer")
            Me.columnIncomer.ExtendedProperties.Add("Generator_UserColumnName", "incomer")
            MyBase.Columns.Add(Me.columnIncomer)
            Me.columnvolts = New Global.System.Data.DataColumn("volts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnvolts)
            Me.columncable = New Global.System.Data.DataColumn("cable", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncable)
            Me.columnlocation = New Global.System.Data.DataColumn("location", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlocation)
            Me.columnphase = New Global.System.Data.DataColumn("phase", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnphase)
            Me.columnH1_per = New Global.System.Data.DataColumn("H1_per", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnH1_per)
            Me.columnH2_per = New Global.System.Data.DataColumn("H2_per", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnH2_per)
            Me.columnH3_per = New Global.System.Data.DataColumn("H3_per", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnH3_per)
            Me.columnH1 = New Global.System.Data.DataColumn("H1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnH1)
            Me.columnH2 = New Global.System.Data.DataColumn("H2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnH2)
            Me.columnH3 = New Global.System.Data.DataColumn("H3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnH3)
            Me.columnHN = New Global.System.Data.DataColumn("HN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHN)
            Me.columnHN_per = New Global.System.Data.DataColumn("HN_per", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHN_per)
            Me.columnITTouchVolts = New Global.System.Data.DataColumn("ITTouchVolts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnITTouchVolts)
            Me.columnLength = New Global.System.Data.DataColumn("Length", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLength)
            Me.columnCableID = New Global.System.Data.DataColumn("CableID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCableID)
            Me.columnITTouchVoltsLimit = New Global.System.Data.DataColumn("ITTouchVoltsLimit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnITTouchVoltsLimit)
            Me.columnBackColor = New Global.System.Data.DataColumn("BackColor", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBackColor)
            Me.columnEqTag = New Global.System.Data.DataColumn("EqTag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEqTag)
            Me.columnZs = New Global.System.Data.DataColumn("Zs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZs)
            Me.columnVD = New Global.System.Data.DataColumn("VD", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVD)
            Me.columnInn = New Global.System.Data.DataColumn("Inn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInn)
            Me.columnIsc = New Global.System.Data.DataColumn("Isc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsc)
            Me.columnTouchVoltsCalculated = New Global.System.Data.DataColumn("TouchVoltsCalculated", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTouchVoltsCalculated)
            Me.columnFirstFault = New Global.System.Data.DataColumn("FirstFault", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirstFault)
            Me.columnRAmax = New Global.System.Data.DataColumn("RAmax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRAmax)
            Me.columnBackColor.DefaultValue = CType("",String)
            Me.columnFirstFault.DefaultValue = CType("",String)
            Me.columnRAmax.DefaultValue = CType("",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewBoardRow() As BoardRow
            Return CType(Me.NewRow,BoardRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New BoardRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(BoardRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.BoardRowChangedEvent) Is Nothing) Then
                RaiseEvent BoardRowChanged(Me, New BoardRowChangeEvent(CType(e.Row,BoardRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.BoardRowChangingEvent) Is Nothing) Then
                RaiseEvent BoardRowChanging(Me, New BoardRowChangeEvent(CType(e.Row,BoardRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.BoardRowDeletedEvent) Is Nothing) Then
                RaiseEvent BoardRowDeleted(Me, New BoardRowChangeEvent(CType(e.Row,BoardRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.BoardRowDeletingEvent) Is Nothing) Then
                RaiseEvent BoardRowDeleting(Me, New BoardRowChangeEvent(CType(e.Row,BoardRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveBoardRow(ByVal row As BoardRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSetBoards = New DataSetBoards()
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
            attribute2.FixedValue = "BoardDataTable"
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
        
        Private columnFile_label As Global.System.Data.DataColumn
        
        Private columnLicense_label As Global.System.Data.DataColumn
        
        Private columnProject_label As Global.System.Data.DataColumn
        
        Private columnReport_label As Global.System.Data.DataColumn
        
        Private columnlocation As Global.System.Data.DataColumn
        
        Private columnsupply_from As Global.System.Data.DataColumn
        
        Private columndescription As Global.System.Data.DataColumn
        
        Private columnprotection As Global.System.Data.DataColumn
        
        Private columnincomer As Global.System.Data.DataColumn
        
        Private columnvolts As Global.System.Data.DataColumn
        
        Private columncable As Global.System.Data.DataColumn
        
        Private columnphase As Global.System.Data.DataColumn
        
        Private columnEqDescription As Global.System.Data.DataColumn
        
        Private columnEqTag As Global.System.Data.DataColumn
        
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property File_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFile_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property License_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLicense_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Project_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProject_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Report_labelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReport_label
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property locationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlocation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property supply_fromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsupply_from
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property descriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property protectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnprotection
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property incomerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnincomer
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property voltsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvolts
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property cableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncable
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property phaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnphase
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property EqDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEqDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property EqTagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEqTag
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property L1TXTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnL1TXT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property L2TXTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnL2TXT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property L3TXTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnL3TXT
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As LabelsRow
            Get
                Return CType(Me.Rows(index),LabelsRow)
            End Get
        End Property
        
    End Class
    
End Class
