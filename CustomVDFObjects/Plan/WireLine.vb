' Models a wire drawn on a plan as a polyline that carries a wiring symbol insert, a text label
' and two optional arrow symbols at its ends, and keeps all of them placed along the polyline's
' vertices. Changes to the vertices from the vertex setter, grip moves, transforms and Update all
' end in UpdateInsertInsertionPoint, which moves the symbol, the active arrows and their labels.
' The first and last vertices are matched against connectable symbols in the model. The matches
' are cached in XProperties under "StartSymbol" and "EndSymbol" and are looked up again only when
' the DirtyConnections flag is set. Length adds the flattened polyline length to elevation
' differences and arrow extras to give metres, and setters that change it mark the owning group's
' IsDirty XProperty so its counts refresh.
Imports System.ComponentModel
Imports System.Reflection
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Constants
Imports MiviTro.Serialize

Namespace Plan
    ''' <summary>
    ''' A GeneralSymbol subclass whose inherited _Insert and _Text serve as the wire symbol and its
    ''' label, with WirePolyline adding the wire path and two extra GeneralSymbol instances acting
    ''' as arrows.
    ''' </summary>
    <Description("Wire section")>
    Public Class WireLine : Inherits GeneralSymbol

        ''' <summary>
        ''' Wire geometry. Its vertex count decides where the symbol sits, and its first and last
        ''' vertices decide which symbols the wire connects to. The parameterless constructor
        ''' creates an empty one, and most members dereference it without checking.
        ''' </summary>
        Public WirePolyline As vdPolyline

        ''' <summary>
        ''' Arrow placed at the last vertex while UseArrowAtEnd is True. It stays allocated and
        ''' merely hidden when switched off, so its label text and extra length survive toggling.
        ''' </summary>
        Public _arrow As New GeneralSymbol
        ''' <summary>
        ''' Arrow placed at the first vertex while UseArrowAtStart is True, pointing back along the
        ''' first segment.
        ''' </summary>
        Public _arrowStart As New GeneralSymbol

        Public Overrides Function IsArchitectureSymbol() As Boolean

            Return False

        End Function

#Region "Properties"

        <Browsable(False)>
        Public ReadOnly Property ToString() As String
            Get

                Return "Wire section"

            End Get
        End Property

        ''' <summary>
        ''' Returns the connected symbol at the first vertex. If DirtyConnections is set it first
        ''' rescans the model through SetStratEndSymbols, and it then returns the cached entry only
        ''' while that symbol is not deleted and still accepts connections. In every other case it
        ''' returns Nothing.
        ''' </summary>
        <Browsable(False)>
        Public ReadOnly Property StartSymbol() As GeneralSymbol
            Get

                ' Without a document there is no model to scan and the XProperties cache cannot be
                ' refreshed.
                If Document Is Nothing Then Return Nothing

                If DirtyConnections Then
                    SetStratEndSymbols()
                End If

                ' The cache can hold a symbol that was deleted or stopped accepting connections
                ' after the last scan, which is why the three nested checks follow.
                Dim start_sym As GeneralSymbol = XProperties("StartSymbol")

                If Not start_sym Is Nothing Then
                    If Not start_sym.Deleted Then
                        If start_sym.AcceptConnections Then
                            Return start_sym
                        End If
                    End If

                End If

                Return Nothing

            End Get
        End Property

        ''' <summary>
        ''' Mirror of StartSymbol for the last vertex, reading the "EndSymbol" cache entry under the
        ''' same dirty-rescan and filtering rules.
        ''' </summary>
        <Browsable(False)>
        Public ReadOnly Property EndSymbol() As GeneralSymbol
            Get

                If Document Is Nothing Then Return Nothing

                If DirtyConnections Then
                    SetStratEndSymbols()
                End If

                Dim end_sym As GeneralSymbol = XProperties("EndSymbol")

                If Not end_sym Is Nothing Then
                    If Not end_sym.Deleted Then
                        If end_sym.AcceptConnections Then
                            Return end_sym
                        End If
                    End If

                End If

                Return Nothing

            End Get
        End Property

        ''' <summary>
        ''' Reads and writes the end arrow's label string directly on its text object. The setter
        ''' records the change in history before applying it.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring Arrow")>
        <DefaultValue("")>
        <Description("Arrow label when using arrow")>
        <DisplayName("Arrow label")>
        Public Property ArrowText() As String
            Get
                ArrowText = _arrow.Text.TextString
            End Get
            Set(ByVal Value As String)
                AddHistory("ArrowText", Value)

                _arrow.Text.TextString = Value
            End Set
        End Property

        ''' <summary>
        ''' Same as ArrowText but for the start arrow's label.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring Arrow")>
        <DefaultValue("")>
        <Description("Arrow label when using arrow")>
        <DisplayName("Arrow start label")>
        Public Property ArrowStartText() As String
            Get
                ArrowStartText = _arrowStart.Text.TextString
            End Get
            Set(ByVal Value As String)
                AddHistory("ArrowStartText", Value)

                _arrowStart.Text.TextString = Value
            End Set
        End Property

        ''' <summary>
        ''' Transformby, ScaleUnusedArrows and ResizeInPlace replace the arrow through this setter
        ''' with a transformed clone instead of changing the live arrow in place, so each change
        ''' passes through AddHistory.
        ''' </summary>
        <Browsable(False)>
        Public Overloads Property Arrow() As GeneralSymbol
            Get
                Arrow = _arrow
            End Get
            Set(ByVal Value As GeneralSymbol)
                ' History receives a clone of the incoming arrow, not the instance that becomes
                ' the live _arrow.
                AddHistory("Arrow", Value.Clone)

                _arrow = Value
            End Set
        End Property

        <Browsable(False)>
        Public Overloads Property ArrowStart() As GeneralSymbol
            Get
                ArrowStart = _arrowStart
            End Get
            Set(ByVal Value As GeneralSymbol)
                AddHistory("ArrowStart", Value.Clone)

                _arrowStart = Value
            End Set
        End Property

        ''' <summary>
        ''' Swaps the whole polyline. Unlike PolylineVertexes this does not move the symbol or
        ''' arrows, so callers such as Transformby call UpdateInsertInsertionPoint themselves
        ''' afterwards.
        ''' </summary>
        <Browsable(False)>
        Public Overloads Property Polyline() As vdPolyline
            Get
                Polyline = WirePolyline
            End Get
            Set(ByVal Value As vdPolyline)
                AddHistory("Polyline", Value)

                WirePolyline = Value
            End Set
        End Property

        ''' <summary>
        ''' Replacing the vertex list refreshes the polyline and then places the symbol, arrows and
        ''' labels again. MoveGripPointsAt edits vertices through this setter.
        ''' </summary>
        <Browsable(False)>
        Public Overloads Property PolylineVertexes() As Vertexes
            Get
                PolylineVertexes = WirePolyline.VertexList
            End Get
            Set(ByVal Value As Vertexes)
                AddHistory("PolylineVertexes", Value)

                WirePolyline.VertexList = Value
                WirePolyline.Update()
                UpdateInsertInsertionPoint()
            End Set
        End Property

        Public Overrides Property Origin() As gPoint
            Get
                Return MyBase.Origin
            End Get
            Set(ByVal Value As gPoint)
                MyBase.Origin = Value
            End Set
        End Property

        Private _UseArrowAtStart As Boolean

        ''' <summary>
        ''' Switches the start arrow. Turning it on makes the arrow visible and binds its insert to
        ''' the document block named BaseSymbol.ArrowBlockName, while turning it off only hides it.
        ''' Undo is paused around these visual side effects so only the AddHistory entry is
        ''' recorded, and an owning group is then marked dirty so its counts refresh.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring Arrow")>
        <DefaultValue("")>
        <Description("Arrow at end when using arrow")>
        <DisplayName("Arrow at start")>
        Public Property UseArrowAtStart() As Boolean
            Get
                UseArrowAtStart = _UseArrowAtStart
            End Get
            Set(ByVal Value As Boolean)
                AddHistory("UseArrowAtStart", Value)

                _UseArrowAtStart = Value
                StopUndo()
                ' The block is looked up each time the arrow is switched on, so the arrow uses
                ' whichever block the document currently holds under that name.
                If _UseArrowAtStart Then
                    _arrowStart.visibility = vdFigure.VisibilityEnum.Visible
                    _arrowStart.Insert.Block = Document.Blocks.FindName(BaseSymbol.ArrowBlockName)
                Else
                    _arrowStart.visibility = vdFigure.VisibilityEnum.Invisible
                End If

                ' Must run after the flag is stored, because UpdateInsertInsertionPoint reads
                ' _UseArrowAtStart to decide whether to place the start arrow.
                UpdateInsertInsertionPoint()

                StartUndo()
                ' The group's IsDirty XProperty is written with undo paused, and
                ' RaiseRefreshCounts then lets listeners recount wire lengths.
                If Not Group Is Nothing Then
                    StopUndo()
                    PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString, True, "")
                    StartUndo()
                    RaiseRefreshCounts()
                End If
            End Set
        End Property

        Private _UseArrowAtEnd As Boolean

        ''' <summary>
        ''' Same flow as UseArrowAtStart for the end arrow. Because ExtraLength only counts while
        ''' this flag is True, toggling it changes Length as well.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring Arrow")>
        <DefaultValue("")>
        <Description("Arrow at end when using arrow")>
        <DisplayName("Arrow at end")>
        Public Property UseArrowAtEnd() As Boolean
            Get
                UseArrowAtEnd = _UseArrowAtEnd
            End Get
            Set(ByVal Value As Boolean)
                AddHistory("UseArrowAtEnd", Value)

                _UseArrowAtEnd = Value
                StopUndo()
                If _UseArrowAtEnd Then
                    _arrow.visibility = vdFigure.VisibilityEnum.Visible
                    _arrow.Insert.Block = Document.Blocks.FindName(BaseSymbol.ArrowBlockName)
                Else
                    _arrow.visibility = vdFigure.VisibilityEnum.Invisible
                End If

                UpdateInsertInsertionPoint()

                StartUndo()
                If Not Group Is Nothing Then
                    StopUndo()
                    PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString, True, "")
                    StartUndo()
                    RaiseRefreshCounts()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Wires never show the way on their label. The getter is fixed at False and the setter
        ''' discards its value.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Label")>
        <DefaultValue("")>
        <Description("Choose to show way on label")>
        <DisplayName("Show way label")>
        Public Overrides Property ShowWay() As Boolean
            Get
                Return False
            End Get
            Set(ByVal Value As Boolean)

            End Set
        End Property

        ''' <summary>
        ''' Wires never show the feeder on their label. The getter is fixed at False and the setter
        ''' discards its value.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Label")>
        <DefaultValue("")>
        <Description("Choose to show feeder on label")>
        <DisplayName("Show feeder")>
        Public Overrides Property ShowFeeder() As Boolean
            Get
                Return False
            End Get
            Set(ByVal Value As Boolean)

            End Set
        End Property

        ''' <summary>
        ''' Arrow label visibility follows only UseArrowAtEnd. The start arrow's state does not
        ''' affect it.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring Arrow")>
        <DefaultValue("")>
        <Description("Show arrow label")>
        <DisplayName("Arrow show label")>
        Public ReadOnly Property ShowArrowText() As vdFigure.VisibilityEnum
            Get
                If UseArrowAtEnd Then
                    ShowArrowText = vdFigure.VisibilityEnum.Visible
                Else
                    ShowArrowText = vdFigure.VisibilityEnum.Invisible
                End If
            End Get
        End Property

        ''' <summary>
        ''' Only matters for polylines with more than three vertices, where it chooses between two
        ''' candidate vertices for the symbol.
        ''' </summary>
        Dim _SymbolAtEnd As Boolean

        ''' <summary>
        ''' With more than three vertices, True places the symbol on the second vertex and False on
        ''' the second-to-last. The setter places it again immediately.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Symbol")>
        <DefaultValue("")>
        <Description("Choose to show the wiring symbol at the end of the wire")>
        <DisplayName("Symbol at end")>
        Public Property SymbolAtEnd() As Boolean
            Get
                SymbolAtEnd = _SymbolAtEnd
            End Get
            Set(ByVal Value As Boolean)
                AddHistory("SymbolAtEnd", Value)

                _SymbolAtEnd = Value
                UpdateInsertInsertionPoint()
            End Set
        End Property

        ''' <summary>
        ''' Proxies the visibility of the wire symbol insert. It reports Invisible when there is no
        ''' insert, and the setter does nothing in that case.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Symbol")>
        <DefaultValue("")>
        <Description("Choose to show the wiring symbol or not")>
        <DisplayName("Show")>
        Public Overloads Property ShowSymbol() As vdFigure.VisibilityEnum
            Get

                If _Insert Is Nothing Then Return vdFigure.VisibilityEnum.Invisible
                Return _Insert.visibility

            End Get
            Set(ByVal Value As vdFigure.VisibilityEnum)
                If Not _Insert Is Nothing Then
                    _Insert.visibility = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Manually entered starting length. The StartLength getter overwrites it whenever a start
        ''' symbol is cached.
        ''' </summary>
        Private _StartLength As Double = 0

        ''' <summary>
        ''' When a start symbol is cached, the value is the absolute elevation difference between
        ''' that symbol and the wire; for example, wire 2.5 and symbol 1.0 give 1.5. The getter
        ''' writes this back into _StartLength, so it replaces any value set by hand. It reads the
        ''' raw XProperty and skips the dirty rescan and filtering that StartSymbol applies.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring measurements")>
        <DefaultValue("")>
        <Description("Extra starting length")>
        <DisplayName("Starting length")>
        Public Property StartLength() As Double
            Get
                If Not XProperties("StartSymbol") Is Nothing Then
                    _StartLength = Math.Abs(XProperties("StartSymbol").Elevation - Elevation)
                End If

                StartLength = _StartLength
            End Get
            Set(ByVal Value As Double)

                AddHistory("StartLength", Value)

                _StartLength = Value

                ' Length depends on this value, so an owning group is marked dirty and told to
                ' refresh its counts.
                If Not Group Is Nothing Then
                    StopUndo()
                    PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString, True, "")
                    RaiseRefreshCounts()
                    StartUndo()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Fallback direction used while no start symbol is cached.
        ''' </summary>
        Dim _StartDirection As EnumWireDirection = EnumWireDirection.Up

        ''' <summary>
        ''' Derived whenever a start symbol is cached. A wire higher than the symbol yields Down,
        ''' while a lower or equal one yields Up; for example, wire 3.0 and symbol 1.2 give Down.
        ''' The result is stored back into the field.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring measurements")>
        <DefaultValue("")>
        <Description("Extra starting length direction")>
        <DisplayName("Starting direction")>
        Public Property StartDirection() As EnumWireDirection
            Get
                If Not XProperties("StartSymbol") Is Nothing Then
                    If Elevation > XProperties("StartSymbol").Elevation Then
                        _StartDirection = EnumWireDirection.Down
                    Else
                        _StartDirection = EnumWireDirection.Up
                    End If

                End If

                StartDirection = _StartDirection
            End Get
            Set(ByVal Value As EnumWireDirection)

                AddHistory("StartDirection", Value)

                _StartDirection = Value
            End Set
        End Property

        ''' <summary>
        ''' Manually entered ending length. The EndLength getter overwrites it whenever an end
        ''' symbol is cached.
        ''' </summary>
        Private _EndLength As Double = 0

        ''' <summary>
        ''' Mirror of StartLength using the cached "EndSymbol": the absolute elevation difference
        ''' when a symbol is present, otherwise the stored value.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring measurements")>
        <DefaultValue("")>
        <Description("Extra ending length")>
        <DisplayName("Ending length")>
        Public Property EndLength() As Double
            Get
                If Not XProperties("EndSymbol") Is Nothing Then
                    _EndLength = Math.Abs(XProperties("EndSymbol").Elevation - Elevation)
                End If

                EndLength = _EndLength
            End Get
            Set(ByVal Value As Double)
                AddHistory("EndLength", Value)

                _EndLength = Value

                ' Length depends on this value, so an owning group is marked dirty and told to
                ' refresh its counts.
                If Not Group Is Nothing Then
                    StopUndo()
                    PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString, True, "")
                    RaiseRefreshCounts()
                    StartUndo()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Fallback direction used while no end symbol is cached.
        ''' </summary>
        Dim _EndDirection As EnumWireDirection = EnumWireDirection.Up

        ''' <summary>
        ''' Mirror of StartDirection against the cached end symbol: Down when the wire is higher
        ''' than the symbol, Up otherwise.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring measurements")>
        <DefaultValue("")>
        <Description("Extra ending direction")>
        <DisplayName("Ending direction")>
        Public Property EndDirection() As EnumWireDirection
            Get
                If Not XProperties("EndSymbol") Is Nothing Then
                    If Elevation > XProperties("EndSymbol").Elevation Then
                        _EndDirection = EnumWireDirection.Down
                    Else
                        _EndDirection = EnumWireDirection.Up
                    End If
                End If

                EndDirection = _EndDirection
            End Get
            Set(ByVal Value As EnumWireDirection)
                AddHistory("EndDirection", Value)

                _EndDirection = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept even while the end arrow is off, so the value comes back when the arrow is enabled
        ''' again.
        ''' </summary>
        Public _ExtraLength As Double = 0

        ''' <summary>
        ''' Counts toward Length only while the end arrow is used, and the getter returns 0
        ''' otherwise. The setter likewise dirties the group only when the arrow is active, because
        ''' otherwise Length does not change.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring measurements")>
        <DefaultValue("")>
        <Description("Arrow extra length")>
        <DisplayName("Arrow length")>
        Public Property ExtraLength() As Double
            Get
                If UseArrowAtEnd Then

                    ExtraLength = _ExtraLength

                Else

                    Return 0

                End If
            End Get
            Set(ByVal Value As Double)
                AddHistory("ExtraLength", Value)

                _ExtraLength = Value

                If UseArrowAtEnd AndAlso Not Group Is Nothing Then
                    StopUndo()
                    PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString, True, "")
                    RaiseRefreshCounts()
                    StartUndo()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Kept even while the start arrow is off, so the value comes back when the arrow is
        ''' enabled again.
        ''' </summary>
        Public _ExtraLengthStart As Double = 0

        ''' <summary>
        ''' Start-arrow counterpart of ExtraLength. It returns 0 unless UseArrowAtStart is True, and
        ''' it dirties the group only in that case.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring measurements")>
        <DefaultValue("")>
        <Description("Arrow extra length")>
        <DisplayName("Arrow start length")>
        Public Property ExtraLengthStart() As Double
            Get
                If UseArrowAtStart Then

                    ExtraLengthStart = _ExtraLengthStart

                Else

                    Return 0

                End If
            End Get
            Set(ByVal Value As Double)
                AddHistory("ExtraLengthStart", Value)

                _ExtraLengthStart = Value

                If UseArrowAtStart AndAlso Not Group Is Nothing Then
                    StopUndo()
                    PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString, True, "")
                    RaiseRefreshCounts()
                    StartUndo()
                End If
            End Set
        End Property

        ''' <summary>
        ''' When True, Length returns 0 regardless of geometry.
        ''' </summary>
        Dim _ExcludeFromMeasurement As Boolean

        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring measurements")>
        <DefaultValue("")>
        <Description("Exclude from measurement")>
        <DisplayName("Exclude from measurement")>
        Public Property ExcludeFromMeasurement() As Boolean
            Get
                ExcludeFromMeasurement = _ExcludeFromMeasurement
            End Get
            Set(ByVal Value As Boolean)
                AddHistory("ExcludeFromMeasurement", Value)

                _ExcludeFromMeasurement = Value

                ' Including or excluding the wire changes group totals, so the group is flagged
                ' and counts are refreshed.
                If Not Group Is Nothing Then
                    StopUndo()
                    PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString, True, "")
                    RaiseRefreshCounts()
                    StartUndo()
                End If
            End Set
        End Property

        Dim _GroupedCircuits As StringArray

        ''' <summary>
        ''' The getter strips this wire's own node name from the list whenever it is present, so the
        ''' list never reports the wire itself. That removal modifies the stored array, not a copy.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring measurements")>
        <DefaultValue("")>
        <Description("Wire codes used for schedule cables")>
        <DisplayName("Wire codes")>
        Public Property GroupedCircuits() As StringArray
            Get
                If Not _GroupedCircuits Is Nothing AndAlso _GroupedCircuits.Contains(_NodeName, True) Then
                    _GroupedCircuits.RemoveItem(_NodeName)
                End If
                Return _GroupedCircuits
            End Get
            Set(ByVal Value As StringArray)
                AddHistory("GroupedCircuits", Value)

                _GroupedCircuits = Value
            End Set
        End Property
#End Region

#Region "Constructors"

        ''' <summary>
        ''' Builds an empty wire with a fresh empty polyline and two blank arrow symbols. No
        ''' document or arrow block is attached here.
        ''' </summary>
        Sub New()
            MyBase.New()

            WirePolyline = New vdPolyline

            _arrow = New GeneralSymbol
            _arrowStart = New GeneralSymbol

        End Sub

        ''' <summary>
        ''' Copy constructor. Inserts, text, polyline and string arrays are cloned into the source's
        ''' document, and the arrows are copied through the GeneralSymbol copy constructor. Pen
        ''' properties are assigned after the document defaults are applied, so they end up as the
        ''' source's values whatever the defaults set.
        ''' </summary>
        Sub New(ByVal gs As WireLine)
            MyBase.New()

            Dim doc As vdDocument = gs.Document

            _Insert = gs.Insert.Clone(doc)
            _Text = gs.Text.Clone(doc)
            _TextPossition = gs._TextPossition

            _TextOffset = gs._TextOffset.Clone

            ' NodeName may be Nothing, and cloning it without this check would throw.
            If Not gs._NodeName Is Nothing Then
                _NodeName = gs._NodeName.Clone
            End If

            _Elevation = gs._Elevation
            _Printable = gs._Printable
            _ShowWay = gs._ShowWay
            _ShowFeeder = gs._ShowFeeder

            _StartLength = gs._StartLength
            _StartDirection = gs._StartDirection
            _EndLength = gs._EndLength
            _EndDirection = gs._EndDirection
            _ExtraLength = gs._ExtraLength
            _ExtraLengthStart = gs._ExtraLengthStart

            _LabelGeneral = gs._LabelGeneral

            WirePolyline = gs.WirePolyline.Clone(doc)
            _UseArrowAtEnd = gs._UseArrowAtEnd
            _UseArrowAtStart = gs._UseArrowAtStart
            _ExcludeFromMeasurement = gs._ExcludeFromMeasurement
            _SymbolAtEnd = gs._SymbolAtEnd

            ' Both string arrays are optional, so each is cloned only when present.
            If Not gs._GroupedCircuits Is Nothing Then
                _GroupedCircuits = gs._GroupedCircuits.Clone
            End If

            If Not gs._wireCodes Is Nothing Then
                _wireCodes = gs._wireCodes.Clone
            End If

            _PrintSymbolColor = gs._PrintSymbolColor
            _PrintSymbolLineWeight = gs._PrintSymbolLineWeight

            _arrow = New GeneralSymbol(gs._arrow)
            _arrowStart = New GeneralSymbol(gs._arrowStart)
            ' FixZ is applied after all geometry is copied and before the document registration
            ' below.
            BaseSymbol.FixZ(Me)

            MyBase.SetUnRegisterDocument(doc)
            MyBase.setDocumentDefaults()

            ' Assigned after setDocumentDefaults so these values are the ones left in place.
            LineType = gs.LineType
            LineWeight = gs.LineWeight
            PenColor = gs.PenColor.Clone
            reset_text()

        End Sub

        ''' <summary>
        ''' Reports True when the polyline's spline flag equals SFlagSTANDARD, and False when there
        ''' is no polyline. The setter records history and then calls Update, which places the
        ''' symbol again.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring style")>
        <DefaultValue("")>
        <Description("Choose if the wiring style is curved or not")>
        <DisplayName("Curved")>
        Public Property CurvedWiring() As Boolean
            Get

                If Not WirePolyline Is Nothing Then
                    If WirePolyline.SPlineFlag = VdConstSplineFlag.SFlagSTANDARD Then
                        Return True
                    End If
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)

                AddHistory("CurvedWiring", Value)

                If Not WirePolyline Is Nothing Then
                    If Value = True Then
                        WirePolyline.SPlineFlag = VdConstSplineFlag.SFlagSTANDARD
                    Else
                        WirePolyline.SPlineFlag = VdConstSplineFlag.SFlagSTANDARD
                    End If
                    Update()
                End If

            End Set
        End Property

        ''' <summary>
        ''' Main constructor. The base builds the symbol from insert i, text t, the node name and
        ''' elevation. Both arrows get arrow_text as label and prefix, the start arrow is always
        ''' created hidden with UseArrowAtStart False, and the end arrow is shown only when
        ''' use_arrow is True.
        ''' </summary>
        Sub New(ByVal doc As vdDocument, ByVal i As vdInsert, ByVal t As vdMText, ByVal pl As vdPolyline,
                ByVal node As String,
                ByVal symbol_at_end As Boolean, ByVal use_arrow As Boolean,
                ByVal arrow_text As String, ByVal arrow_extra_length As Double,
                ByVal elevation As Double,
                ByVal start_length As Double, ByVal start_dir As EnumWireDirection,
                ByVal end_length As Double, ByVal end_dir As EnumWireDirection)

            MyBase.New(doc, i, t, node, 0, elevation, False, "")

            WirePolyline = pl

            _UseArrowAtEnd = use_arrow
            _UseArrowAtStart = False
            _SymbolAtEnd = symbol_at_end

            _StartLength = start_length
            _StartDirection = start_dir
            _EndLength = end_length
            _EndDirection = end_dir

            _ExtraLength = arrow_extra_length
            _ExtraLengthStart = 0

            Dim rot As Double = 0

            ' The end arrow is rotated along the last segment, from the second-to-last to the last
            ' vertex. With fewer than two vertices the rotation stays 0.
            If pl.VertexList.Count > 1 Then
                rot = MiviTro.Geometry.Globals.GetAngle(pl.VertexList(pl.VertexList.Count - 2).AsgPoint, pl.VertexList(pl.VertexList.Count - 1).AsgPoint)
            End If

            ' Arrow sizes follow the plan unit factor. With sf = 10, for example, each arrow
            ' insert is scaled 5 in X and Y and its label height is 2.5.
            Dim sf As Double = PlanUnits.Factor(doc)

            Dim endArrowInsert As New MiviTro.Professional.vdFigures.vdInsert(doc, doc.Blocks.FindName(BaseSymbol.ArrowBlockName), New gPoint, rot, 0.5 * sf, 0.5 * sf, 1)
            Dim endArrowLabel As New MiviTro.Professional.vdFigures.vdMText(doc, arrow_text, New gPoint, 0.25 * sf)

            _arrow = New GeneralSymbol(doc, endArrowInsert, endArrowLabel, node, 0, elevation, False, "")
            _arrow.ShowSymbolText = vdFigure.VisibilityEnum.Visible
            _arrow.PrefixString = arrow_text
            If use_arrow = False Then
                _arrow.visibility = vdFigure.VisibilityEnum.Invisible
            Else
                _arrow.visibility = vdFigure.VisibilityEnum.Visible
            End If

            ' The start arrow is given the end rotation for now. UpdateInsertInsertionPoint
            ' recomputes it from the first segment once the start arrow is enabled.
            Dim startArrowInsert As New MiviTro.Professional.vdFigures.vdInsert(doc, doc.Blocks.FindName(BaseSymbol.ArrowBlockName), New gPoint, rot, 0.5 * sf, 0.5 * sf, 1)
            Dim startArrowLabel As New MiviTro.Professional.vdFigures.vdMText(doc, arrow_text, New gPoint, 0.25 * sf)

            _arrowStart = New GeneralSymbol(doc, startArrowInsert, startArrowLabel, node, 0, elevation, False, "")
            _arrowStart.ShowSymbolText = vdFigure.VisibilityEnum.Visible
            _arrowStart.PrefixString = arrow_text
            _arrowStart.visibility = vdFigure.VisibilityEnum.Invisible

            ' The polyline is registered to the document before Update, so the placement pass
            ' works on a polyline that carries the document's defaults.
            BaseSymbol.FixZ(Me)
            WirePolyline.SetUnRegisterDocument(doc)
            WirePolyline.setDocumentDefaults()

            Update()
        End Sub

        ''' <summary>
        ''' Endpoints move, so connections are marked dirty and rescanned on the next StartSymbol or
        ''' EndSymbol read. The polyline is transformed as a clone and swapped in through the
        ''' Polyline setter, and the symbol is placed again before the active arrows are
        ''' transformed. The base call comes last.
        ''' </summary>
        Public Overrides Sub Transformby(ByVal mat As Matrix)
            DirtyConnections = True

            Dim _new_pl As vdPolyline = WirePolyline.Clone(Document)
            _new_pl.Transformby(mat)
            Polyline = _new_pl

            UpdateInsertInsertionPoint()

            ' Only active arrows are transformed here. ScaleUnusedArrows covers the hidden ones.
            If UseArrowAtEnd Then
                Dim arrowCopy As GeneralSymbol = Arrow.Clone(Document)
                arrowCopy.Transformby(mat)
                Arrow = arrowCopy
            End If

            If UseArrowAtStart Then
                Dim arrowCopy As GeneralSymbol = ArrowStart.Clone(Document)
                arrowCopy.Transformby(mat)
                ArrowStart = arrowCopy
            End If

            MyBase.Transformby(mat)
        End Sub

        ''' <summary>
        ''' Scales only the arrows that are currently switched off, using a pure scale matrix of f
        ''' on all three axes, and replaces each through its property setter.
        ''' </summary>
        Sub ScaleUnusedArrows(ByVal f As Double)

            Dim m As New Matrix
            m.ScaleMatrix(f, f, f)

            If Not UseArrowAtEnd AndAlso Not _arrow Is Nothing Then
                Dim arrowCopy As GeneralSymbol = Arrow.Clone(Document)
                arrowCopy.Transformby(m)
                Arrow = arrowCopy
            End If

            If Not UseArrowAtStart AndAlso Not _arrowStart Is Nothing Then
                Dim arrowCopy As GeneralSymbol = ArrowStart.Clone(Document)
                arrowCopy.Transformby(m)
                ArrowStart = arrowCopy
            End If

        End Sub

        ''' <summary>
        ''' Scales each arrow, the symbol insert and the label by f using the matrix
        ''' PlanUnitRelabel.About builds from that part's own insertion point. Update then anchors
        ''' them back onto the polyline.
        ''' </summary>
        Sub ResizeInPlace(ByVal f As Double)

            If Not _arrow Is Nothing AndAlso Not _arrow.Insert Is Nothing Then
                Dim arrowCopy As GeneralSymbol = Arrow.Clone(Document)
                arrowCopy.Transformby(PlanUnitRelabel.About(New gPoint(_arrow.Insert.InsertionPoint), f))
                Arrow = arrowCopy
            End If

            If Not _arrowStart Is Nothing AndAlso Not _arrowStart.Insert Is Nothing Then
                Dim arrowCopy As GeneralSymbol = ArrowStart.Clone(Document)
                arrowCopy.Transformby(PlanUnitRelabel.About(New gPoint(_arrowStart.Insert.InsertionPoint), f))
                ArrowStart = arrowCopy
            End If

            If Not _Insert Is Nothing Then
                Dim i As vdInsert = Insert.Clone(Document)
                i.Transformby(PlanUnitRelabel.About(New gPoint(i.InsertionPoint), f))
                Insert = i
            End If

            If Not _Text Is Nothing Then
                Dim t As vdMText = Text.Clone(Document)
                t.Transformby(PlanUnitRelabel.About(New gPoint(t.InsertionPoint), f))
                Text = t
            End If

            Update()

        End Sub

        ''' <summary>
        ''' The base update runs first, and the symbol and arrows are then placed again on the
        ''' current polyline.
        ''' </summary>
        Public Overrides Sub Update()
            MyBase.Update()

            UpdateInsertInsertionPoint()
        End Sub

        ''' <summary>
        ''' Places the symbol and arrows from the vertex list and does nothing with fewer than two
        ''' vertices. Two vertices force the spline flag to SFlagSTANDARD and use the midpoint, so
        ''' (0,0) and (4,2) give (2,1). Three vertices use the middle one. With more, the choice
        ''' depends on _SymbolAtEnd: for five vertices that is index 1 when True and index 3 when
        ''' False.
        ''' </summary>
        Private Sub UpdateInsertInsertionPoint()
            If Not WirePolyline Is Nothing Then
                If WirePolyline.VertexList.Count > 1 Then
                    WirePolyline.Update()
                    If WirePolyline.VertexList.Count = 2 Then
                        WirePolyline.SPlineFlag = VdConstSplineFlag.SFlagSTANDARD
                        _Insert.InsertionPoint = gPoint.MidPoint(WirePolyline.VertexList(0).AsgPoint, WirePolyline.VertexList(1).AsgPoint)
                    ElseIf WirePolyline.VertexList.Count = 3 Then
                        _Insert.InsertionPoint = WirePolyline.VertexList(1).AsgPoint
                    ElseIf WirePolyline.VertexList.Count > 3 Then
                        If _SymbolAtEnd = True Then
                            _Insert.InsertionPoint = WirePolyline.VertexList(1).AsgPoint
                        Else
                            _Insert.InsertionPoint = WirePolyline.VertexList(WirePolyline.VertexList.Count - 2).AsgPoint
                        End If
                    End If

                    ' The end arrow goes on the last vertex, rotated along the last segment. Its
                    ' label sits beyond the tip: the direction from the second-to-last to the last
                    ' vertex, scaled by 0.25 plan units converted to drawing units, is added to
                    ' the last vertex.
                    If _UseArrowAtEnd Then
                        _arrow.Insert.InsertionPoint = WirePolyline.VertexList.Last.AsgPoint
                        Dim rot As Double = 0
                        If WirePolyline.VertexList.Count > 1 Then
                            rot = MiviTro.Geometry.Globals.GetAngle(WirePolyline.VertexList(WirePolyline.VertexList.Count - 2).AsgPoint, WirePolyline.VertexList(WirePolyline.VertexList.Count - 1).AsgPoint)
                            _arrow.Insert.Rotation = rot
                        End If

                        Dim step_out As Double = PlanUnits.ToDrawing(Document, 0.25)

                        _arrow.Text.InsertionPoint = WirePolyline.VertexList(WirePolyline.VertexList.Count - 2).AsgPoint.Direction(WirePolyline.VertexList(WirePolyline.VertexList.Count - 1).AsgPoint) * step_out + WirePolyline.VertexList.Last.AsgPoint
                        _arrow.Update()
                    End If

                    ' The start arrow goes on the first vertex, rotated along the first segment
                    ' reversed (from vertex 1 toward vertex 0), so it points outward. Its label is
                    ' pushed past the first vertex in that same direction.
                    If _UseArrowAtStart AndAlso WirePolyline.VertexList.Count > 0 Then
                        _arrowStart.Insert.InsertionPoint = WirePolyline.VertexList(0).AsgPoint
                        Dim rot As Double = 0
                        If WirePolyline.VertexList.Count > 1 Then
                            rot = MiviTro.Geometry.Globals.GetAngle(WirePolyline.VertexList(1).AsgPoint, WirePolyline.VertexList(0).AsgPoint)
                            _arrowStart.Insert.Rotation = rot
                        End If

                        Dim step_out As Double = PlanUnits.ToDrawing(Document, 0.25)

                        _arrowStart.Text.InsertionPoint = WirePolyline.VertexList(1).AsgPoint.Direction(WirePolyline.VertexList(0).AsgPoint) * step_out + WirePolyline.VertexList(0).AsgPoint
                        _arrowStart.Update()
                    End If

                    ' The label is refreshed last, after the insert and arrows have moved.
                    reset_text()
                End If
            End If
        End Sub

#End Region

#Region "Microsoft.Visualbasic.General"

        ''' <summary>
        ''' Copies wire-specific state from another WireLine, cloning the polyline, arrows and
        ''' string arrays into the source's document. The base call also receives the source's
        ''' document rather than thisdocument. Sources that are not WireLine only get the base
        ''' properties.
        ''' </summary>
        Public Overrides Sub MatchProperties(ByVal _from As vdPrimary, ByVal thisdocument As vdDocument)
            MyBase.MatchProperties(_from, _from.Document)
            Dim ws As WireLine = TryCast(_from, WireLine)
            If Not ws Is Nothing Then
                WirePolyline = ws.WirePolyline.Clone(_from.Document)
                _SymbolAtEnd = ws._SymbolAtEnd
                _UseArrowAtEnd = ws._UseArrowAtEnd
                _UseArrowAtStart = ws._UseArrowAtStart
                _StartLength = ws._StartLength
                _StartDirection = ws._StartDirection
                _EndLength = ws._EndLength
                _EndDirection = ws._EndDirection
                _ExtraLength = ws._ExtraLength
                _ExtraLengthStart = ws._ExtraLengthStart
                _arrow = ws._arrow.Clone(_from.Document)
                _arrowStart = ws._arrowStart.Clone(_from.Document)
                _ExcludeFromMeasurement = ws._ExcludeFromMeasurement

                If Not ws._GroupedCircuits Is Nothing Then
                    _GroupedCircuits = ws._GroupedCircuits.Clone
                End If

                If Not ws._wireCodes Is Nothing Then
                    _wireCodes = ws._wireCodes.Clone
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns the base parts plus a polyline clone, added only when the polyline has a layer,
        ''' plus the exploded parts of each active arrow. Hidden arrows are left out.
        ''' </summary>
        Public Overrides Function Explode() As vdEntities
            Dim coll As vdEntities = MyBase.Explode()
            If Not WirePolyline.Layer Is Nothing Then
                Dim v As vdPolyline = WirePolyline.Clone(Document)
                coll.Add(v)
            End If

            If _UseArrowAtEnd AndAlso Not _arrow Is Nothing Then
                For Each v As vdFigure In _arrow.Explode
                    coll.Add(v)
                Next
            End If

            If _UseArrowAtStart AndAlso Not _arrowStart Is Nothing Then
                For Each v As vdFigure In _arrowStart.Explode
                    coll.Add(v)
                Next
            End If

            Return coll
        End Function

        ''' <summary>
        ''' Each fill reapplies the wire's layer, pen colour, line type and weight to the polyline,
        ''' so edits to those wire properties show on the path. The arrows only receive the layer
        ''' and are added only while active.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            MyBase.FillShapeEntities(entities)

            WirePolyline.SetUnRegisterDocument(Document)
            WirePolyline.Layer = Layer
            WirePolyline.PenColor = PenColor
            WirePolyline.LineType = LineType
            WirePolyline.LineWeight = LineWeight
            entities.AddItem(WirePolyline)

            If _UseArrowAtEnd AndAlso Not _arrow Is Nothing Then
                _arrow.SetUnRegisterDocument(Document)
                _arrow.Layer = Layer
                entities.AddItem(_arrow)
            End If

            If _UseArrowAtStart AndAlso Not _arrowStart Is Nothing Then
                _arrowStart.SetUnRegisterDocument(Document)
                _arrowStart.Layer = Layer
                entities.AddItem(_arrowStart)
            End If


        End Sub

        ''' <summary>
        ''' Sends document registration and defaults on to the polyline and both arrows, skipping
        ''' any that are Nothing.
        ''' </summary>
        Protected Overrides Sub OnDocumentDefaults()
            MyBase.OnDocumentDefaults()

            If Not WirePolyline Is Nothing Then
                WirePolyline.SetUnRegisterDocument(Document)
                WirePolyline.setDocumentDefaults()
            End If

            If Not _arrow Is Nothing Then
                _arrow.SetUnRegisterDocument(Document)
                _arrow.setDocumentDefaults()
            End If

            If Not _arrowStart Is Nothing Then
                _arrowStart.SetUnRegisterDocument(Document)
                _arrowStart.setDocumentDefaults()
            End If

        End Sub

        ''' <summary>
        ''' Returns no grips when there is no layer or the layer is locked or frozen. Otherwise the
        ''' text's upper-left corner comes first, only while the text is visible, followed by the
        ''' polyline's grips, all transformed by ECSMatrix. MoveGripPointsAt depends on this order.
        ''' </summary>
        Public Overrides Function GetGripPoints() As gPoints
            Dim pnts As New gPoints

            If Layer Is Nothing Then Return pnts
            If Layer.Lock Or Layer.Frozen Then Return pnts

            ' Any nonzero Z is flattened to 0 on the insert, text and polyline with undo disabled,
            ' so the flattening is not recorded as a user edit.
            If BoundingBox.ZMin <> 0 OrElse BoundingBox.ZMax <> 0 Then

                Document.UndoHistory.PushEnable(False)
                If Not _Insert Is Nothing Then
                    _Insert.InsertionPoint.z = 0
                    _Insert.Update()
                End If


                If Not _Text Is Nothing Then
                    _Text.InsertionPoint.z = 0
                    _Text.Update()
                End If

                fixPolylineZ()

                Document.UndoHistory.PopEnable()
            End If

            If TextVisibility = vdFigure.VisibilityEnum.Visible Then
                pnts.Add(_Text.BoundingBox.UpperLeft)
            End If

            pnts.AddRange(WirePolyline.GetGripPoints)

            ECSMatrix.Transform(pnts)
            Return pnts
        End Function

        ''' <summary>
        ''' Z movement is discarded. Selecting every grip moves the whole wire through Transformby.
        ''' Otherwise only the first selected index is handled, because both branches exit the loop,
        ''' and DirtyConnections is set afterwards so connections are rescanned lazily.
        ''' </summary>
        Public Overrides Sub MoveGripPointsAt(ByVal Indexes As MiviTro.Geometry.Int32Array, ByVal dx As Double, ByVal dy As Double, ByVal dz As Double)

            If Indexes Is Nothing OrElse Indexes.Count = 0 Then Return
            If dx = 0 And dy = 0 And dz = 0 Then Return
            dz = 0 : Dim mat As New Matrix
            mat.TranslateMatrix(dx, dy, dz)
            Dim pnts As gPoints = GetGripPoints()
            ECSMatrix.GetInvertion.Transform(pnts)

            If Indexes.Count = pnts.Count Then
                Transformby(mat)
            Else
                For Each i As Integer In Indexes
                    ' With visible text, grip 0 is the label corner, so moving it sets both
                    ' TextOffset and LabelInsertionPoint to the shifted point.
                    If i = 0 AndAlso TextVisibility = vdFigure.VisibilityEnum.Visible Then
                        Dim p As New gPoint(pnts(i))
                        p = ECSMatrix.Transform(p)
                        p += New gPoint(dx, dy, dz)
                        TextOffset = p

                        LabelInsertionPoint = p

                        ' The two label assignments above are grouped together by MakeGroup(2).
                        Document.UndoHistory.MakeGroup(2)

                        Exit For
                    Else
                        Dim p As New gPoint(pnts(i))
                        p = ECSMatrix.Transform(p)
                        p += New gPoint(dx, dy, dz)
                        Dim j As Integer = i
                        ' Removes the label grip from the index so it maps onto the polyline
                        ' grips.
                        If TextVisibility = vdFigure.VisibilityEnum.Visible Then j -= 1
                        Dim pl As Vertexes = WirePolyline.VertexList.Clone
                        ' Indices below the vertex count move that vertex to the new point. Higher
                        ' indices move two neighbouring vertices together. For example, with four
                        ' vertices, visible text and grip 6, j becomes 5, so j1 = 1 and j2 = 2,
                        ' and vertices 1 and 2 both shift by (dx, dy).
                        If j < pl.Count Then
                            pl(j) = New Vertex(p)
                        Else
                            Dim j1 As Integer = j - pl.Count, j2 As Integer = j1 + 1
                            pl(j1) = New Vertex(pl(j1).AsgPoint + New gPoint(dx, dy, dz))
                            pl(j2) = New Vertex(pl(j2).AsgPoint + New gPoint(dx, dy, dz))
                        End If

                        ' Going through PolylineVertexes records history and places the symbol and
                        ' arrows again.
                        PolylineVertexes = pl

                        If Not Group Is Nothing Then
                            StopUndo()
                            PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString, True, "")
                            RefreshCountsFrom()
                            StartUndo()
                        End If

                        Exit For
                    End If
                Next
            End If
            DirtyConnections = True

            Update()
        End Sub

        ''' <summary>
        ''' Guards SetStratEndSymbols against being entered again while a scan is already running.
        ''' </summary>
        Private _UnderSetStratEndSymbols As Boolean
        ''' <summary>
        ''' Requires at least two vertices. It finds the symbol under the first and the last vertex,
        ''' stores each result, which may be Nothing, in XProperties, registers this wire with every
        ''' symbol found, and clears DirtyConnections. Undo is disabled so these cache writes stay
        ''' out of history.
        ''' </summary>
        Public Sub SetStratEndSymbols()
            If Not Polyline Is Nothing AndAlso Polyline.VertexList.Count > 1 AndAlso _UnderSetStratEndSymbols = False Then
                _UnderSetStratEndSymbols = True
                Document.UndoHistory.PushEnable(False)

                XProperties("StartSymbol") = getSymbolFromPoint(Polyline.VertexList(0).AsgPoint)
                If Not XProperties("StartSymbol") Is Nothing Then XProperties("StartSymbol").AddConnectedWire(Me)

                XProperties("EndSymbol") = getSymbolFromPoint(Polyline.VertexList.Last.AsgPoint)
                If Not XProperties("EndSymbol") Is Nothing Then XProperties("EndSymbol").AddConnectedWire(Me)

                DirtyConnections = False
                _UnderSetStratEndSymbols = False
                Document.UndoHistory.PopEnable()
            End If
        End Sub

        ''' <summary>
        ''' The flag lives in XProperties next to the cached symbols. Transformby and
        ''' MoveGripPointsAt set it, and a successful scan clears it.
        ''' </summary>
        <Browsable(False)>
        Public Overloads Property DirtyConnections() As Boolean
            Get
                Return XProperties("DirtyConnections")
            End Get
            Set(ByVal Value As Boolean)
                XProperties("DirtyConnections") = Value
            End Set
        End Property

        ''' <summary>
        ''' Scans the model entities in order and returns the first match, or Nothing. A match must
        ''' not be deleted, must sit on a layer that is not frozen, must be a GeneralSymbol but not
        ''' a WireLine, and must have a block and accept connections. Its insert's bounding box is
        ''' grown by 0.005 plan units (as drawing units) on each side in X and Y, so a point just
        ''' outside the drawn box still connects.
        ''' </summary>
        Function getSymbolFromPoint(ByVal p As gPoint) As GeneralSymbol
            For Each e As vdFigure In Document.Model.Entities
                If e.Deleted = False AndAlso e.Layer.Frozen = False Then
                    If TypeOf e Is GeneralSymbol AndAlso Not TypeOf e Is WireLine Then
                        Dim g As GeneralSymbol = e
                        If Not g.Insert.Block Is Nothing Then
                            If g.AcceptConnections Then
                                Dim b As New MiviTro.Geometry.Box(g.Insert.BoundingBox)
                                Dim f As Double = PlanUnits.ToDrawing(Document, 0.005)
                                Dim mi As gPoint = b.Min - New gPoint(f, f), ma As gPoint = b.Max + New gPoint(f, f)
                                b.AddPoint(mi)
                                b.AddPoint(ma)


                                If b.PointInBox(p) Then
                                    Return g
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' The layer is sent on to the polyline and both arrows, so all parts render and freeze
        ''' together.
        ''' </summary>
        Public Overrides Property Layer() As vdLayer
            Get
                Return MyBase.Layer
            End Get
            Set(ByVal Value As vdLayer)
                MyBase.Layer = Value
                If Not WirePolyline Is Nothing Then WirePolyline.Layer = Value
                If Not _arrow Is Nothing Then _arrow.Layer = Value
                If Not _arrowStart Is Nothing Then _arrowStart.Layer = Value
            End Set
        End Property

#End Region

#Region "Properties"

        ''' <summary>
        ''' Optional wire codes. The copy constructor and MatchProperties clone them, and they are
        ''' serialized under "_wireCodes".
        ''' </summary>
        Dim _wireCodes As StringArray

        <Obfuscation(Feature:="renaming")>
        <Browsable(False)>
        Public Property WireCodes() As StringArray
            Get
                Return _wireCodes
            End Get
            Set(ByVal Value As StringArray)
                AddHistory("WireCodes", Value)

                _wireCodes = Value
            End Set
        End Property

#End Region

#Region "Serialization"
        ''' <summary>
        ''' The base fields are written first. Each name here must match a branch in DeSerialize,
        ''' and the polyline is stored under "_pl".
        ''' </summary>
        Public Overrides Sub Serialize(ByVal serializer As Serializer)
            MyBase.Serialize(serializer)
            serializer.Serialize(_SymbolAtEnd, "_SymbolAtEnd")
            serializer.Serialize(WirePolyline, "_pl")
            serializer.Serialize(_UseArrowAtEnd, "_UseArrowAtEnd")
            serializer.Serialize(_UseArrowAtStart, "_UseArrowAtStart")
            serializer.Serialize(_arrow, "_arrow")
            serializer.Serialize(_arrowStart, "_arrowStart")
            serializer.Serialize(_StartLength, "_StartLength")
            serializer.Serialize(_StartDirection, "_StartDirection")
            serializer.Serialize(_EndLength, "_EndLength")
            serializer.Serialize(_EndDirection, "_EndDirection")
            serializer.Serialize(_ExtraLength, "_ExtraLength")
            serializer.Serialize(_ExtraLengthStart, "_ExtraLengthStart")
            serializer.Serialize(_ExcludeFromMeasurement, "_ExcludeFromMeasurement")
            serializer.Serialize(_wireCodes, "_wireCodes")
            serializer.Serialize(_GroupedCircuits, "_GroupedCircuits")
        End Sub

        ''' <summary>
        ''' The base gets the first chance at each field. True means the name was consumed, and
        ''' False leaves unknown names to the caller. Values go straight into fields, bypassing the
        ''' setters, so no history, group dirtying or placement happens while loading.
        ''' </summary>
        Public Overrides Function DeSerialize(ByVal deserializer As DeSerializer, ByVal fieldname As String, ByVal value As Object) As Boolean
            If MyBase.DeSerialize(deserializer, fieldname, value) Then
                Return True
            End If

            If fieldname = "_SymbolAtEnd" Then
                _SymbolAtEnd = value
            ElseIf fieldname = "_pl" Then
                WirePolyline = value
            ElseIf fieldname = "_UseArrowAtEnd" Then
                _UseArrowAtEnd = value
            ElseIf fieldname = "_UseArrowAtStart" Then
                _UseArrowAtStart = value
            ElseIf fieldname = "_arrow" Then
                _arrow = value
            ElseIf fieldname = "_arrowStart" Then
                _arrowStart = value
            ElseIf fieldname = "_StartLength" Then
                _StartLength = value
            ElseIf fieldname = "_StartDirection" Then
                _StartDirection = value
            ElseIf fieldname = "_EndLength" Then
                _EndLength = value
            ElseIf fieldname = "_EndDirection" Then
                _EndDirection = value
            ElseIf fieldname = "_ExtraLength" Then
                _ExtraLength = value
            ElseIf fieldname = "_ExtraLengthStart" Then
                _ExtraLengthStart = value
            ElseIf fieldname = "_ExcludeFromMeasurement" Then
                _ExcludeFromMeasurement = value
            ElseIf fieldname = "_GroupedCircuits" Then
                _GroupedCircuits = value
            ElseIf fieldname = "_wireCodes" Then
                _wireCodes = value
            Else
                Return False
            End If

            Return True
        End Function
#End Region

#Region "Length"

        ''' <summary>
        ''' Returns metres rounded to two decimals, or 0 when the wire is excluded. For example, a
        ''' 12.341 m polyline with start 1.2, end 0.8 and an active end arrow extra of 0.5 gives
        ''' 14.841, which rounds to 14.84. Vertical runs come from StartLength and EndLength, which
        ''' is why the polyline is flattened first.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Wiring measurements")>
        <DefaultValue("")>
        <Description("The wire length in meters")>
        <DisplayName("Length(m)")>
        Public ReadOnly Property Length() As Double
            Get
                If ExcludeFromMeasurement Then Return 0

                fixPolylineZ()

                Return Math.Round(PlanUnits.ToMetres(Document, Polyline.Length) + StartLength + EndLength + ExtraLength + ExtraLengthStart, 2)
            End Get
        End Property

        ''' <summary>
        ''' Zeroes Z on every vertex when the polyline's bounding box has any nonzero Z, with undo
        ''' disabled so the flattening is not recorded. Length and GetGripPoints call it before
        ''' measuring or gripping.
        ''' </summary>
        Sub fixPolylineZ()
            If Not Polyline Is Nothing AndAlso (Polyline.BoundingBox.ZMin <> 0 OrElse Polyline.BoundingBox.ZMax <> 0) Then
                Document.UndoHistory.PushEnable(False)

                For Each v As Vertex In Polyline.VertexList
                    v.z = 0
                Next

                Polyline.Update()
                Document.UndoHistory.PopEnable()
            End If
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Wires carry no label prefix. The getter is fixed at an empty string and the setter
        ''' discards its value.
        ''' </summary>
        <Obfuscation(Feature:="renaming")>
        <Browsable(False), Category("Label")>
        <DefaultValue("")>
        <Description("Set the symbol label")>
        <DisplayName("Label prefix")>
        Public Overrides Property PrefixString() As String
            Get
                Return ""
            End Get
            Set(ByVal Value As String)
            End Set
        End Property


#End Region

        ''' <summary>
        ''' Vertical direction of the extra start and end runs. It is derived from the elevation
        ''' comparison whenever a symbol is cached at that end.
        ''' </summary>
        Public Enum EnumWireDirection
            Up
            Down
        End Enum

    End Class
End Namespace
