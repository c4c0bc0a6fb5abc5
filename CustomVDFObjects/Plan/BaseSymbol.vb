' Defines the abstract base for plan symbols drawn as one vdShape built from two child figures: a
' block insert (_Insert) and a multiline label (_Text). A symbol joins a circuit group (vdGroup)
' that is looked up by _NodeName in the document's Groups. That group's XProperties supply the Way
' and Feeder label parts and cache the wire length and installation-point totals, with an IsDirty
' flag guarding the cache. refreshText builds the label string in the order LabelStyle picks, and
' getInsertPointForText places it whenever no user offset is set. Changes to membership or
' installation points mark the group dirty and raise RefreshCounts, and get_refresh_measures
' recomputes the totals lazily on the next read. Draw and Serialize toggle a flag bit on both
' children around file writes.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports MiviTro.Professional.Actions
Imports CustomVDFObjects.Plan
Imports CustomVDFObjects.Plan.WorkSpaceFunctions
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports System.Reflection
Imports MiviTro.Professional.ActionLayer
Imports MiviTro.Render
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Serialize
Imports MiviTro.Geometry

Namespace Plan
   Public MustInherit Class BaseSymbol
        Inherits vdShape
        ''' <summary>
        ''' Block name that, together with "VDDIM_DEFAULT", makes IsArrowSymbol true for a
        ''' GeneralSymbol. Arrow symbols neither push their prefix to the group in PrefixString nor
        ''' join a group in OnOwnerChanged.
        ''' </summary>
        Public Shared ArrowBlockName As String = "EOM_ARROW_CAD_PLAN"

        ''' <summary>
        ''' Values of a block's "Category" XProperty that IsFinalCircuitOrDB accepts as distribution
        ''' boards. Array Contains matches them exactly and case-sensitively.
        ''' </summary>
        Public Shared DistributionCategories() As String = {"Distribution"}

        ''' <summary>
        ''' Block categories treated as final circuits. IsFinalCircuitOrDB accepts them, and
        ''' get_refresh_measures adds a GeneralSymbol's InstallationPoints to the group count only
        ''' when its block category is in this list.
        ''' </summary>
        Public Shared FinalCircuitCategories() As String = {"Sockets", "Lights", "Other Final Circuits", "Fire Alarm", "Security", "Audio and Video"}

        Public Shared DoNotAcceptConnectionsCategories() As String = {"Architecture"}

        Public Enum EnumXPropertiesSymbol
            ExtraLength = 1
        End Enum

        ''' <summary>
        ''' Each member names the order in which refreshText joins the prefix, way and feeder parts
        ''' with "/". The Description text gives the readable form. For example, W_F_P with way "3",
        ''' feeder "DB1" and prefix "L" yields "3/DB1/L". A field that is never assigned keeps value
        ''' 0, which is F_W_P.
        ''' </summary>
        Public Enum EnumLabelStyle
            <Description("Feeder/Way/Prefix")>
            F_W_P = 0

            <Description("Feeder/Prefix/Way")>
            F_P_W = 1

            <Description("Prefix/Way/Feeder")>
            P_W_F = 2

            <Description("Prefix/Feeder/Way")>
            P_F_W = 3

            <Description("Way/Feeder/Prefix")>
            W_F_P = 4

            <Description("Way/Prefix/Feeder")>
            W_P_F = 5

        End Enum

        ''' <summary>
        ''' Cache for the group resolved from _NodeName. Only the Group property and OnOwnerChanged
        ''' write it, and Group re-resolves it when the cached group's name no longer equals
        ''' _NodeName.
        ''' </summary>
        Private _g As vdGroup = Nothing
        ''' <summary>
        ''' Name of the circuit group the symbol belongs to; Nothing means no group. Assigning the
        ''' field directly skips the undo history that the NodeName setter records.
        ''' </summary>
        Public _NodeName As String

        ''' <summary>
        ''' Backing flags for the printing properties. They are stored, serialized and copied by
        ''' MatchProperties, but nothing in this class reads them for drawing.
        ''' </summary>
        Public _Printable As Boolean = True

        Public _PrintSymbolColor As Boolean = False
        Public _PrintSymbolLineWeight As Boolean = False

        ''' <summary>
        ''' Label part switches read by refreshText. By default the prefix and note are shown, and
        ''' the way and feeder are hidden.
        ''' </summary>
        Public _ShowWay As Boolean = False
        Public _ShowFeeder As Boolean = False
        Public _ShowNote As Boolean = True
        Public _ShowCircuitPrefix As Boolean = True

        Public _LabelStyle As EnumLabelStyle
        Public _LabelGeneral As String
        ''' <summary>
        ''' Elevation value, stored and serialized as given with no unit conversion.
        ''' </summary>
        Public _Elevation As Double = 0.0
        ''' <summary>
        ''' Per-symbol installation points. get_refresh_measures sums them into the group's
        ''' FinalCircuits for final-circuit categories only.
        ''' </summary>
        Public _InstallationPoints As Integer = 0

        ''' <summary>
        ''' The first eight members each select a branch of getInsertPointForText. User marks a
        ''' label placed by hand; the TextPossition getter reports it whenever _TextOffset has a
        ''' non-zero x or y.
        ''' </summary>
        Public Enum TextPossitionEnum
            Top = 0
            Bottom = 1
            Left = 2
            Right = 3
            TopLeft = 4
            TopRight = 5
            LowerLeft = 6
            LowerRight = 7
            User = 8
        End Enum
        ''' <summary>
        ''' The two child figures that FillShapeEntities hands to the base shape for drawing. Most
        ''' members below dereference them without a null check, so a symbol is expected to hold
        ''' both.
        ''' </summary>
        Public _Insert As vdInsert
        Public _Text As vdMText
        ''' <summary>
        ''' An offset of x = 0 and y = 0 means automatic label placement. Any non-zero x or y means
        ''' the user placed the label, and reset_text then leaves it where it is.
        ''' </summary>
        Public _TextOffset As gPoint
        Public _TextPossition As TextPossitionEnum

        ''' <summary>
        ''' Flattens a symbol onto the z = 0 plane. A WireLine fixes its polyline first. Then, if
        ''' the bounding box has any z extent, the insert and text insertion points are set to z = 0
        ''' and updated. Undo recording is switched off around that correction so it does not become
        ''' an undo step, and PushEnable(False) must stay paired with PopEnable.
        ''' </summary>
        Public Shared Sub FixZ(b As BaseSymbol)
            If TypeOf b Is WireLine Then
                CType(b, WireLine).fixPolylineZ()
            End If

            If b.BoundingBox.ZMax <> 0.0 OrElse b.BoundingBox.ZMin <> 0.0 Then
                b.Document.UndoHistory.PushEnable(False)
                If (Not b.Insert Is Nothing) Then
                    b.Insert.InsertionPoint.z = 0.0
                    b.Insert.Update()
                End If
                If (Not b.Text Is Nothing) Then
                    b.Text.InsertionPoint.z = 0.0
                    b.Text.Update()
                End If
                b.Document.UndoHistory.PopEnable()
            End If

        End Sub

        ''' <summary>
        ''' Hides the base Scales from the property grid. Reads always return (1, 1, 1) and writes
        ''' are ignored, so real sizing goes through ScaleX and ScaleY on the insert.
        ''' </summary>
        <Browsable(False)>
        Public Shadows Property Scales As Vector
            Set(ByVal value As Vector)

            End Set
            Get
                Return New Vector(1, 1, 1)
            End Get
        End Property

        ''' <summary>
        ''' Re-exposes the base pen colour in the property grid. Values pass straight through, and
        ''' FillShapeEntities later copies this colour onto both children.
        ''' </summary>
        <Browsable(True)>
        Public Shadows Property PenColor As MiviTro.Professional.vdObjects.vdColor

            Get
                Return MyBase.PenColor
            End Get
            Set(ByVal value As MiviTro.Professional.vdObjects.vdColor)
                MyBase.PenColor = value
            End Set
        End Property

        ''' <summary>
        ''' This and the following shadowed pen properties only hide the base members from the
        ''' property grid; reads and writes pass through unchanged.
        ''' </summary>
        <Browsable(False)>
        Public Shadows Property LineType As MiviTro.Professional.vdPrimaries.vdLineType
            Get
                Return MyBase.LineType
            End Get
            Set(ByVal value As MiviTro.Professional.vdPrimaries.vdLineType)
                MyBase.LineType = value
            End Set
        End Property

        <Browsable(False)>
        Public Shadows Property LineWeight As MiviTro.Professional.Constants.VdConstLineWeight
            Get
                Return MyBase.LineWeight
            End Get
            Set(ByVal value As MiviTro.Professional.Constants.VdConstLineWeight)
                MyBase.LineWeight = value
            End Set
        End Property

        <Browsable(False)>
        Public Shadows Property LineTypeScale As Double
            Get
                Return MyBase.LineTypeScale
            End Get
            Set(ByVal value As Double)
                MyBase.LineTypeScale = value
            End Set
        End Property

        <Browsable(False)>
        Public Shadows Property PenWidth As Double
            Get
                Return MyBase.PenWidth
            End Get
            Set(ByVal value As Double)
                MyBase.PenWidth = value
            End Set
        End Property


        ''' <summary>
        ''' Gap between the symbol box and its label. getInsertPointForText overwrites it with half
        ''' the label height each time, so the initial 0.25 only holds until the first placement.
        ''' </summary>
        Private _txt_breath As Double = 0.25
        ''' <summary>
        ''' Moves the label back to its automatic position, but only when a label exists and no user
        ''' offset is set, so a hand-placed label keeps its spot. It is called after anything that
        ''' may resize the label or change its position mode.
        ''' </summary>
        Public Sub reset_text()
            If Not _Text Is Nothing AndAlso _TextOffset.x = 0.0 AndAlso _TextOffset.y = 0.0 Then
                _Text.InsertionPoint = getInsertPointForText()
            End If

        End Sub

        ''' <summary>
        ''' Resolves the group lazily by name from the document's Groups and caches it in _g. It
        ''' searches again when the cached group's name differs from _NodeName, for example after
        ''' NodeName was changed. It returns Nothing without a document or a name, and also when
        ''' FindName finds no group of that name.
        ''' </summary>
        <Browsable(False)>
        Public ReadOnly Property Group As vdGroup
            Get
                If Me.Document Is Nothing Then
                    Return Nothing
                End If

                If Not _NodeName Is Nothing Then
                    If _g Is Nothing Then
                        _g = Me.Document.Groups.FindName(Me._NodeName)
                    Else
                        If _g.Name <> _NodeName Then
                            _g = Me.Document.Groups.FindName(Me._NodeName)
                        End If
                    End If
                Else
                    _g = Nothing
                End If

                Return _g

            End Get
        End Property

        ''' <summary>
        ''' The setter records history and changes only the name; group membership is not touched
        ''' here. The next Group read re-resolves the cached group from the new name.
        ''' </summary>
        <Browsable(False)>
        Public Property NodeName As String
            Get
                Return _NodeName
            End Get
            Set(ByVal value As String)
                MyBase.AddHistory("NodeName", value)
                _NodeName = value
            End Set
        End Property

        <Obfuscation(Feature:="renaming"),
        Browsable(False)>
        Public ReadOnly Property IsAllowSnapToWall() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Converts the label's rotation from radians to degrees rounded to 2 decimals; the setter
        ''' converts back. For example, 90 is stored as PI/2 and reads back as 90. Without a label
        ''' the getter returns 0 and the setter only records history.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("Group"),
        Browsable(False),
        DisplayName("Label rotation"),
        Description("True if the symbol is assigned to a circuit"), DefaultValue("")>
        Public Property TxtRotation() As Double
            Get
                If Not Text Is Nothing Then
                    Return Math.Round(Text.Rotation * 180 / Math.PI, 2)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                MyBase.AddHistory("TxtRotation", value)
                If Not Text Is Nothing Then
                    Text.Rotation = Math.PI * value / 180
                End If
            End Set
        End Property


        ''' <summary>
        ''' True only when a non-empty name resolves to a group that also contains this symbol as an
        ''' item; naming a group is not enough. get_refresh_measures uses this to skip stale
        ''' members.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("Group"),
        Browsable(False),
        DisplayName("Symbol circuit assigned"),
        Description("True if the symbol is assigned to a circuit"), DefaultValue("")>
        Public ReadOnly Property IsGroupAssigned() As Boolean
            Get
                If NodeName IsNot Nothing AndAlso NodeName.Length > 0 AndAlso Group IsNot Nothing AndAlso Group.FindItem(Me) Then
                    Return True
                End If

                Return False

            End Get
        End Property

        ''' <summary>
        ''' Same degree-to-radian conversion as TxtRotation, applied to the insert. It acts only
        ''' when the insert has a block.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("Symbol"),
        Browsable(False),
        DisplayName("Symbol rotation"),
        Description("Set the symbol rotation in degrees"), DefaultValue("")>
        Public Property SymbolRotation() As Double
            Get
                If Not Insert Is Nothing AndAlso Not Insert.Block Is Nothing Then
                    Return Math.Round(Insert.Rotation * 180 / Math.PI, 2)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                MyBase.AddHistory("SymbolRotation", value)
                If Not Insert Is Nothing AndAlso Not Insert.Block Is Nothing Then
                    Insert.Rotation = Math.PI * value / 180
                End If
            End Set
        End Property

        ''' <summary>
        ''' The getter reports the absolute X scale in plan units, so a mirrored symbol still shows
        ''' a positive scale. The setter keeps each axis's sign: with ScaleX at -2 and a new value
        ''' of 3, ScaleX becomes -3 and a positive ScaleY becomes 3. MakeGroup(2) then merges the
        ''' two history entries from the ScaleX and ScaleY setters into one undo step.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("Symbol"),
        Browsable(False),
        DisplayName("Scale"),
        Description("Set the scale X and Y of the symbol"), DefaultValue("")>
        Public Property ScaleAll() As Double
            Get
                If Not Insert Is Nothing AndAlso Not Insert.Block Is Nothing Then
                    Return Math.Round(Math.Abs(Insert.Xscale) / PlanUnits.Factor(Me.Document), 2)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                If Not Insert Is Nothing AndAlso Not Insert.Block Is Nothing Then
                    ScaleX = If(ScaleX < 0, -1 * value, value)
                    ScaleY = If(ScaleY < 0, -1 * value, value)
                    Me.Document.UndoHistory.MakeGroup(2)
                End If
            End Set
        End Property


        ''' <summary>
        ''' The insert's Xscale is stored in drawing units; this property divides it by
        ''' PlanUnits.Factor for the document and rounds to 2 decimals. For example, a factor of
        ''' 1000 with Xscale 2000 reads 2, and setting 2 writes 2000 back.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("Symbol"),
        Browsable(False),
        DisplayName("ScaleX"),
        Description("Set the scaleX of the symbol"), DefaultValue("")>
        Public Property ScaleX() As Double
            Get
                If Not Insert Is Nothing AndAlso Not Insert.Block Is Nothing Then
                    Return Math.Round(Insert.Xscale / PlanUnits.Factor(Me.Document), 2)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                If Not Insert Is Nothing AndAlso Not Insert.Block Is Nothing Then
                    AddHistory("ScaleX", value)
                    Insert.Xscale = value * PlanUnits.Factor(Me.Document)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as ScaleX, applied to the insert's Yscale.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("Symbol"),
        Browsable(False),
        DisplayName("ScaleY"),
        Description("Set the scaleX of the symbol"), DefaultValue("")>
        Public Property ScaleY() As Double
            Get
                If Not Insert Is Nothing AndAlso Not Insert.Block Is Nothing Then
                    Return Math.Round(Insert.Yscale / PlanUnits.Factor(Me.Document), 2)
                End If
                Return 0
            End Get
            Set(ByVal value As Double)
                If Not Insert Is Nothing AndAlso Not Insert.Block Is Nothing Then
                    AddHistory("ScaleY", value)
                    Insert.Yscale = value * PlanUnits.Factor(Me.Document)
                End If
            End Set
        End Property


        <Obfuscation(Feature:="renaming"),
        Category("Printing"),
        Browsable(False),
        DisplayName("Print"),
        Description("Choose if this symbol will be printed or not"), DefaultValue("")>
        Public Property Printable As Boolean
            Get
                Return _Printable
            End Get
            Set(ByVal value As Boolean)
                MyBase.AddHistory("Printable", value)
                _Printable = value
            End Set
        End Property

        <Obfuscation(Feature:="renaming"),
        Category("Symbol"),
        Browsable(False),
        DisplayName("Print symbol color"),
        Description("Print symbol color"), DefaultValue("")>
        Public Overridable Property PrintSymbolColor As Boolean
            Get
                Return _PrintSymbolColor
            End Get
            Set(ByVal value As Boolean)
                MyBase.AddHistory("PrintSymbolColor", value)
                _PrintSymbolColor = value
            End Set
        End Property

        <Obfuscation(Feature:="renaming"),
        Category("Symbol"),
        Browsable(False),
        DisplayName("Print symbol line weight"),
        Description("Print symbol line weight"), DefaultValue("")>
        Public Overridable Property PrintSymbolLineWeight As Boolean
            Get
                Return _PrintSymbolLineWeight
            End Get
            Set(ByVal value As Boolean)
                MyBase.AddHistory("PrintSymbolLineWeight", value)
                _PrintSymbolLineWeight = value
            End Set
        End Property

        ''' <summary>
        ''' This and the other label switches below rebuild the label text at once through
        ''' refreshText, so the drawing follows the property grid.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("Label"),
        Browsable(False),
        DisplayName("Label show way"),
        Description("Choose to show way on label"), DefaultValue("")>
        Public Overridable Property ShowWay As Boolean
            Get
                Return _ShowWay
            End Get
            Set(ByVal value As Boolean)
                MyBase.AddHistory("ShowWay", value)
                _ShowWay = value
                refreshText()
            End Set
        End Property

        <Obfuscation(Feature:="renaming"),
        Category("Label"),
        Browsable(False),
        DisplayName("Label show feeder"),
        Description("Choose to show feeder on label"), DefaultValue("")>
        Public Overridable Property ShowFeeder As Boolean
            Get
                Return _ShowFeeder
            End Get
            Set(ByVal value As Boolean)
                MyBase.AddHistory("ShowFeeder", value)
                _ShowFeeder = value
                refreshText()
            End Set
        End Property


        <Obfuscation(Feature:="renaming"),
        Category("Label"),
        Browsable(False),
        DisplayName("Label show notes"),
        Description("Choose to show notes on label"), DefaultValue("")>
        Public Overridable Property ShowNote As Boolean
            Get
                Return _ShowNote
            End Get
            Set(ByVal value As Boolean)
                MyBase.AddHistory("ShowNote", value)
                _ShowNote = value
                refreshText()
            End Set
        End Property


        <Obfuscation(Feature:="renaming"),
        Category("Label"),
        Browsable(False),
        DisplayName("Label show prefix"),
        Description("Choose to show circuit prefix on label"), DefaultValue("")>
        Public Overridable Property ShowCircuitPrefix As Boolean
            Get
                Return _ShowCircuitPrefix
            End Get
            Set(ByVal value As Boolean)
                MyBase.AddHistory("ShowCircuitPrefix", value)
                _ShowCircuitPrefix = value
                refreshText()
            End Set
        End Property

        ''' <summary>
        ''' Changing the style reorders the label parts immediately through refreshText.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("Label"),
        Browsable(False),
        DisplayName("Style"),
        Description("Set how the label of the symbol will be presented"), DefaultValue("")>
        Public Property LabelStyle As EnumLabelStyle
            Get
                Return _LabelStyle
            End Get
            Set(ByVal value As EnumLabelStyle)
                MyBase.AddHistory("LabelStyle", value)
                _LabelStyle = value
                refreshText()
            End Set
        End Property

        ''' <summary>
        ''' The note appears on its own line after the prefix, way and feeder parts. reset_text runs
        ''' after the rebuild because the added or removed line changes the label's size, which the
        ''' automatic placement depends on.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("General"),
        Browsable(False),
        DisplayName("Label"),
        Description("Set the symbol label"), DefaultValue("")>
        Public Overridable Property LabelGeneral As String
            Get
                Return _LabelGeneral
            End Get
            Set(ByVal value As String)
                MyBase.AddHistory("LabelGeneral", value)
                _LabelGeneral = value
                refreshText()
                reset_text()
            End Set
        End Property

        <Obfuscation(Feature:="renaming"),
        Category("Space properties"),
        Browsable(False),
        DisplayName("Elevation(m)"),
        Description("Set the elevation in meters starting from the floor level"), DefaultValue("")>
        Public Property Elevation As Double
            Get
                Return _Elevation
            End Get
            Set(ByVal value As Double)
                MyBase.AddHistory("Elevation", value)
                _Elevation = value
            End Set
        End Property

        ''' <summary>
        ''' When the symbol is grouped, the setter marks the group's cached measurements dirty so
        ''' the next TotalLength or FinalCircuits read recounts them, then raises RefreshCounts. The
        ''' XProperty write is made with undo off, so only the value change itself is undoable.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("Symbol measurements"),
        Browsable(False),
        DisplayName("Installation points"),
        Description("Apply only to final circuit symbols"), DefaultValue("")>
        Public Property InstallationPoints As Integer
            Get
                Return _InstallationPoints
            End Get
            Set(ByVal value As Integer)
                MyBase.AddHistory("InstallationPoints", value)
                _InstallationPoints = value
                If Not Group Is Nothing Then
                    StopUndo()
                    PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString(), True, "")
                    RaiseRefreshCounts()
                    StartUndo()
                End If
            End Set
        End Property

        ''' <summary>
        ''' The getter reports User whenever an offset is set, whatever value is stored. Setting
        ''' User captures the label's current x and y as the offset, so a label must exist first.
        ''' Any other value resets the label rotation, sets its justification, clears the offset,
        ''' and lets reset_text compute the new spot.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("Label"),
        Browsable(False),
        DisplayName("Label position"),
        Description("Set the label position"), DefaultValue("")>
        Public Property TextPossition As TextPossitionEnum
            Get
                If _TextOffset.x = 0.0 AndAlso _TextOffset.y = 0.0 Then
                    Return _TextPossition
                Else
                    Return TextPossitionEnum.User
                End If
            End Get
            Set(ByVal value As TextPossitionEnum)
                AddHistory("TextPossition", value)
                _TextPossition = value
                If (_TextPossition = TextPossitionEnum.User) Then
                    _TextOffset.x = _Text.InsertionPoint.x
                    _TextOffset.y = _Text.InsertionPoint.y
                Else
                    If Not _Text Is Nothing Then
                        _Text.Rotation = 0
                        ' Top and Bottom anchor the label at bottom-center, so the box midpoint x
                        ' that getInsertPointForText returns centres it. Side and corner positions
                        ' anchor it at middle-left.
                        If (value = TextPossitionEnum.Top Or value = TextPossitionEnum.Bottom) Then
                            If _Text.VerJustify <> MiviTro.Professional.Constants.VdConstVerJust.VdTextVerBottom Then
                                _Text.VerJustify = MiviTro.Professional.Constants.VdConstVerJust.VdTextVerBottom
                            End If
                            If _Text.HorJustify <> MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter Then
                                _Text.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter
                                ' Update runs only when the horizontal justification actually
                                ' changed; a change in vertical justification alone is picked up
                                ' later by reset_text and refreshText.
                                _Text.Update()
                            End If
                        Else
                            If _Text.VerJustify <> MiviTro.Professional.Constants.VdConstVerJust.VdTextVerCen Then
                                _Text.VerJustify = MiviTro.Professional.Constants.VdConstVerJust.VdTextVerCen
                            End If
                            If _Text.HorJustify <> MiviTro.Professional.Constants.VdConstHorJust.VdTextHorLeft Then
                                _Text.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorLeft
                                _Text.Update()
                            End If
                        End If

                        ' Clearing the offset makes the getter report the chosen position again
                        ' and allows the reset_text call below to move the label.
                        _TextOffset.x = 0.0
                        _TextOffset.y = 0.0

                    End If
                End If

                reset_text()

            End Set
        End Property

        ''' <summary>
        ''' Assigning a whole new insert is recorded in history, which Transformby relies on to make
        ''' moves undoable.
        ''' </summary>
        <Browsable(False)>
        Public Property Insert As vdInsert
            Get
                Return _Insert
            End Get
            Set(ByVal value As vdInsert)
                MyBase.AddHistory("Insert", value)
                _Insert = value
            End Set
        End Property

        ''' <summary>
        ''' The children are updated before the base shape, so the shape's own update sees their
        ''' current geometry.
        ''' </summary>
        Public Overrides Sub Update()
            If Not _Insert Is Nothing Then
                _Insert.Update()
            End If

            If Not _Text Is Nothing Then
                _Text.Update()
            End If

            MyBase.Update()
        End Sub

        ''' <summary>
        ''' Re-enables undo recording by popping the state that StopUndo pushed. Calls must pair
        ''' with StopUndo first, and both do nothing without a document.
        ''' </summary>
        Public Sub StartUndo()

            If Not Me.Document Is Nothing Then
                Me.Document.UndoHistory.PopEnable()
            End If

        End Sub

        Public Sub StopUndo()

            If Not Me.Document Is Nothing Then
                Me.Document.UndoHistory.PushEnable(False)
            End If

        End Sub

        ''' <summary>
        ''' Wire lines always report Invisible. For other symbols, And binds tighter than OrElse, so
        ''' the stored visibility is returned when the prefix is non-empty and shown, or when way or
        ''' feeder is on, or when a note exists; otherwise Invisible. GetGripPoints offers the label
        ''' grip only when this reads Visible.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("Label"),
        Browsable(False),
        DisplayName("Label visibility"),
        Description("Choose if the symbol is visible or not"), DefaultValue("")>
        Public Property TextVisibility() As vdFigure.VisibilityEnum
            Get
                If TypeOf Me Is WireLine Then
                    Return vdFigure.VisibilityEnum.Invisible
                Else
                    If _Text.Label.Length > 0 AndAlso ShowCircuitPrefix OrElse ShowWay OrElse ShowFeeder OrElse (Not LabelGeneral Is Nothing AndAlso LabelGeneral.Length > 0) Then
                        Return _Text.visibility
                    Else
                        Return vdFigure.VisibilityEnum.Invisible
                    End If
                End If
            End Get
            Set(ByVal value As vdFigure.VisibilityEnum)
                MyBase.AddHistory("TextVisibility", value)
                _Text.visibility = value
                _Text.Update()
            End Set
        End Property


        ''' <summary>
        ''' These label size and justification properties write straight to _Text without calling
        ''' Update; the next Update of the symbol applies them.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("Label"),
        Browsable(False),
        DisplayName("Label height"),
        Description("Choose label height"), DefaultValue("")>
        Public Property TextHeight As Double
            Get
                Return _Text.Height
            End Get
            Set(ByVal value As Double)
                MyBase.AddHistory("TextHeight", value)
                _Text.Height = value
            End Set
        End Property

        <Obfuscation(Feature:="renaming"),
        Category("Label"),
        Browsable(False),
        DisplayName("Label box width"),
        Description("Choose label height"), DefaultValue("")>
        Public Property TextBoxWidth As Double
            Get
                Return _Text.BoxWidth
            End Get
            Set(ByVal value As Double)
                MyBase.AddHistory("TextBoxWidth", value)
                _Text.BoxWidth = value
            End Set
        End Property

        <Obfuscation(Feature:="renaming"),
        Category("Label"),
        Browsable(False),
        DisplayName("Label Horizontal Justify"),
        Description("Choose label height"), DefaultValue("")>
        Public Property TextHorizontalJustify() As MiviTro.Professional.Constants.VdConstHorJust
            Get
                Return _Text.HorJustify
            End Get
            Set(ByVal value As MiviTro.Professional.Constants.VdConstHorJust)
                MyBase.AddHistory("TextHorizontalJustify", value)
                _Text.HorJustify = value
            End Set
        End Property

        <Browsable(False)>
        Public Property Text As vdMText
            Get
                Return _Text
            End Get
            Set(ByVal value As vdMText)
                MyBase.AddHistory("Text", value)
                _Text = value
            End Set
        End Property

        ''' <summary>
        ''' Setting a non-zero offset switches the position mode to User, and reset_text then leaves
        ''' the label alone. Setting (0, 0) makes reset_text place it automatically at once.
        ''' </summary>
        <Browsable(False)>
        Public Property TextOffset As gPoint
            Get
                Return _TextOffset
            End Get
            Set(ByVal value As gPoint)
                MyBase.AddHistory("TextOffset", value)
                _TextOffset = value
                reset_text()
            End Set
        End Property

        ''' <summary>
        ''' Reads _Text.Label, which holds the prefix part only, not the assembled TextString. A
        ''' changed value is copied to every other GeneralSymbol in the group except wire lines,
        ''' rebuilding and re-placing each label, so all symbols on a circuit show one prefix. The
        ''' copies write the field directly, so this setter does not recurse into other symbols.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Category("Label"),
        Browsable(False),
        DisplayName("Label prefix"),
        Description("Set the symbol label"), DefaultValue("")>
        Public Overridable Property PrefixString As String
            Get
                Return _Text.Label
            End Get
            Set(ByVal value As String)
                If _Text IsNot Nothing AndAlso value <> _Text.Label Then
                    MyBase.AddHistory("PrefixString", value)
                    If Not IsArrowSymbol AndAlso Not Group Is Nothing Then
                        For Each f As vdFigure In Group
                            If TypeOf f Is GeneralSymbol AndAlso f IsNot Me AndAlso Not TypeOf f Is WireLine Then
                                Dim g As GeneralSymbol = f
                                If g._Text IsNot Nothing Then
                                    g._Text.Label = value
                                    g.refreshText()
                                    g.reset_text()
                                End If

                            End If
                        Next
                    End If
                    If _Text IsNot Nothing Then
                        _Text.Label = value
                        refreshText()
                        reset_text()
                    End If

                End If

            End Set
        End Property

        ''' <summary>
        ''' True when the insert's block has a "Category" XProperty listed in either the
        ''' distribution or the final-circuit categories. A missing insert, block or category gives
        ''' False.
        ''' </summary>
        Function IsFinalCircuitOrDB()
            If Not _Insert Is Nothing AndAlso Not _Insert.Block Is Nothing AndAlso Not _Insert.Block.XProperties("Category") Is Nothing Then
                Dim cat As String = _Insert.Block.XProperties("Category")
                If DistributionCategories.Contains(cat) OrElse FinalCircuitCategories.Contains(cat) Then
                    Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' Builds the displayed label. The prefix (_Text.Label) is included when _ShowCircuitPrefix
        ''' is set. Way and feeder come from the group's "Way" and "Feeder" XProperties, only for
        ''' non-wire symbols in a group that holds them. Each part gets a leading "/" only when text
        ''' already exists. For example, P_W_F with prefix "L1", way "2", ShowFeeder off and note
        ''' "Kitchen" gives "L1", CRLF, "Kitchen" on two lines when ShowWay is off, or "L1/2" then
        ''' "Kitchen" when it is on.
        ''' </summary>
        Public Sub refreshText(Optional ByVal zeroBoxWidth As Boolean = False)
            Dim str As String = ""
            ' In this style the prefix comes first, so it is assigned without checking for earlier
            ' text.
            If _LabelStyle = EnumLabelStyle.P_W_F Then
                If _ShowCircuitPrefix Then
                    str = _Text.Label
                End If


                If TypeOf Me IsNot WireLine AndAlso ShowWay AndAlso Not Group Is Nothing AndAlso Not Group.XProperties("Way") Is Nothing Then
                    If str.Length > 0 Then
                        str &= "/" & Group.XProperties("Way")
                    Else
                        str = Group.XProperties("Way")
                    End If
                End If

                If TypeOf Me IsNot WireLine AndAlso ShowFeeder AndAlso Not Group Is Nothing AndAlso Not Group.XProperties("Feeder") Is Nothing Then
                    If str.Length > 0 Then
                        str &= "/" & Group.XProperties("Feeder")
                    Else
                        str = Group.XProperties("Feeder")
                    End If
                End If


            ElseIf _LabelStyle = EnumLabelStyle.F_P_W Then

                ' In the styles below, the first part checks str.Length even though str is still
                ' empty; that check is what lets any part sit first when earlier parts are
                ' switched off.
                If TypeOf Me IsNot WireLine AndAlso ShowFeeder AndAlso Not Group Is Nothing AndAlso Not Group.XProperties("Feeder") Is Nothing Then
                    If str.Length > 0 Then
                        str &= "/" & Group.XProperties("Feeder")
                    Else
                        str = Group.XProperties("Feeder")
                    End If
                End If

                If _ShowCircuitPrefix Then
                    If str.Length > 0 Then
                        str &= "/" & _Text.Label
                    Else
                        str = _Text.Label
                    End If
                End If


                If TypeOf Me IsNot WireLine AndAlso ShowWay AndAlso Not Group Is Nothing AndAlso Not Group.XProperties("Way") Is Nothing Then
                    If str.Length > 0 Then
                        str &= "/" & Group.XProperties("Way")
                    Else
                        str = Group.XProperties("Way")
                    End If
                End If
            ElseIf _LabelStyle = EnumLabelStyle.F_W_P Then
                If TypeOf Me IsNot WireLine AndAlso ShowFeeder AndAlso Not Group Is Nothing AndAlso Not Group.XProperties("Feeder") Is Nothing Then
                    If str.Length > 0 Then
                        str &= "/" & Group.XProperties("Feeder")
                    Else
                        str = Group.XProperties("Feeder")
                    End If
                End If

                If TypeOf Me IsNot WireLine AndAlso ShowWay AndAlso Not Group Is Nothing AndAlso Not Group.XProperties("Way") Is Nothing Then
                    If str.Length > 0 Then
                        str &= "/" & Group.XProperties("Way")
                    Else
                        str = Group.XProperties("Way")
                    End If
                End If

                If _ShowCircuitPrefix Then
                    If str.Length > 0 Then
                        str &= "/" & _Text.Label
                    Else
                        str = _Text.Label
                    End If
                End If
            ElseIf _LabelStyle = EnumLabelStyle.P_F_W Then

                If _ShowCircuitPrefix Then
                    If str.Length > 0 Then
                        str &= "/" & _Text.Label
                    Else
                        str = _Text.Label
                    End If
                End If

                If TypeOf Me IsNot WireLine AndAlso ShowFeeder AndAlso Not Group Is Nothing AndAlso Not Group.XProperties("Feeder") Is Nothing Then
                    If str.Length > 0 Then
                        str &= "/" & Group.XProperties("Feeder")
                    Else
                        str = Group.XProperties("Feeder")
                    End If
                End If

                If TypeOf Me IsNot WireLine AndAlso ShowWay AndAlso Not Group Is Nothing AndAlso Not Group.XProperties("Way") Is Nothing Then
                    If str.Length > 0 Then
                        str &= "/" & Group.XProperties("Way")
                    Else
                        str = Group.XProperties("Way")
                    End If
                End If

            ElseIf _LabelStyle = EnumLabelStyle.W_P_F Then

                If TypeOf Me IsNot WireLine AndAlso ShowWay AndAlso Not Group Is Nothing AndAlso Not Group.XProperties("Way") Is Nothing Then
                    If str.Length > 0 Then
                        str &= "/" & Group.XProperties("Way")
                    Else
                        str = Group.XProperties("Way")
                    End If
                End If

                If _ShowCircuitPrefix Then
                    If str.Length > 0 Then
                        str &= "/" & _Text.Label
                    Else
                        str = _Text.Label
                    End If
                End If

                If TypeOf Me IsNot WireLine AndAlso ShowFeeder AndAlso Not Group Is Nothing AndAlso Not Group.XProperties("Feeder") Is Nothing Then
                    If str.Length > 0 Then
                        str &= "/" & Group.XProperties("Feeder")
                    Else
                        str = Group.XProperties("Feeder")
                    End If
                End If

            ElseIf _LabelStyle = EnumLabelStyle.W_F_P Then


                If TypeOf Me IsNot WireLine AndAlso ShowWay AndAlso Not Group Is Nothing AndAlso Not Group.XProperties("Way") Is Nothing Then
                    If str.Length > 0 Then
                        str &= "/" & Group.XProperties("Way")
                    Else
                        str = Group.XProperties("Way")
                    End If
                End If

                If TypeOf Me IsNot WireLine AndAlso ShowFeeder AndAlso Not Group Is Nothing AndAlso Not Group.XProperties("Feeder") Is Nothing Then
                    If str.Length > 0 Then
                        str &= "/" & Group.XProperties("Feeder")
                    Else
                        str = Group.XProperties("Feeder")
                    End If
                End If


                If _ShowCircuitPrefix Then
                    If str.Length > 0 Then
                        str &= "/" & _Text.Label
                    Else
                        str = _Text.Label
                    End If
                End If

            End If

            ' The note always follows the joined parts on a new line, or stands alone when no
            ' other part is shown.
            If ShowNote AndAlso Not LabelGeneral Is Nothing AndAlso LabelGeneral.Length > 0 Then
                If str.Length > 0 Then
                    str &= vbCrLf & LabelGeneral
                Else
                    str = LabelGeneral
                End If
            End If

            ' At the caller's request, a right-justified label that has a fixed box width is set
            ' back to width 0 before the new text is assigned.
            If zeroBoxWidth AndAlso _Text.BoxWidth <> 0 AndAlso _Text.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorRight Then
                _Text.BoxWidth = 0
            End If

            ' The text is updated before the symbol so that the shape update sees the label's new
            ' extent.
            _Text.TextString = str
            _Text.Update()
            Update()


        End Sub

        ''' <summary>
        ''' Raised after the group has been marked dirty, so handlers that read TotalLength or
        ''' FinalCircuits get freshly computed values.
        ''' </summary>
        Public Event RefreshCounts()

        Protected Overridable Sub RaiseRefreshCounts()
            RaiseEvent RefreshCounts()
        End Sub

        ''' <summary>
        ''' Keeps group membership in step with deletion. Deleting removes the symbol from its
        ''' group, and undeleting re-adds it if it is missing; both mark the group dirty. The group
        ''' is found by name, so this works while the symbol is deleted. RefreshCounts fires
        ''' whenever a group is found, even when nothing changed.
        ''' </summary>
        <Browsable(False)>
        Public Overrides Property Deleted As Boolean
            Get
                Return MyBase.Deleted
            End Get
            Set(ByVal value As Boolean)
                MyBase.Deleted = value

                If Not Group Is Nothing Then
                    If value Then
                        Group.RemoveItem(Me)
                        PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString(), True, "")
                    ElseIf Not Group.FindItem(Me) Then
                        Group.Add(Me)
                        PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString(), True, "")
                    End If

                    RaiseRefreshCounts()
                End If
            End Set
        End Property

        ''' <summary>
        ''' The layer is pushed to both children so they draw and lock with the symbol.
        ''' FillShapeEntities repeats this before each draw.
        ''' </summary>
        <Browsable(False)>
        Public Overrides Property Layer As vdLayer
            Get
                Return MyBase.Layer
            End Get
            Set(ByVal value As vdLayer)
                MyBase.Layer = value

                If Not _Insert Is Nothing Then
                    _Insert.Layer = value
                End If

                If Not Text Is Nothing Then
                    Text.Layer = value
                End If
            End Set
        End Property

        Private _itemCodes As StringArray

        <Obfuscation(Feature:="renaming"),
        Browsable(False)>
        Public Property ItemCodes As StringArray
            Get
                Return _itemCodes
            End Get
            Set(ByVal value As StringArray)
                MyBase.AddHistory("ItemCodes", value)
                _itemCodes = value
            End Set
        End Property

        Private _groupCode As String

        <Obfuscation(Feature:="renaming"),
        Browsable(False)>
        Public Property GroupCode As String
            Get
                Return _groupCode
            End Get
            Set(ByVal value As String)
                MyBase.AddHistory("GroupCode", value)
                _groupCode = value
            End Set
        End Property

        Private _inclSymbol As Boolean

        <Obfuscation(Feature:="renaming"),
        Browsable(False)>
        Public Property InclSymbol As Boolean
            Get
                Return _inclSymbol
            End Get
            Set(ByVal value As Boolean)
                MyBase.AddHistory("InclSymbol", value)
                _inclSymbol = value
            End Set
        End Property

        ''' <summary>
        ''' Compares case-insensitively. GroupCode may hold several codes joined by "^", so "A^b"
        ''' matches "B". An empty or missing GroupCode matches only an empty or missing g. When
        ''' GroupCode is set, g must not be Nothing.
        ''' </summary>
        Public Function ContainsGroupCode(ByVal g As String) As Boolean
            If GroupCode IsNot Nothing AndAlso GroupCode.Length > 0 Then
                If GroupCode.Contains("^") Then
                    For Each gc As String In GroupCode.Split("^")
                        If gc.ToLower = g.ToLower Then
                            Return True
                        End If
                    Next
                    Return False
                Else
                    Return GroupCode.ToLower = g.ToLower
                End If
            Else
                Return g Is Nothing OrElse g.Length = 0
            End If
        End Function

        Private _groupCodes As StringArray

        <Obfuscation(Feature:="renaming"),
        Browsable(False)>
        Public Property GroupCodes As StringArray
            Get
                Return _groupCodes
            End Get
            Set(ByVal value As StringArray)
                MyBase.AddHistory("GroupCodes", value)
                _groupCodes = value
            End Set
        End Property

        ''' <summary>
        ''' True only inside Serialize's Try block. It makes the Draw3DFlag getter return the raw
        ''' stored value and stops Draw from setting the child bit during the write.
        ''' </summary>
        Private _serializing As Boolean

        ''' <summary>
        ''' Reflection handle to a private field of vdFigure. If the field is not found, it is
        ''' Nothing and _partNoList does nothing.
        ''' </summary>
        Private Shared ReadOnly _draw3DFlagField As FieldInfo =
            GetType(vdFigure).GetField("_mDraw3DFlag",
                                       BindingFlags.NonPublic Or BindingFlags.Instance)

        ''' <summary>
        ''' Sets (noList True) or clears the bit with value 4 in that byte field of one child
        ''' figure, writing back only when the value changes. For example, a value of 1 becomes 5
        ''' when set, and 5 becomes 1 when cleared. It exits quietly for a null figure, a missing
        ''' field or a field that is not a Byte.
        ''' </summary>
        Private Shared Sub _partNoList(f As vdFigure, noList As Boolean)
            If f Is Nothing Then Exit Sub
            If _draw3DFlagField Is Nothing Then Exit Sub
            If _draw3DFlagField.FieldType IsNot GetType(Byte) Then Exit Sub

            Dim cur As Byte = CByte(_draw3DFlagField.GetValue(f))
            Dim mask As Byte = 4
            Dim newVal As Byte = If(noList, cur Or mask, cur And Not mask)

            If newVal <> cur Then _draw3DFlagField.SetValue(f, newVal)
        End Sub

        ''' <summary>
        ''' Before each draw outside serialization, the bit is set on both children, restoring it
        ''' after anything that cleared it.
        ''' </summary>
        Public Overrides Function Draw(render As vdRender) As vdRender.DrawStatus
            If Not _serializing Then
                _partNoList(_Insert, True)
                _partNoList(_Text, True)
            End If

            Return MyBase.Draw(render)
        End Function

        ''' <summary>
        ''' Outside serialization the getter always adds ExcludeFrom3DList. The setter strips it, so
        ''' the stored value never holds it and a file never receives it.
        ''' </summary>
        Public Overrides Property Draw3DFlag As Draw3DFlagEnum
            Get
                If _serializing Then
                    Return MyBase.Draw3DFlag
                Else
                    Return MyBase.Draw3DFlag Or Draw3DFlagEnum.ExcludeFrom3DList
                End If
            End Get
            Set(value As Draw3DFlagEnum)
                MyBase.Draw3DFlag = value And Not Draw3DFlagEnum.ExcludeFrom3DList
            End Set
        End Property

        ''' <summary>
        ''' Clears the child bit and raises _serializing so the children and the Draw3DFlag value
        ''' are written without the extra flag. Finally restores both even if writing throws. Field
        ''' names written here must match the cases in DeSerialize.
        ''' </summary>
        Public Overrides Sub Serialize(ByVal serializer As Serializer)
            _partNoList(_Insert, False)
            _partNoList(_Text, False)
            _serializing = True
            Try
                MyBase.Serialize(serializer)
                serializer.Serialize(_Insert, "_Insert")
                serializer.Serialize(_Text, "_Text")
            Finally
                _serializing = False
                _partNoList(_Insert, True)
                _partNoList(_Text, True)
            End Try

            ' The remaining fields are written after the children under their field names;
            ' DeSerialize keys on exactly these strings.
            serializer.Serialize(_TextOffset, "_TextOffset")
            serializer.Serialize(_TextPossition, "_TextPossition")
            serializer.Serialize(_NodeName, "_NodeName")
            serializer.Serialize(_Elevation, "_Elevation")
            serializer.Serialize(_InstallationPoints, "_InstallationPoints")
            serializer.Serialize(_Printable, "_Printable")

            serializer.Serialize(_ShowWay, "_ShowWay")
            serializer.Serialize(_ShowFeeder, "_ShowFeeder")
            serializer.Serialize(_ShowCircuitPrefix, "_ShowCircuitPrefix")
            serializer.Serialize(_PrintSymbolColor, "_PrintSymbolColor")
            serializer.Serialize(_itemCodes, "_itemCodes")
            serializer.Serialize(_LabelGeneral, "_LabelGeneral")

            serializer.Serialize(_PrintSymbolLineWeight, "_PrintSymbolLineWeight")
            serializer.Serialize(_LabelStyle, "_LabelStyle")
            serializer.Serialize(_groupCode, "_groupCode")
            serializer.Serialize(_inclSymbol, "_inclSymbol")
            serializer.Serialize(_ShowNote, "_ShowNote")

        End Sub

        ''' <summary>
        ''' The base class gets each field first. Recognised names are assigned with implicit
        ''' conversion from Object, and unknown names return False so the caller can handle them. A
        ''' name added to Serialize needs a matching branch here, or its value is lost on load.
        ''' </summary>
        Public Overrides Function DeSerialize(ByVal deserializer As DeSerializer, ByVal fieldname As String, ByVal value As Object) As Boolean
            If MyBase.DeSerialize(deserializer, fieldname, value) Then
                Return True
            End If

            If fieldname = "_Insert" Then
                _Insert = value
            ElseIf fieldname = "_Text" Then
                _Text = value
            ElseIf fieldname = "_TextOffset" Then
                _TextOffset = value
            ElseIf fieldname = "_TextPossition" Then
                _TextPossition = value
            ElseIf fieldname = "_NodeName" Then
                _NodeName = value
            ElseIf fieldname = "_Elevation" Then
                _Elevation = value
            ElseIf fieldname = "_InstallationPoints" Then
                _InstallationPoints = value
            ElseIf fieldname = "_Printable" Then
                _Printable = value

            ElseIf fieldname = "_ShowWay" Then
                _ShowWay = value
            ElseIf fieldname = "_ShowFeeder" Then
                _ShowFeeder = value
            ElseIf fieldname = "_ShowCircuitPrefix" Then
                _ShowCircuitPrefix = value
            ElseIf fieldname = "_PrintSymbolColor" Then
                _PrintSymbolColor = value
            ElseIf fieldname = "_PrintSymbolLineWeight" Then
                _PrintSymbolLineWeight = value
            ElseIf fieldname = "_itemCodes" Then
                _itemCodes = value
            ElseIf fieldname = "_LabelGeneral" Then
                _LabelGeneral = value
            ElseIf fieldname = "_LabelStyle" Then
                _LabelStyle = value
            ElseIf fieldname = "_groupCode" Then
                _groupCode = value
            ElseIf fieldname = "_inclSymbol" Then
                _inclSymbol = value
            ElseIf fieldname = "_ShowNote" Then
                _ShowNote = value
            Else
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' When the symbol gains an owner, for example when it is added to the document, it joins
        ''' the group named by _NodeName if it is not already a member, caches that group and marks
        ''' it dirty. Arrow symbols never join. RefreshCounts is not raised here.
        ''' </summary>
        Protected Overrides Sub OnOwnerChanged()
            MyBase.OnOwnerChanged()
            If Not IsArrowSymbol AndAlso Not Owner Is Nothing AndAlso Not Me.Document Is Nothing Then
                If Not _NodeName Is Nothing Then
                    Dim g As vdGroup = Me.Document.Groups.FindName(Me._NodeName)
                    If Not g Is Nothing Then
                        If Not g.FindItem(Me) Then
                            g.Add(Me)
                            _g = g
                            PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString(), True, "")

                        End If
                    End If
                End If

            End If
        End Sub

        ''' <summary>
        ''' Only a GeneralSymbol can be an arrow: its block is named "VDDIM_DEFAULT" or
        ''' ArrowBlockName, or it has an insert with no block. Every other subclass reads False.
        ''' </summary>
        <Browsable(False)>
        Public ReadOnly Property IsArrowSymbol()
            Get
                If TypeOf Me Is GeneralSymbol Then
                    If Not _Insert Is Nothing AndAlso Not _Insert.Block Is Nothing AndAlso (_Insert.Block.Name = "VDDIM_DEFAULT" OrElse _Insert.Block.Name = ArrowBlockName) Then
                        Return True
                    End If

                    If Not Insert Is Nothing AndAlso Insert.Block Is Nothing Then
                        Return True
                    End If
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' Copies state from another BaseSymbol. Insert and text are cloned into thisdocument, so
        ''' the two symbols do not share child figures. NodeName goes through its property so
        ''' history records it, and the other fields are copied directly. A source that is not a
        ''' BaseSymbol gets only the base copy.
        ''' </summary>
        Public Overrides Sub MatchProperties(_from As vdPrimary, thisdocument As vdDocument)
            MyBase.MatchProperties(_from, thisdocument)
            Dim prim As BaseSymbol = TryCast(_from, BaseSymbol)
            If Not prim Is Nothing Then
                Me.Insert = CType(CType(prim._Insert, vdPrimary).Clone(thisdocument), vdInsert)
                Me.Text = CType(CType(prim._Text, vdPrimary).Clone(thisdocument), vdMText)
                Me._TextOffset = prim._TextOffset
                Me._TextPossition = prim._TextPossition
                If Not prim._NodeName Is Nothing Then
                    Me.NodeName = prim._NodeName.Clone
                End If
                Me._Elevation = prim._Elevation
                Me._InstallationPoints = prim._InstallationPoints
                Me._Printable = prim._Printable
                Me._ShowWay = prim._ShowWay
                Me._ShowFeeder = prim._ShowFeeder
                Me._ShowCircuitPrefix = prim._ShowCircuitPrefix
                Me._ShowNote = prim._ShowNote
                Me._PrintSymbolColor = prim._PrintSymbolColor
                Me._PrintSymbolLineWeight = prim._PrintSymbolLineWeight
                Me._LabelGeneral = prim._LabelGeneral
                Me._LabelStyle = prim._LabelStyle

                If Not prim._itemCodes Is Nothing Then
                    Me._itemCodes = prim._itemCodes.Clone()
                End If

                If Not prim._groupCode Is Nothing Then
                    Me._groupCode = prim._groupCode.Clone()
                End If

                Me._inclSymbol = prim._inclSymbol

            End If
        End Sub


        Public Overrides ReadOnly Property BoundingBox() As Box
            Get
                Return MyBase.BoundingBox
            End Get
        End Property

        ''' <summary>
        ''' Always the identity matrix, so the ECS transforms in GetGripPoints and MoveGripPointsAt
        ''' leave points unchanged; grips are in world coordinates.
        ''' </summary>
        Public Overrides ReadOnly Property ECSMatrix() As Matrix
            Get
                Return New Matrix()
            End Get
        End Property

        ''' <summary>
        ''' Computes the label anchor from the insert's bounding box, using half the label height as
        ''' the gap. With an insert box of left 0, right 10, bottom 0, top 4 and a label 2 high and
        ''' 6 wide, the gap is 1. Right gives (11, 2), Bottom gives (5, -1), Top gives (5, 7) and
        ''' Left gives (-7, 2).
        ''' </summary>
        Private Function getInsertPointForText() As gPoint
            _txt_breath = _Text.BoundingBox.Height / 2
            If Me._TextPossition = TextPossitionEnum.Top Then
                Dim p = _Insert.BoundingBox.MidPoint
                p.y = _Insert.BoundingBox.Top + _Text.BoundingBox.Height + _txt_breath
                Return p
            ElseIf Me._TextPossition = TextPossitionEnum.Bottom Then
                Dim p = _Insert.BoundingBox.MidPoint
                p.y = _Insert.BoundingBox.Bottom - _txt_breath
                Return p
            ElseIf Me._TextPossition = TextPossitionEnum.Left Then
                Dim p = _Insert.BoundingBox.MidPoint
                p.x = _Insert.BoundingBox.Left - _Text.BoundingBox.Width - _txt_breath
                Return p
            ElseIf Me._TextPossition = TextPossitionEnum.Right Then
                Dim p = _Insert.BoundingBox.MidPoint
                p.x = _Insert.BoundingBox.Right + _txt_breath
                Return p
            ElseIf Me._TextPossition = TextPossitionEnum.TopLeft Then
                ' Corner positions start from a box corner and step outward by the gap; the left
                ' corners also step back by the label width so the label ends just before the box.
                Dim p = _Insert.BoundingBox.UpperLeft

                p.x -= _Text.BoundingBox.Width + _txt_breath
                p.y += _txt_breath

                Return p
            ElseIf Me._TextPossition = TextPossitionEnum.LowerLeft Then
                Dim p = _Insert.BoundingBox.Min

                p.x -= _Text.BoundingBox.Width + _txt_breath
                p.y -= _txt_breath

                Return p
            ElseIf Me._TextPossition = TextPossitionEnum.TopRight Then
                Dim p = _Insert.BoundingBox.Max

                p.x += _txt_breath
                p.y += _txt_breath

                Return p
            ElseIf Me._TextPossition = TextPossitionEnum.LowerRight Then
                Dim p = _Insert.BoundingBox.LowerRight

                p.x += _txt_breath
                p.y -= _txt_breath

                Return p
            End If


        End Function

        ''' <summary>
        ''' Moving the origin is followed by Update so the children refresh with the shape.
        ''' </summary>
        <Browsable(False)>
        Public Overrides Property Origin As gPoint
            Get
                Return MyBase.Origin
            End Get
            Set(ByVal value As gPoint)
                MyBase.Origin = value
                Me.Update()
            End Set
        End Property

        ''' <summary>
        ''' Returns standalone figures. With a ByBlock or ByLayer pen colour, the insert is cloned
        ''' whole and keeps its block; otherwise the block is exploded into primitives, each given
        ''' the symbol's pen colour. The label clone is added when valid. Invalid geometry gives an
        ''' empty collection, and an exception keeps whatever was added before it.
        ''' </summary>
        Public Overrides Function Explode() As vdEntities
            Dim result As vdEntities = New vdEntities()


            If Not _Insert Is Nothing AndAlso Not _Insert.Block Is Nothing AndAlso Not _Insert.Layer Is Nothing AndAlso
               _Insert.BoundingBox.IsNormal AndAlso Not Me.Layer Is Nothing AndAlso Me.BoundingBox.IsNormal Then

                Try
                    If (Me.PenColor.ByBlock OrElse Me.PenColor.ByLayer) Then
                        Dim f = CType(Me._Insert.Clone(Me.Document), vdFigure)
                        f.PenColor = Me.PenColor.Clone
                        result.Add(f)
                    Else
                        If Not _Insert.Block Is Nothing Then
                            For Each ef As vdFigure In _Insert.Explode()
                                ef.SetUnRegisterDocument(Me.Document)
                                ef.PenColor = Me.PenColor.Clone
                                result.Add(ef)
                            Next
                        End If
                    End If
                    If Not _Text Is Nothing AndAlso Not _Text.Layer Is Nothing AndAlso _Text.BoundingBox.IsNormal Then
                        Dim t As vdFigure = CType(_Text.Clone(Me.Document), vdFigure)
                        t.PenColor = Me.PenColor.Clone
                        result.Add(t)
                    End If

                Catch ex As Exception

                End Try

            End If

            Return result
        End Function

        ''' <summary>
        ''' The base shape draws what this fills. Before each fill, both children get the document,
        ''' the symbol's layer and its pen colour, so they always follow the symbol's own
        ''' properties. The insert is added before the text.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            _Insert.SetUnRegisterDocument(Me.Document)
            _Insert.Layer = Me.Layer

            _Text.SetUnRegisterDocument(Me.Document)
            _Text.Layer = Me.Layer

            _Insert.PenColor = Me.PenColor
            _Text.PenColor = Me.PenColor
            entities.Add(_Insert)

            entities.Add(_Text)
        End Sub

        ''' <summary>
        ''' Both children receive the document's defaults along with the symbol, after being
        ''' attached to the document.
        ''' </summary>
        Protected Overrides Sub OnDocumentDefaults()
            MyBase.OnDocumentDefaults()
            _Insert.SetUnRegisterDocument(Me.Document)
            _Insert.setDocumentDefaults()
            _Text.SetUnRegisterDocument(Me.Document)
            _Text.setDocumentDefaults()
        End Sub

        ''' <summary>
        ''' No grips on a missing, locked or frozen layer. Any z extent is flattened first, as in
        ''' FixZ. Grip 0 is the insert's insertion point, and grip 1 is the label's upper-left
        ''' corner, present only when the label is visible. MoveGripPointsAt relies on this order.
        ''' </summary>
        Public Overrides Function GetGripPoints() As gPoints
            Dim gs As New gPoints()
            If Me.Layer Is Nothing OrElse (Me.Layer.Lock Or Me.Layer.Frozen) Then
                Return gs
            End If

            If Me.BoundingBox.ZMax <> 0.0 OrElse Me.BoundingBox.ZMin <> 0.0 Then
                Me.Document.UndoHistory.PushEnable(False)
                _Insert.InsertionPoint.z = 0.0
                _Insert.Update()
                _Text.InsertionPoint.z = 0.0
                _Text.Update()
                Me.Document.UndoHistory.PopEnable()
            End If

            gs.Add(_Insert.InsertionPoint)

            If TextVisibility = vdFigure.VisibilityEnum.Visible Then
                gs.Add(_Text.BoundingBox.UpperLeft)
            End If


            Me.ECSMatrix.Transform(gs)

            Return gs
        End Function

        ''' <summary>
        ''' The children are cloned, transformed and assigned through their properties, so history
        ''' holds the old objects and undo can restore them. The base transform and Update follow.
        ''' </summary>
        Public Overrides Sub Transformby(mat As Matrix)

            Dim nins = CType(_Insert.Clone(Document), vdInsert)
            nins.Transformby(mat)
            Insert = nins

            Dim nText = CType(_Text.Clone(Document), vdMText)
            nText.Transformby(mat)
            Text = nText

            MyBase.Transformby(mat)
            Me.Update()

        End Sub

        ''' <summary>
        ''' A zero move is ignored and any z movement is dropped to keep the plan flat. When every
        ''' grip is selected, the insert moves and the base shape is translated. Otherwise only the
        ''' first index is used: grip 0 moves the insert, and the label is re-placed automatically
        ''' or shifted by the same delta when it has an offset. Grip 1 moves the label alone and
        ''' stores its new point as TextOffset.
        ''' </summary>
        Public Overrides Sub MoveGripPointsAt(Indexes As Int32Array, dx As Double, dy As Double, dz As Double)
            If Not Indexes Is Nothing AndAlso Indexes.Count <> 0 Then
                If (dx = 0.0 And dy = 0 And dz = 0) Then
                    Exit Sub
                End If

                dz = 0.0

                Dim mat As MiviTro.Geometry.Matrix = New Matrix()
                mat.TranslateMatrix(dx, dy, dz)

                Dim grips = GetGripPoints()
                ' The ECS matrix is the identity, so this inversion leaves the grips as world
                ' points.
                Me.ECSMatrix.GetInvertion.Transform(grips)

                If Indexes.Count = grips.Count Then
                    Dim npt = New gPoint(grips.Item(0))
                    npt = Me.ECSMatrix.Transform(npt)
                    npt += New gPoint(dx, dy, dz)
                    InsertInsertionPoint = npt
                    MyBase.Transformby(mat)
                Else
                    For Each i As Integer In Indexes
                        If i = 0 Then
                            Dim npt = New gPoint(grips.Item(0))
                            npt = Me.ECSMatrix.Transform(npt)
                            npt += New gPoint(dx, dy, dz)
                            InsertInsertionPoint = npt
                            If TextOffset.x = 0 AndAlso TextOffset.y = 0 Then
                                LabelInsertionPoint = getInsertPointForText()
                            Else

                                Dim tpt = New gPoint()
                                mat.TransformPt(_Text.InsertionPoint, tpt)
                                LabelInsertionPoint = tpt
                            End If
                            MyBase.Transformby(mat)
                            Exit For
                        ElseIf i = 1 Then
                            Dim npt = New gPoint(grips.Item(i))
                            npt = Me.ECSMatrix.Transform(npt)
                            npt += New gPoint(dx, dy, dz)
                            ' Dragging the label stores its new point as TextOffset, switching the
                            ' position to User. For example, grip (3, 5) with dx 2 gives an offset
                            ' of (5, 5). MakeGroup(2) merges this entry with the
                            ' LabelInsertionPoint entry into one undo step.
                            TextOffset = npt
                            Dim tpt = New gPoint()
                            mat.TransformPt(_Text.InsertionPoint, tpt)
                            LabelInsertionPoint = tpt
                            Me.Document.UndoHistory.MakeGroup(2)
                            Exit For
                        End If
                    Next
                End If

                Me.Update()
            End If

        End Sub

        ''' <summary>
        ''' The getter returns a new point when no insert exists; the setter requires an insert.
        ''' </summary>
        <Browsable(False)>
        Public Property InsertInsertionPoint As gPoint
            Get
                If Not _Insert Is Nothing Then
                    Return _Insert.InsertionPoint
                End If
                Return New gPoint()
            End Get
            Set(ByVal value As gPoint)
                MyBase.AddHistory("InsertInsertionPoint", value)
                _Insert.InsertionPoint = value
                _Insert.Update()
            End Set
        End Property

        ''' <summary>
        ''' The setter moves the label without updating it; callers such as MoveGripPointsAt call
        ''' Update afterwards.
        ''' </summary>
        <Browsable(False)>
        Public Property LabelInsertionPoint As gPoint
            Get
                If Not Text Is Nothing Then
                    Return Text.InsertionPoint
                End If
                Return New gPoint()
            End Get
            Set(ByVal value As gPoint)
                MyBase.AddHistory("LabelInsertionPoint", value)
                Text.InsertionPoint = value
            End Set
        End Property

        Public MustOverride Function IsArchitectureSymbol() As Boolean
        Public MustOverride Sub RefreshCountsFrom()

        ''' <summary>
        ''' Returns TotalLength and FinalCircuits, or zeros without a group. When the group's
        ''' IsDirty XProperty is set, it sums the lengths of live, assigned WireLines not excluded
        ''' from measurement, records the first such wire's length, and sums InstallationPoints of
        ''' final-circuit GeneralSymbols. It stores the results in the group with undo off and
        ''' clears IsDirty; otherwise it reads the cached values. For example, wires of 4 and 6 with
        ''' two one-point sockets give 10 and 2, with a first length of 4.
        ''' </summary>
        Public Function get_refresh_measures() As Dictionary(Of String, Object)

            Dim h As New Dictionary(Of String, Object)
            h.Add("TotalLength", 0.0)
            h.Add("FinalCircuits", 0)

            If Group Is Nothing Then
                Return h
            End If
            Dim tl As Double = 0.0
            Dim fc As Integer = 0
            Dim fwl As Double = 0.0
            Dim notgroups As New List(Of vdFigure)
            If Group.XProperties(SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString()) Then
                For Each f As vdFigure In Group
                    ' Null entries are collected and removed only after the loop, so the group is
                    ' not changed while it is being enumerated.
                    If f Is Nothing Then
                        notgroups.Add(f)
                    Else
                        ' The cast assumes every non-null group item is a BaseSymbol.
                        If Not f.Deleted AndAlso CType(f, BaseSymbol).IsGroupAssigned Then
                            If TypeOf f Is WireLine Then
                                If Not CType(f, WireLine).ExcludeFromMeasurement Then
                                    tl += CType(f, WireLine).Length
                                    If fwl = 0 Then
                                        fwl = CType(f, WireLine).Length
                                    End If

                                End If
                            ElseIf TypeOf f Is GeneralSymbol Then
                                Dim cat As String = CType(CType(f, GeneralSymbol)._Insert.Block, vdBlock).XProperties("Category")
                                If FinalCircuitCategories.Contains(cat) Then
                                    fc += CType(f, GeneralSymbol).InstallationPoints
                                End If
                            End If

                        End If
                    End If
                Next

                ' When the first counted wire makes up the whole total and there is more than one
                ' installation point, the stored first-wire length is halved. For example, a
                ' single wire of 8 with 3 points stores 4.
                If fwl > 0 AndAlso fwl = tl AndAlso fc > 1 Then
                    fwl = tl / 2
                End If

                fwl = Math.Round(fwl, 2)

                StopUndo()
                PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.FinalCircuits.ToString(), fc, "")
                PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.TotalLength.ToString(), tl, "")
                PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.IsDirty.ToString(), False, "")

                PlanFunctions.SetXProperty(Group.XProperties, SymbolContainer.EnumXpropertiesSymbolContainer.FirstWireLength.ToString(), fwl, "")
                For Each f As vdFigure In notgroups
                    Group.RemoveItem(f)
                Next
                StartUndo()
            Else
                ' The cached values are used as stored; a missing entry converts to 0.
                tl = Group.XProperties(SymbolContainer.EnumXpropertiesSymbolContainer.TotalLength.ToString())
                fc = Group.XProperties(SymbolContainer.EnumXpropertiesSymbolContainer.FinalCircuits.ToString())
            End If

            h("TotalLength") = tl
            h("FinalCircuits") = fc

            Return h

        End Function

        ''' <summary>
        ''' Each read may trigger a recount when the group is dirty. The value is rounded to 2
        ''' decimals.
        ''' </summary>
        <Obfuscation(Feature:="renaming"),
        Browsable(False),
        Category("Group measurements"),
        DisplayName("Group length(m)"),
        Description("The total wire length of the group in meters"), DefaultValue("")>
        ReadOnly Property TotalLength As Double
            Get
                Return Math.Round(get_refresh_measures()("TotalLength"), 2)
            End Get
        End Property

        <Obfuscation(Feature:="renaming"),
        Browsable(False),
        Category("Group measurements"),
        DisplayName("Group installation points"),
        Description("The installation points of the group"), DefaultValue("")>
        ReadOnly Property FinalCircuits As Integer
            Get
                Return get_refresh_measures()("FinalCircuits")
            End Get

        End Property

        ''' <summary>
        ''' Registers this symbol's runtime type with the activator of the newly selected document.
        ''' </summary>
        Protected Overrides Sub OnDocumentSelected(document As vdDocument)
            MyBase.OnDocumentSelected(document)
            If document IsNot Nothing Then document.Activator.AddType(Me.GetType())
        End Sub

    End Class


End Namespace
