Option Strict Off
Option Explicit On

Partial Public Class DiscriminationReportDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DiscriminationDataTable
        Inherits Global.System.Data.TypedTableBase(Of DiscriminationRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ZSIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZSI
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As DiscriminationRow
            Get
                Return CType(Me.Rows(index),DiscriminationRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DiscriminationRowChanging As DiscriminationRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DiscriminationRowChanged As DiscriminationRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DiscriminationRowDeleting As DiscriminationRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event DiscriminationRowDeleted As DiscriminationRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddDiscriminationRow(ByVal row As DiscriminationRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddDiscriminationRow( _
                    ByVal UpstreamManufacturer As String,  _
                    ByVal DownstreamManufacturer As String,  _
                    ByVal ResultTextOvercurrent As String,  _
                    ByVal ResultIconOvercurrent() As Byte,  _
                    ByVal ResultTextEarthFault As String,  _
                    ByVal ResultIconEathFault() As Byte,  _
                    ByVal ResultTextEnergy As String,  _
                    ByVal ResultIconEnergy() As Byte,  _
                    ByVal UpstreamType As String,  _
                    ByVal DownstreamType As String,  _
                    ByVal UpstreamFamely As String,  _
                    ByVal DownstreamFamely As String,  _
                    ByVal UpstreamRating As String,  _
                    ByVal DownstreamRating As String,  _
                    ByVal UpstreamSettings As String,  _
                    ByVal DownstreamSettings As String,  _
                    ByVal Curve() As Byte,  _
                    ByVal SingleLine() As Byte,  _
                    ByVal UpstreamCircuit As String,  _
                    ByVal DownstreamCircuit As String,  _
                    ByVal Title As String,  _
                    ByVal Ib As String,  _
                    ByVal MaxIsc As String,  _
                    ByVal MinIsc As String,  _
                    ByVal Ief As String,  _
                    ByVal UpstreamRCD As String,  _
                    ByVal DownstreamRCD As String,  _
                    ByVal DownstreamDeviceSimple As String,  _
                    ByVal UpstreamDeviceSimple As String,  _
                    ByVal OvercurrentSimple As String,  _
                    ByVal EnergySimple As String,  _
                    ByVal EarthSimple As String,  _
                    ByVal IscNote As String,  _
                    ByVal DeviceIDUp As String,  _
                    ByVal DeviceIDDown As String,  _
                    ByVal GrandingMarginMin As String,  _
                    ByVal GrandingMargin As String,  _
                    ByVal RedMargin As Boolean,  _
                    ByVal ZSI As String) As DiscriminationRow
            Dim rowDiscriminationRow As DiscriminationRow = CType(Me.NewRow,DiscriminationRow)
            Dim columnValuesArray() As Object = New Object() {UpstreamManufacturer, DownstreamManufacturer, ResultTextOvercurrent, ResultIconOvercurrent, ResultTextEarthFault, ResultIconEathFault, ResultTextEnergy, ResultIconEnergy, UpstreamType, DownstreamType, UpstreamFamely, DownstreamFamely, UpstreamRating, DownstreamRating, UpstreamSettings, DownstreamSettings, Curve, SingleLine, UpstreamCircuit, DownstreamCircuit, Title, Ib, MaxIsc, MinIsc, Ief, UpstreamRCD, DownstreamRCD, DownstreamDeviceSimple, UpstreamDeviceSimple, OvercurrentSimple, EnergySimple, EarthSimple, IscNote, DeviceIDUp, DeviceIDDown, GrandingMarginMin, GrandingMargin, RedMargin, ZSI}
            rowDiscriminationRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowDiscriminationRow)
            Return rowDiscriminationRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DiscriminationDataTable = CType(MyBase.Clone,DiscriminationDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DiscriminationDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnUpstreamManufacturer = MyBase.Columns("UpstreamManufacturer")
            Me.columnDownstreamManufacturer = MyBase.Columns("DownstreamManufacturer")
            Me.columnResultTextOvercurrent = MyBase.Columns("ResultTextOvercurrent")
            Me.columnResultIconOvercurrent = MyBase.Columns("ResultIconOvercurrent")
            Me.columnResultTextEarthFault = MyBase.Columns("ResultTextEarthFault")
            Me.columnResultIconEathFault = MyBase.Columns("ResultIconEathFault")
            Me.columnResultTextEnergy = MyBase.Columns("ResultTextEnergy")
            Me.columnResultIconEnergy = MyBase.Columns("ResultIconEnergy")
            Me.columnUpstreamType = MyBase.Columns("UpstreamType")
            Me.columnDownstreamType = MyBase.Columns("DownstreamType")
            Me.columnUpstreamFamely = MyBase.Columns("UpstreamFamely")
            Me.columnDownstreamFamely = MyBase.Columns("DownstreamFamely")
            Me.columnUpstreamRating = MyBase.Columns("UpstreamRating")
            Me.columnDownstreamRating = MyBase.Columns("DownstreamRating")
            Me.columnUpstreamSettings = MyBase.Columns("UpstreamSettings")
            Me.columnDownstreamSettings = MyBase.Columns("DownstreamSettings")
            Me.columnCurve = MyBase.Columns("Curve")
            Me.columnSingleLine = MyBase.Columns("SingleLine")
            Me.columnUpstreamCircuit = MyBase.Columns("UpstreamCircuit")
            Me.columnDownstreamCircuit = MyBase.Columns("DownstreamCircuit")
            Me.columnTitle = MyBase.Columns("Title")
            Me.columnIb = MyBase.Columns("Ib")
            Me.columnMaxIsc = MyBase.Columns("MaxIsc")
            Me.columnMinIsc = MyBase.Columns("MinIsc")
            Me.columnIef = MyBase.Columns("Ief")
            Me.columnUpstreamRCD = MyBase.Columns("UpstreamRCD")
            Me.columnDownstreamRCD = MyBase.Columns("DownstreamRCD")
            Me.columnDownstreamDeviceSimple = MyBase.Columns("DownstreamDeviceSimple")
            Me.columnUpstreamDeviceSimple = MyBase.Columns("UpstreamDeviceSimple")
            Me.columnOvercurrentSimple = MyBase.Columns("OvercurrentSimple")
            Me.columnEnergySimple = MyBase.Columns("EnergySimple")
            Me.columnEarthSimple = MyBase.Columns("EarthSimple")
            Me.columnIscNote = MyBase.Columns("IscNote")
            Me.columnDeviceIDUp = MyBase.Columns("DeviceIDUp")
            Me.columnDeviceIDDown = MyBase.Columns("DeviceIDDown")
            Me.columnGrandingMarginMin = MyBase.Columns("GrandingMarginMin")
            Me.columnGrandingMargin = MyBase.Columns("GrandingMargin")
            Me.columnRedMargin = MyBase.Columns("RedMargin")
            Me.columnZSI = MyBase.Columns("ZSI")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnUpstreamManufacturer = New Global.System.Data.DataColumn("UpstreamManufacturer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpstreamManufacturer)
            Me.columnDownstreamManufacturer = New Global.System.Data.DataColumn("DownstreamManufacturer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDownstreamManufacturer)
            Me.columnResultTextOvercurrent = New Global.System.Data.DataColumn("ResultTextOvercurrent", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultTextOvercurrent)
            Me.columnResultIconOvercurrent = New Global.System.Data.DataColumn("ResultIconOvercurrent", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultIconOvercurrent)
            Me.columnResultTextEarthFault = New Global.System.Data.DataColumn("ResultTextEarthFault", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultTextEarthFault)
            Me.columnResultIconEathFault = New Global.System.Data.DataColumn("ResultIconEathFault", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultIconEathFault)
            Me.columnResultTextEnergy = New Global.System.Data.DataColumn("ResultTextEnergy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultTextEnergy)
            Me.columnResultIconEnergy = New Global.System.Data.DataColumn("ResultIconEnergy", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResultIconEnergy)
            Me.columnUpstreamType = New Global.System.Data.DataColumn("UpstreamType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpstreamType)
            Me.columnDownstreamType = New Global.System.Data.DataColumn("DownstreamType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDownstreamType)
            Me.columnUpstreamFamely = New Global.System.Data.DataColumn("UpstreamFamely", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpstreamFamely)
            Me.columnDownstreamFamely = New Global.System.Data.DataColumn("DownstreamFamely", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDownstreamFamely)
            Me.columnUpstreamRating = New Global.System.Data.DataColumn("UpstreamRating", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpstreamRating)
            Me.columnDownstreamRating = New Global.System.Data.DataColumn("DownstreamRating", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDownstreamRating)
            Me.columnUpstreamSettings = New Global.System.Data.DataColumn("UpstreamSettings", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpstreamSettings)
            Me.columnDownstreamSettings = New Global.System.Data.DataColumn("DownstreamSettings", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDownstreamSettings)
            Me.columnCurve = New Global.System.Data.DataColumn("Curve", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurve)
            Me.columnSingleLine = New Global.System.Data.DataColumn("SingleLine", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSingleLine)
            Me.columnUpstreamCircuit = New Global.System.Data.DataColumn("UpstreamCircuit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpstreamCircuit)
            Me.columnDownstreamCircuit = New Global.System.Data.DataColumn("DownstreamCircuit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDownstreamCircuit)
            Me.columnTitle = New Global.System.Data.DataColumn("Title", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTitle)
            Me.columnIb = New Global.System.Data.DataColumn("Ib", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIb)
            Me.columnMaxIsc = New Global.System.Data.DataColumn("MaxIsc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaxIsc)
            Me.columnMinIsc = New Global.System.Data.DataColumn("MinIsc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMinIsc)
            Me.columnIef = New Global.System.Data.DataColumn("Ief", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIef)
            Me.columnUpstreamRCD = New Global.System.Data.DataColumn("UpstreamRCD", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpstreamRCD)
            Me.columnDownstreamRCD = New Global.System.Data.DataColumn("DownstreamRCD", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDownstreamRCD)
            Me.columnDownstreamDeviceSimple = New Global.System.Data.DataColumn("DownstreamDeviceSimple", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDownstreamDeviceSimple)
            Me.columnUpstreamDeviceSimple = New Global.System.Data.DataColumn("UpstreamDeviceSimple", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUpstreamDeviceSimple)
            Me.columnOvercurrentSimple = New Global.System.Data.DataColumn("OvercurrentSimple", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOvercurrentSimple)
            Me.columnEnergySimple = New Global.System.Data.DataColumn("EnergySimple", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEnergySimple)
            Me.columnEarthSimple = New Global.System.Data.DataColumn("EarthSimple", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEarthSimple)
            Me.columnIscNote = New Global.System.Data.DataColumn("IscNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIscNote)
            Me.columnDeviceIDUp = New Global.System.Data.DataColumn("DeviceIDUp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeviceIDUp)
            Me.columnDeviceIDDown = New Global.System.Data.DataColumn("DeviceIDDown", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeviceIDDown)
            Me.columnGrandingMarginMin = New Global.System.Data.DataColumn("GrandingMarginMin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrandingMarginMin)
            Me.columnGrandingMargin = New Global.System.Data.DataColumn("GrandingMargin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrandingMargin)
            Me.columnRedMargin = New Global.System.Data.DataColumn("RedMargin", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRedMargin)
            Me.columnZSI = New Global.System.Data.DataColumn("ZSI", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZSI)
            Me.columnDeviceIDUp.DefaultValue = CType("",String)
            Me.columnDeviceIDDown.DefaultValue = CType("",String)
            Me.columnGrandingMarginMin.DefaultValue = CType("N/A",String)
            Me.columnGrandingMargin.DefaultValue = CType("N/A",String)
            Me.columnZSI.DefaultValue = CType("",String)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewDiscriminationRow() As DiscriminationRow
            Return CType(Me.NewRow,DiscriminationRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New DiscriminationRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(DiscriminationRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.DiscriminationRowChangedEvent) Is Nothing) Then
                RaiseEvent DiscriminationRowChanged(Me, New DiscriminationRowChangeEvent(CType(e.Row,DiscriminationRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.DiscriminationRowChangingEvent) Is Nothing) Then
                RaiseEvent DiscriminationRowChanging(Me, New DiscriminationRowChangeEvent(CType(e.Row,DiscriminationRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.DiscriminationRowDeletedEvent) Is Nothing) Then
                RaiseEvent DiscriminationRowDeleted(Me, New DiscriminationRowChangeEvent(CType(e.Row,DiscriminationRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.DiscriminationRowDeletingEvent) Is Nothing) Then
                RaiseEvent DiscriminationRowDeleting(Me, New DiscriminationRowChangeEvent(CType(e.Row,DiscriminationRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveDiscriminationRow(ByVal row As DiscriminationRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DiscriminationReportDataSet = New DiscriminationReportDataSet()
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
            attribute2.FixedValue = "DiscriminationDataTable"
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
    
End Class
