' A plan symbol that pairs a block insert with a multiline text label and keeps a list of the
' wires attached to it. The block's Category and UseInLegendPlan extended properties decide
' whether the symbol counts as architecture, appears in the legend or may take connections. The
' copy constructor and the document-based constructor both register document defaults before
' resetting the label text, and Clone goes through the copy constructor. Connected wires sit in a
' group stored in the symbol's own XProperties under "ConnectedWires": AddConnectedWire fills it
' and DirtyWireConnections flags the wires and empties it.
Imports MiviTro.Serialize
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry.gGlobals
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.Constants

Namespace Plan
<System.ComponentModel.Description("Symbol")>
Public Class GeneralSymbol
    Inherits BaseSymbol


#Region "Properties"


    ''' <summary>
    ''' True only when the insert, its block and a Category equal to "Architecture" are all present;
    ''' any missing piece gives False.
    ''' </summary>
    Public Overrides Function IsArchitectureSymbol() As Boolean
        If Insert IsNot Nothing AndAlso Insert.Block IsNot Nothing _
                AndAlso CType(Insert.Block, MiviTro.Professional.vdObjects.vdPrimary).XProperties("Category") IsNot Nothing _
                AndAlso CType(Insert.Block, MiviTro.Professional.vdObjects.vdPrimary).XProperties("Category") = "Architecture" Then
            Return True
        Else
            Return False
        End If
    End Function

    <System.ComponentModel.Browsable(False)>
    Public Overloads ReadOnly Property ToString() As String
        Get
            If Insert IsNot Nothing AndAlso Insert.Block IsNot Nothing AndAlso _Text IsNot Nothing AndAlso _Text.TextString.Length > 0 Then
                Return (_Text.TextString & " (") & Insert.Block.XProperties("Name") & ")"
            ElseIf _Text IsNot Nothing AndAlso _Text.TextString.Length > 0 Then
                Return _Text.TextString
            ElseIf Insert IsNot Nothing AndAlso Insert.Block IsNot Nothing Then
                Return Insert.Block.XProperties("Name")
            Else
                Return "Symbol"
            End If
        End Get
    End Property

    Public Overrides Sub RefreshCountsFrom()
        ' Only raises the event; no counts are recomputed here.
        RaiseRefreshCounts()
    End Sub

    Sub New()
        MyBase.New()

        ' Starts with an empty insert and text, a zero offset and the label to the right. Way and
        ' feeder are hidden and connections are accepted.
        _Insert = New vdInsert
        _Text = New vdMText
        _TextOffset = New gPoint
        _TextPossition = TextPossitionEnum.Right
        _Elevation = 0
        _Printable = True
        _ShowWay = False
        _ShowFeeder = False
        _ShowCircuitPrefix = True
        _ShowNote = True
        _PrintSymbolColor = False
        _PrintSymbolLineWeight = False
        _AcceptConnections = True
        _LabelGeneral = ""
        _LabelStyle = EnumLabelStyle.F_W_P

    End Sub

    Sub New(ByVal gs As GeneralSymbol)
        ' when clone set correct representing document
        Dim doc As vdDocument = gs.Document
        ' Insert and text are cloned against the source's document so the copy is tied to the same
        ' document.
        _Insert = gs.Insert.Clone(doc)
        _Text = gs.Text.Clone(doc)
        _TextPossition = gs._TextPossition
        _TextOffset = gs._TextOffset.Clone
        If gs._NodeName IsNot Nothing Then
            _NodeName = gs._NodeName.Clone
        End If
        _Elevation = gs._Elevation
        _Printable = gs._Printable
        _ShowWay = gs._ShowWay
        _ShowFeeder = gs._ShowFeeder
        _ShowCircuitPrefix = gs._ShowCircuitPrefix
        _ShowNote = gs._ShowNote
        _PrintSymbolColor = gs._PrintSymbolColor
        _PrintSymbolLineWeight = gs._PrintSymbolLineWeight
        _AcceptConnections = gs._AcceptConnections
        _LabelGeneral = gs._LabelGeneral
        _LabelStyle = gs._LabelStyle


        'now refresh
        SetUnRegisterDocument(doc)
        ' Line type, weight and pen colour are assigned after setDocumentDefaults, so the source's
        ' values win over the defaults it applies.
        setDocumentDefaults()

        LineType = gs.LineType
        LineWeight = gs.LineWeight
        PenColor = gs.PenColor.Clone

        ' The text is reset last, once the pen settings and document are in place.
        reset_text()
    End Sub

    ''' <summary>
    ''' Builds a symbol used in plans
    ''' </summary>
    Sub New(ByVal doc As vdDocument, _
            ByVal i As vdInsert, ByVal t As vdMText, _
            ByVal node As String, _
            ByVal install_points As Integer, _
            ByVal elevation As Double, _
            ByVal sway As Boolean, _
            ByVal label_general As String)

        ' The passed insert and text are stored directly, not cloned, so the caller's objects
        ' become this symbol's parts.
        _Insert = i
        _Text = t
        _TextOffset = New gPoint
        _TextPossition = TextPossitionEnum.Right
        If node IsNot Nothing Then _NodeName = node.Clone
        _Elevation = elevation
        _InstallationPoints = install_points
        _Printable = True
        _ShowWay = sway
        ' The single sway flag drives both way and feeder visibility.
        _ShowFeeder = sway
        _ShowCircuitPrefix = True
        _ShowNote = True
        _PrintSymbolColor = False
        _PrintSymbolLineWeight = False
        _AcceptConnections = True
        _LabelGeneral = label_general
        _LabelStyle = EnumLabelStyle.F_W_P
        Dim sc As New SymbolContainer(doc, node)

        BaseSymbol.FixZ(Me)

        'now refresh
        SetUnRegisterDocument(doc)

        setDocumentDefaults()
        refreshText(False)


        reset_text()
        ' Vertical centring is set after reset_text, and Update then rebuilds the label.
        _Text.VerJustify = VdConstVerJust.VdTextVerCen

        _Text.Update()
    End Sub


    <Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Category("Label")>
    <System.ComponentModel.DefaultValue("")>
    <System.ComponentModel.Description("Choose if the symbol is visible or not")>
    <System.ComponentModel.DisplayName("Label visibility")>
    Public Property ShowSymbolText() As MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum
        Get
            ' Reads and writes go straight through to the label's visibility; the setter records
            ' history before changing it.
            Return Text.visibility
        End Get
        Set(ByVal value As MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum)
            AddHistory("ShowSymbolText", value)
            Text.visibility = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property ShowInLegend As Boolean
        Get
            ' A symbol needs a Category that is not "Architecture". A missing Category hides it.
            If Insert IsNot Nothing AndAlso Insert.Block IsNot Nothing AndAlso CType(Insert.Block, MiviTro.Professional.vdObjects.vdPrimary).XProperties("Category") IsNot Nothing _
               AndAlso Not (CType(Insert.Block, MiviTro.Professional.vdObjects.vdPrimary).XProperties("Category") = "Architecture") Then

                Dim show As Boolean = True
                ' Within such categories it is shown unless UseInLegendPlan is explicitly False; a
                ' missing flag leaves it shown.
                If CType(Insert.Block, MiviTro.Professional.vdObjects.vdPrimary).XProperties("UseInLegendPlan") IsNot Nothing _
                    AndAlso CType(Insert.Block, MiviTro.Professional.vdObjects.vdPrimary).XProperties("UseInLegendPlan") = False Then

                    show = False

                End If

                Return show
            Else
                Return False
            End If
        End Get
    End Property

    <Reflection.Obfuscation(Feature:="renaming")>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Category("Connections")>
    <System.ComponentModel.DefaultValue("")>
    <System.ComponentModel.Description("Choose if the symbol can accept wire connections")>
    <System.ComponentModel.DisplayName("Accept connections")>
    Public Property AcceptConnections() As Boolean
        Get
            'Sanity check
            If Insert IsNot Nothing AndAlso Insert.Block IsNot Nothing AndAlso Insert.Block.XProperties("Category") IsNot Nothing Then

                ' Categories in DoNotAcceptConnectionsCategories force False whatever the stored
                ' flag says. The setter's value is still kept and returns if the category changes.
                If DoNotAcceptConnectionsCategories.Contains(Insert.Block.XProperties("Category")) Then
                    Return False
                End If

            End If
            Return _AcceptConnections
        End Get
        Set(ByVal value As Boolean)
            AddHistory("AcceptConnections", value)
            _AcceptConnections = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Overrides Property Rotation() As Double
        Get
            ' The override only hides Rotation from the property grid; behaviour is the base one.
            Return MyBase.Rotation
        End Get
        Set(ByVal value As Double)
            MyBase.Rotation = value
        End Set
    End Property

#End Region

#Region "Methods"

    Public Overloads Function Clone() As BaseSymbol
        Return New GeneralSymbol(Me)
    End Function

    Public Overrides Sub Update()
        MyBase.Update()
    End Sub

    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property WireConnections() As Object
        Get
            Return Me.XProperties("ConnectedWires")
        End Get
    End Property

    Public Sub DirtyWireConnections()
        If Me.XProperties("ConnectedWires") IsNot Nothing Then
            ' Each wire whose StartSymbol or EndSymbol is this symbol gets DirtyConnections set,
            ' so it will re-resolve its ends.
            For Each w As WireLine In DirectCast(Me.XProperties("ConnectedWires"), System.Collections.IEnumerable)
                If CType(w, MiviTro.Professional.vdObjects.vdPrimary).XProperties("StartSymbol") Is Me Then w.DirtyConnections = True
                If CType(w, MiviTro.Professional.vdObjects.vdPrimary).XProperties("EndSymbol") Is Me Then w.DirtyConnections = True
            Next
            ' Afterwards the list is replaced by an empty group. Nothing happens when no group
            ' exists yet.
            Me.XProperties("ConnectedWires") = New vdGroup
        End If
    End Sub

    Public Sub AddConnectedWire(ByVal w As WireLine)
        ' Wires are only tracked while the symbol belongs to a document. The group is created on
        ' first use, and FindItem prevents duplicate entries.
        If Me.Document IsNot Nothing Then
            If Me.XProperties("ConnectedWires") Is Nothing Then Me.XProperties("ConnectedWires") = New vdGroup
            If Not Me.XProperties("ConnectedWires").FindItem(w) Then Me.XProperties("ConnectedWires").Add(w)
        End If
    End Sub

#End Region

    Public Overrides Sub Serialize(serializer As MiviTro.Serialize.Serializer)
        MyBase.Serialize(serializer)
        ' Only the connection flag is added to the base fields; DeSerialize reads it back under
        ' the same name.
        serializer.Serialize(Me._AcceptConnections, "_AcceptConnections")

    End Sub


    Public Overrides Function DeSerialize(deserializer As MiviTro.Serialize.DeSerializer, ByVal fieldname As String, _
                                          ByVal value As Object) As Boolean
        ' The base class handles its own fields first. Unknown names return False so the caller
        ' knows the field was not consumed.
        If MyBase.DeSerialize(deserializer, fieldname, value) Then Return True

        Select Case fieldname
            Case "_AcceptConnections"
                _AcceptConnections = value
            Case Else
                Return False
        End Select

        Return True

    End Function

    ''' <summary>
    ''' Backing store for AcceptConnections, whose getter may override it by category.
    ''' </summary>
    Dim _AcceptConnections As Boolean
End Class
End Namespace
