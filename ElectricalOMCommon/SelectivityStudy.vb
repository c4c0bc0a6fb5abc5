''' <summary>
''' Holds one selectivity study: descriptive text, an ordered list of items whose first entry is a
''' grid, placement fields for its canvas frame, and user marks. setVoltages walks the items in list
''' order, carrying a running voltage that changes after each transformer, and it numbers and chains
''' the devices that are not excluded. getObjectsList calls setVoltages, scales every item's
''' VoltageStep against the selected item, and returns the items to plot. Clone copies the
''' read-write properties by reflection and then copies the items, the marks and the frame fields by
''' hand.
''' </summary>
<Serializable> _
Public Class SelectivityStudy

    ''' <summary>
    ''' GetProperties returns properties only, so public fields such as SelectivityItems, the Fr
    ''' fields and SelMarks are missed by the reflection loop and are copied explicitly below; the
    ''' read-only FramePage is skipped by the CanWrite test.
    ''' </summary>
    Public Function Clone() As SelectivityStudy
        Dim selectivityStudyClone As New SelectivityStudy
        For Each prop As Reflection.PropertyInfo In Me.GetType.GetProperties
            If prop.CanRead AndAlso prop.CanWrite Then selectivityStudyClone.GetType.GetProperty(prop.Name).SetValue(selectivityStudyClone, prop.GetValue(Me, Nothing), Nothing)
        Next

        ' Items are cloned one by one in their original order, which setVoltages relies on;
        ' SelMarks and _LabelKey are set on each clone after sourceItem.Clone returns.
        If Not SelectivityItems Is Nothing Then
            selectivityStudyClone.SelectivityItems = New List(Of SelectivityItem)
            For Each sourceItem In Me.SelectivityItems
                Dim selectivityItemClone As SelectivityItem = sourceItem.Clone()
                selectivityItemClone.SelMarks = If(sourceItem.SelMarks IsNot Nothing, sourceItem.SelMarks.Clone(), Nothing)
                selectivityItemClone._LabelKey = sourceItem._LabelKey
                selectivityStudyClone.SelectivityItems.Add(selectivityItemClone)
            Next
        End If

        ' FrId is copied as well, so the clone returns the same FrameKey as the original until its
        ' FrId is changed.
        selectivityStudyClone.SelMarks = If(SelMarks IsNot Nothing, SelMarks.Clone(), Nothing)
        selectivityStudyClone.FrShow = FrShow
        selectivityStudyClone.FrPage = FrPage
        selectivityStudyClone.FrStyle = FrStyle
        selectivityStudyClone.FrX = FrX
        selectivityStudyClone.FrY = FrY
        selectivityStudyClone.FrScale = FrScale
        selectivityStudyClone.FrDoc = FrDoc
        selectivityStudyClone.FrSheet = FrSheet
        selectivityStudyClone.FrId = FrId

        Return selectivityStudyClone
    End Function

    Public Overrides Function ToString() As String
        Return Description
    End Function
    ''' <summary>
    ''' Gives a study dated today as a short date string, holding a single grid item, which meets
    ''' setVoltages' need for a grid at index 0.
    ''' </summary>
    Public Shared Function getDefault(desc As String, gridtype As SelectivityItemGrid.EnumGridType)
        Dim _selectivityStudy As New SelectivityStudy
        _selectivityStudy.StudyDate = Today.ToShortDateString
        _selectivityStudy.Description = desc
        _selectivityStudy.SelectivityItems = New List(Of SelectivityItem)
        _selectivityStudy.SelectivityItems.Add(SelectivityItemGrid.getDefault(gridtype))
        Return _selectivityStudy
    End Function
    Private _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property
    Private _Notes As String
    Public Property Notes() As String
        Get
            Return _Notes
        End Get
        Set(ByVal Value As String)
            _Notes = Value
        End Set
    End Property
    Private _StudyDate As String
    Public Property StudyDate() As String
        Get
            Return _StudyDate
        End Get
        Set(ByVal Value As String)
            _StudyDate = Value
        End Set
    End Property
    Private _Engineer As String
    Public Property Engineer() As String
        Get
            Return _Engineer
        End Get
        Set(ByVal Value As String)
            _Engineer = Value
        End Set
    End Property
    Private _Project As String
    Public Property Project() As String
        Get
            Return _Project
        End Get
        Set(ByVal Value As String)
            _Project = Value
        End Set
    End Property
    Public SelectivityItems As List(Of SelectivityItem)
    ''' <summary>
    ''' Needs a SelectivityItemGrid at index 0; otherwise the cast fails. Example: grid 11000 V,
    ''' then a transformer with 400 V secondary, then a device: their running voltages are 11000,
    ''' 11000 and 400.
    ''' </summary>
    Public Sub setVoltages()
        Dim vbaseSource As Double = CType(SelectivityItems(0), SelectivityItemGrid).Voltage
        SelectivityItems(0).VoltageRunning = vbaseSource
        Dim deviceNumb As Integer = 1
        Dim _upstream_devise_for_GM As SelectivityItemDevice = Nothing
        For i As Integer = 1 To SelectivityItems.Count - 1
            Dim objectItem As SelectivityItem = SelectivityItems(i)
            ' This is assigned before the transformer test, so a transformer keeps its upstream
            ' voltage and only the items after it see SecondaryVolts.
            objectItem.VoltageRunning = vbaseSource
            If TypeOf objectItem Is SelectivityItemTransformer Then
                vbaseSource = CType(objectItem, SelectivityItemTransformer).SecondaryVolts
            ElseIf TypeOf objectItem Is SelectivityItemDevice AndAlso Not CType(objectItem, SelectivityItemDevice).Exclude Then
                ' Excluded devices get no number and are left out of the upstream chain; the first
                ' counted device is number 1 and has no upstream device.
                CType(objectItem, SelectivityItemDevice)._DeviceNo = deviceNumb
                CType(objectItem, SelectivityItemDevice)._upstream_devise_for_GM = _upstream_devise_for_GM
                _upstream_devise_for_GM = objectItem
                deviceNumb += 1
            End If
        Next
    End Sub

    Public Function getObjectsList(_selected As SelectivityItem) As List(Of Object)
        _selected.VoltageStep = 1
        Dim Index As Integer = SelectivityItems.IndexOf(_selected) - 1

        setVoltages()


        ' After setVoltages, the selected item's own voltage is the base. Example: selected at 400
        ' V, so a 400 V item gets VoltageStep 1 and an 11000 V grid gets 27.5.
        Dim Vstep As Double = _selected.VoltageRunning

        Dim toreturn As New List(Of Object)
        For Each _selectivityitem In Me.SelectivityItems
            _selectivityitem.VoltageStep = _selectivityitem.VoltageRunning / Vstep
            ' Excluded devices still receive a VoltageStep but are left out of the returned list.
            If TypeOf _selectivityitem Is SelectivityItemDevice Then
                If Not CType(_selectivityitem, SelectivityItemDevice).Exclude Then toreturn.Add(_selectivityitem)
            Else
                toreturn.Add(_selectivityitem)
            End If
        Next
        Return toreturn
    End Function

    Public Function HasLoad() As Boolean
        For Each _selectivityitem In Me.SelectivityItems
            If TypeOf _selectivityitem Is SelectivityItemInrushCurve Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Returns true for a transformer of any type, or for a grid whose upstream voltage type is LV.
    ''' </summary>
    Public Function HasTxOrLVGen() As Boolean
        For Each _selectivityitem In Me.SelectivityItems
            If TypeOf _selectivityitem Is SelectivityItemGrid AndAlso _selectivityitem.VoltageTypeUp = SelectivityItem.EnumVoltageType.LV Then Return True
            If TypeOf _selectivityitem Is SelectivityItemTransformer Then Return True
        Next
        Return False
    End Function
    Public Function HasHVLV() As Boolean
        For Each _selectivityitem In Me.SelectivityItems
            If TypeOf _selectivityitem Is SelectivityItemTransformer AndAlso CType(_selectivityitem, SelectivityItemTransformer).Type = SelectivityItemTransformer.EnumTxType.HVLV Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' HVLV transformers do not count, but any device that is not HV does, including excluded ones.
    ''' </summary>
    Public Function HasLVItem() As Boolean
        For Each _selectivityitem In Me.SelectivityItems
            If TypeOf _selectivityitem Is SelectivityItemTransformer Then
                If CType(_selectivityitem, SelectivityItemTransformer).Type = SelectivityItemTransformer.EnumTxType.LVLV Then Return True
            ElseIf TypeOf _selectivityitem Is SelectivityItemDevice AndAlso Not CType(_selectivityitem, SelectivityItemDevice).HV Then
                Return True
            End If
        Next
        Return False
    End Function

    ' ---- Selectivity Studies Manager frame mode -------------------------
    ' FrId is the link between the study and its frame on the canvas:
    ' the frame carries the study's FrameKey as its tag.
    <System.Runtime.Serialization.OptionalField>
    Public FrShow As Boolean
    <System.Runtime.Serialization.OptionalField>
    Public FrPage As String
    <System.Runtime.Serialization.OptionalField>
    Public FrStyle As String
    <System.Runtime.Serialization.OptionalField>
    Public FrX As Double
    <System.Runtime.Serialization.OptionalField>
    Public FrY As Double
    <System.Runtime.Serialization.OptionalField>
    Public FrScale As Double
    <System.Runtime.Serialization.OptionalField>
    Public FrDoc As String
    <System.Runtime.Serialization.OptionalField>
    Public FrSheet As String
    <System.Runtime.Serialization.OptionalField>
    Public FrId As String

    Public Const DefaultFramePage As String = "A4 Landscape"

    ''' <summary>Blank frame page to show for this study (default A4 landscape).</summary>
    Public ReadOnly Property FramePage() As String
        Get
            ' A Nothing or empty FrPage falls back to the A4 landscape default.
            If Not String.IsNullOrEmpty(FrPage) Then Return FrPage
            Return DefaultFramePage
        End Get
    End Property

    ''' <summary>The key the canvas frame carries as its tag (assigned on demand).</summary>
    Public Function FrameKey() As String
        ' Built on first use as "msf_" plus a 32-hex-digit GUID and stored in FrId, so later calls
        ' and the saved study keep the same tag.
        If String.IsNullOrEmpty(FrId) Then FrId = "msf_" & Guid.NewGuid().ToString("N")
        Return FrId
    End Function

    ''' <summary>
    ''' Studies saved without this field load with SelMarks as Nothing, and Clone copies that
    ''' Nothing through.
    ''' </summary>
    <System.Runtime.Serialization.OptionalField>
    Public SelMarks As SelectivityMarks   ' Selectivity marks that live with this study object
End Class
