' Wraps drawing figures in objects that a property grid can show and edit. WireSection exposes a
' wire's codes, start and end connections, arrows and measurement settings, while a set of small
' classes wrap plain shapes, text, leaders, dimensions and walls. Every wrapper stores its figure
' in the inherited _fig field during construction, and most properties read or write straight
' through to that figure after a DirectCast to the plan type that holds the value. Component model
' attributes pick the grid category, label, converter and editor for each property. Code and
' group-code changes are bracketed by undo calls, Printable logs a history entry first, and the
' remaining setters write with neither.
Imports MiviTro
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries

''' <summary>
''' Property-grid wrapper for a wire line that reuses Figure's constructor to store the figure and
''' also keeps a symbols library, so connected start and end symbols can be wrapped with that same
''' library. Properties cast the stored figure to WireLine, BaseSymbol or GeneralSymbol depending on
''' where each value lives, so the figure must be of the type a property casts to or that access
''' throws InvalidCastException.
''' </summary>
Public Class WireSection
	Inherits Figure

	''' <summary>
	''' Figure's constructor assigns f to _fig, so _fig is set before _s, and both are set before
	''' any property can be read.
	''' </summary>
	Sub New(f As vdFigure, slib As ElectricalOMCommon.SymbolsLibrary)
		MyBase.New(f)
		_s = slib
	End Sub

	''' <summary>
	''' Returns _fig itself, so the printing properties that cast Figure and the others that cast
	''' _fig work on one and the same object; kept out of the grid.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(False)>
	<ComponentModel.Category("Figure")>
	<ComponentModel.DisplayName("Type properties")>
	Public Overrides ReadOnly Property Figure As vdFigure
		Get
			Return _fig
		End Get
	End Property

	''' <summary>
	''' Exposes the library passed to the constructor, kept out of the grid.
	''' </summary>
	<ComponentModel.Browsable(False)>
	Public ReadOnly Property Slib As ElectricalOMCommon.SymbolsLibrary
		Get
			Return _s
		End Get
	End Property

	''' <summary>
	''' Stored on the BaseSymbol part of the figure and shown through the Yes/No converter; unlike
	''' the code properties, a change here records no undo step.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
	<ComponentModel.Category("Printing")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Print wire colour")>
	<ComponentModel.DisplayName("Print wire colour")>
	Public Overrides Property PrintSymbolColor As Boolean
		Get
			Return DirectCast(Figure, CustomVDFObjects.Plan.BaseSymbol).PrintSymbolColor
		End Get
		Set(value As Boolean)
			DirectCast(Figure, CustomVDFObjects.Plan.BaseSymbol).PrintSymbolColor = value
		End Set
	End Property

	''' <summary>
	''' Same pattern as the colour flag, read and written through the Figure property rather than
	''' _fig.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
	<ComponentModel.Category("Printing")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Print wire line weight")>
	<ComponentModel.DisplayName("Print wire line weight")>
	Public Overrides Property PrintSymbolLineWeight As Boolean
		Get
			Return DirectCast(Figure, CustomVDFObjects.Plan.BaseSymbol).PrintSymbolLineWeight
		End Get
		Set(value As Boolean)
			DirectCast(Figure, CustomVDFObjects.Plan.BaseSymbol).PrintSymbolLineWeight = value
		End Set
	End Property
	''' <summary>
	''' The codes live on the WireLine; the converter and editor give the grid its text form and its
	''' selection dialog.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Codes")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Select the wire codes")>
	<ComponentModel.DisplayName("Wire codes")>
	<ComponentModel.TypeConverter(GetType(WireCodesConverter))>
	<ComponentModel.Editor(GetType(WireCodesConverter.WireCodesSelectionPropertyGridEditor), GetType(Drawing.Design.UITypeEditor))>
	Public Property WireCodes As StringArray
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).WireCodes
		End Get
		Set(value As StringArray)
			' A Nothing value leaves the codes untouched and records no undo step, so passing
			' Nothing cannot clear them.
			If value IsNot Nothing Then
				' The start call (True) and end call (False) carry the same label and enclose only
				' the assignment; any extra edit meant to undo together with the codes has to go
				' between them.
				UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Change wire codes")
				DirectCast(_fig, CustomVDFObjects.Plan.WireLine).WireCodes = value
				UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Change wire codes")
			End If
		End Set
	End Property

	''' <summary>
	''' Same bracketed pattern as WireCodes but stored on the BaseSymbol part; Overridable so a
	''' derived wrapper can replace it.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Codes")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Select the item codes")>
	<ComponentModel.DisplayName("Item codes")>
	<ComponentModel.TypeConverter(GetType(WireCodesConverter))>
	<ComponentModel.Editor(GetType(WireCodesConverter.WireCodesSelectionPropertyGridEditor), GetType(Drawing.Design.UITypeEditor))>
	Public Overridable Property ItemCodes As StringArray
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.BaseSymbol).ItemCodes
		End Get
		Set(value As StringArray)
			If value IsNot Nothing Then
				UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Change item codes")
				DirectCast(_fig, CustomVDFObjects.Plan.BaseSymbol).ItemCodes = value
				UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Change item codes")
			End If
		End Set
	End Property
	''' <summary>
	''' A single string edited with the same converter and editor as the code lists; Nothing is
	''' ignored as for the lists, but an empty string is written and bracketed like any other value.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Codes")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Select the item codes")>
	<ComponentModel.DisplayName("Group code")>
	<ComponentModel.TypeConverter(GetType(WireCodesConverter))>
	<ComponentModel.Editor(GetType(WireCodesConverter.WireCodesSelectionPropertyGridEditor), GetType(Drawing.Design.UITypeEditor))>
	Public Overridable Property GroupCode As String
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.BaseSymbol).GroupCode
		End Get
		Set(value As String)
			If value IsNot Nothing Then
				UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Change item group code")
				DirectCast(_fig, CustomVDFObjects.Plan.BaseSymbol).GroupCode = value
				UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Change item group code")
			End If
		End Set
	End Property

	''' <summary>
	''' Builds a new SymbolFigureItem on every read, sharing this section's library, so two reads
	''' give two distinct wrapper objects over the same start symbol.
	''' </summary>
	<ComponentModel.Category("Wiring connections")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.DisplayName("Starting")>
	<ComponentModel.TypeConverter(GetType(GeneralSymbolConverter))>
	Public ReadOnly Property SymbolStart As SymbolFigureItem
		Get
			Dim sym As CustomVDFObjects.Plan.GeneralSymbol = DirectCast(_fig, CustomVDFObjects.Plan.WireLine).StartSymbol
			If sym IsNot Nothing Then
				Return New SymbolFigureItem(sym, _s)
			End If
			' A wire with no start symbol yields Nothing rather than a wrapper around Nothing.
			Return Nothing
		End Get
	End Property

	''' <summary>
	''' Mirror of SymbolStart, built from the wire's EndSymbol.
	''' </summary>
	<ComponentModel.Category("Wiring connections")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.DisplayName("Ending")>
	<ComponentModel.TypeConverter(GetType(GeneralSymbolConverter))>
	Public ReadOnly Property SymbolEnd As SymbolFigureItem
		Get
			Dim sym As CustomVDFObjects.Plan.GeneralSymbol = DirectCast(_fig, CustomVDFObjects.Plan.WireLine).EndSymbol
			If sym IsNot Nothing Then
				Return New SymbolFigureItem(sym, _s)
			End If
			Return Nothing
		End Get
	End Property

	''' <summary>
	''' Read and written on the GeneralSymbol part; no range check or undo step is made, so a
	''' negative or zero elevation is stored as given.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("General")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Set the elevation in meters starting from the floor level")>
	<ComponentModel.DisplayName("Elevation(m)")>
	Public Property Elevation As Double
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.GeneralSymbol).Elevation
		End Get
		Set(value As Double)
			DirectCast(_fig, CustomVDFObjects.Plan.GeneralSymbol).Elevation = value
		End Set
	End Property
	''' <summary>
	''' Read-only flag taken from the GeneralSymbol part and shown as Yes or No.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
	<ComponentModel.Category("General")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Yes if the symbol is assigned to a circuit")>
	<ComponentModel.DisplayName("Circuit assigned")>
	Public ReadOnly Property IsGroupAssigned As Boolean
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.GeneralSymbol).IsGroupAssigned
		End Get
	End Property

	''' <summary>
	''' Read-only integer from the GeneralSymbol part, labelled as installation points in the grid.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("General")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("The installation points of the circuit")>
	<ComponentModel.DisplayName("Circuit installation points")>
	Public ReadOnly Property FinalCircuits As Integer
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.GeneralSymbol).FinalCircuits
		End Get
	End Property

	''' <summary>
	''' Read-only total taken as is from the GeneralSymbol part; no unit conversion happens here.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("General")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("The total wire length of the circuit in meters")>
	<ComponentModel.DisplayName("Circuit length(m)")>
	Public ReadOnly Property TotalLength As Double
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.GeneralSymbol).TotalLength
		End Get
	End Property

	''' <summary>
	''' Overrides the base print flag, storing it on the BaseSymbol part.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
	<ComponentModel.Category("Printing")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Choose if this symbol will be printed or not")>
	<ComponentModel.DisplayName("Print")>
	Public Overrides Property Printable As Boolean
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.BaseSymbol).Printable
		End Get
		Set(value As Boolean)
			' The history entry is added with the new value before the figure changes, so it is
			' logged even if the assignment then throws.
			AddHistory("Printable", value)
			DirectCast(_fig, CustomVDFObjects.Plan.BaseSymbol).Printable = value
		End Set
	End Property

       ''' <summary>
       ''' Library given at construction and passed to every SymbolFigureItem this class creates;
       ''' nothing here reassigns it.
       ''' </summary>
       Private _s As ElectricalOMCommon.SymbolsLibrary

	''' <summary>
	''' First of the end-arrow settings, grouped under Wiring Arrow End; the start arrow has its own
	''' matching set in separate WireLine members.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Wiring Arrow End")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Arrow extra length for wiring measurements")>
	<ComponentModel.DisplayName("Length for measurements")>
	Public Property ExtraLength As Double
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ExtraLength
		End Get
		Set(value As Double)
			DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ExtraLength = value
		End Set
	End Property

	''' <summary>
	''' Label for the end arrow, written without a Nothing check, so Nothing reaches the WireLine
	''' unchanged.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Wiring Arrow End")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Arrow label when using arrow")>
	<ComponentModel.DisplayName("Arrow label")>
	Public Property ArrowText As String
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ArrowText
		End Get
		Set(value As String)
			DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ArrowText = value
		End Set
	End Property

	''' <summary>
	''' Switches the end arrow on or off; the arrow object that ArrowScale reads may still be
	''' Nothing whatever this flag says, as the scale getter checks it separately.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
	<ComponentModel.Category("Wiring Arrow End")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Use wiring arrow")>
	<ComponentModel.DisplayName("Use arrow")>
	Public Property UseArrowAtEnd As Boolean
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).UseArrowAtEnd
		End Get
		Set(value As Boolean)
			DirectCast(_fig, CustomVDFObjects.Plan.WireLine).UseArrowAtEnd = value
		End Set
	End Property

	''' <summary>
	''' Scale comes from the ScaleAll of the wire's Arrow object rather than from a WireLine field.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Wiring Arrow End")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Scale of the wiring arrow")>
	<ComponentModel.DisplayName("Arrow scale")>
	Public Property ArrowScale As Double
		Get
			' With no arrow object the scale reads as 1 so the grid always has a number to show.
			If DirectCast(_fig, CustomVDFObjects.Plan.WireLine).Arrow Is Nothing Then
				Return 1
			End If
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).Arrow.ScaleAll
		End Get
		Set(ByVal value As Double)
			' A scale set while no arrow exists is dropped without error: setting 2.5 then reads
			' back 1 until an arrow is present.
			If DirectCast(_fig, CustomVDFObjects.Plan.WireLine).Arrow IsNot Nothing Then
				DirectCast(_fig, CustomVDFObjects.Plan.WireLine).Arrow.ScaleAll = value
			End If
		End Set
	End Property

	''' <summary>
	''' Start-arrow counterpart of ExtraLength, kept in its own WireLine member.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Wiring Arrow Start")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Arrow extra length for wiring measurements")>
	<ComponentModel.DisplayName("Length for measurements")>
	Public Property ExtraLengthStart As Double
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ExtraLengthStart
		End Get
		Set(value As Double)
			DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ExtraLengthStart = value
		End Set
	End Property

	''' <summary>
	''' Label for the start arrow, written without a Nothing check like ArrowText.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Wiring Arrow Start")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Arrow label when using arrow")>
	<ComponentModel.DisplayName("Arrow label")>
	Public Property ArrowStartText As String
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ArrowStartText
		End Get
		Set(value As String)
			DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ArrowStartText = value
		End Set
	End Property

	''' <summary>
	''' Start-arrow counterpart of UseArrowAtEnd.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
	<ComponentModel.Category("Wiring Arrow Start")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Use wiring arrow")>
	<ComponentModel.DisplayName("Use arrow")>
	Public Property UseArrowAtStart As Boolean
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).UseArrowAtStart
		End Get
		Set(value As Boolean)
			DirectCast(_fig, CustomVDFObjects.Plan.WireLine).UseArrowAtStart = value
		End Set
	End Property

	''' <summary>
	''' Same fallback as ArrowScale, but checked against ArrowStart instead of Arrow, so the two
	''' scales are independent.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Wiring Arrow Start")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Scale of the wiring arrow")>
	<ComponentModel.DisplayName("Arrow scale")>
	Public Property ArrowScaleStart As Double
		Get
			If DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ArrowStart Is Nothing Then
				Return 1
			End If
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ArrowStart.ScaleAll
		End Get
		Set(ByVal value As Double)
			If DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ArrowStart IsNot Nothing Then
				DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ArrowStart.ScaleAll = value
			End If
		End Set
	End Property

	''' <summary>
	''' Extra length at the start of the wire, stored on the WireLine with no range check.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Wiring measurements")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Extra starting length")>
	<ComponentModel.DisplayName("Starting length")>
	Public Property StartLength As Double
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).StartLength
		End Get
		Set(value As Double)
			DirectCast(_fig, CustomVDFObjects.Plan.WireLine).StartLength = value
		End Set
	End Property

	''' <summary>
	''' Direction of the extra starting length, typed by the WireLine's own EnumWireDirection so the
	''' grid offers its members.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Wiring measurements")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Extra starting length direction")>
	<ComponentModel.DisplayName("Starting direction")>
	Public Property StartDirection As CustomVDFObjects.Plan.WireLine.EnumWireDirection
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).StartDirection
		End Get
		Set(value As CustomVDFObjects.Plan.WireLine.EnumWireDirection)
			DirectCast(_fig, CustomVDFObjects.Plan.WireLine).StartDirection = value
		End Set
	End Property

	''' <summary>
	''' Extra length at the end of the wire, stored like StartLength.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Wiring measurements")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Extra ending length")>
	<ComponentModel.DisplayName("Ending length")>
	Public Property EndLength As Double
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).EndLength
		End Get
		Set(value As Double)
			DirectCast(_fig, CustomVDFObjects.Plan.WireLine).EndLength = value
		End Set
	End Property

	''' <summary>
	''' Direction of the extra ending length, using the same enum as StartDirection.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Wiring measurements")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Extra ending direction")>
	<ComponentModel.DisplayName("Ending direction")>
	Public Property EndDirection As CustomVDFObjects.Plan.WireLine.EnumWireDirection
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).EndDirection
		End Get
		Set(value As CustomVDFObjects.Plan.WireLine.EnumWireDirection)
			DirectCast(_fig, CustomVDFObjects.Plan.WireLine).EndDirection = value
		End Set
	End Property

	''' <summary>
	''' Yes/No flag on the WireLine, written directly with no undo step.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
	<ComponentModel.Category("Wiring measurements")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Exclude from measurement")>
	<ComponentModel.DisplayName("Exclude from measurement")>
	Public Property ExcludeFromMeasurement As Boolean
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ExcludeFromMeasurement
		End Get
		Set(value As Boolean)
			DirectCast(_fig, CustomVDFObjects.Plan.WireLine).ExcludeFromMeasurement = value
		End Set
	End Property

	''' <summary>
	''' Read-only length taken as is from the WireLine; nothing here adds the start, end or arrow
	''' extra lengths to it.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.Category("Wiring measurements")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("The wire length in meters")>
	<ComponentModel.DisplayName("Length(m)")>
	Public ReadOnly Property Length As Double
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).Length
		End Get
	End Property

	''' <summary>
	''' Curved or straight drawing flag, written directly to the WireLine.
	''' </summary>
	<System.Reflection.Obfuscation(Feature:="renaming")>
	<ComponentModel.Browsable(True)>
	<ComponentModel.TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
	<ComponentModel.Category("Figure")>
	<ComponentModel.DefaultValue("")>
	<ComponentModel.Description("Choose if the wiring figure is curved or not")>
	<ComponentModel.DisplayName("Curved wire")>
	Public Property CurvedWiring As Boolean
		Get
			Return DirectCast(_fig, CustomVDFObjects.Plan.WireLine).CurvedWiring
		End Get
		Set(value As Boolean)
			DirectCast(_fig, CustomVDFObjects.Plan.WireLine).CurvedWiring = value
		End Set
	End Property
End Class

''' <summary>
''' Adds no properties of its own; the constructor only stores the figure so the inherited members
''' have something to read.
''' </summary>
Public Class LineFigure
       Inherits BasePropertyFigureItem
	Sub New(f As vdFigure)
		_fig = f
	End Sub
End Class
''' <summary>
''' Same single-step constructor as LineFigure, for rectangles.
''' </summary>
Public Class RectangleFigure
       Inherits BasePropertyFigureItem
	Sub New(f As vdFigure)
		_fig = f
	End Sub
End Class
''' <summary>
''' Same single-step constructor, for circles.
''' </summary>
Public Class CircleFigure
	Inherits BasePropertyFigureItem
	Sub New(f As vdFigure)
		_fig = f
	End Sub
End Class
''' <summary>
''' Same single-step constructor, for polylines.
''' </summary>
Public Class PolylineFigure
	Inherits BasePropertyFigureItem
	Sub New(f As vdFigure)
		_fig = f
	End Sub
End Class
''' <summary>
''' Same single-step constructor, for arcs.
''' </summary>
Public Class ArcFigure
       Inherits BasePropertyFigureItem
	Sub New(f As vdFigure)
		_fig = f
	End Sub
End Class
''' <summary>
''' Same single-step constructor, for ellipses.
''' </summary>
Public Class EllipseFigure
       Inherits BasePropertyFigureItem
	Sub New(f As vdFigure)
		_fig = f
	End Sub
End Class

   ''' <summary>
   ''' Base class of WireSection; its constructor is the one WireSection calls, which is how a wire
   ''' section's _fig gets set.
   ''' </summary>
   Public Class Figure
       Inherits BasePropertyFigureItem
       Sub New(ByVal f As vdFigure)
           _fig = f
       End Sub
   End Class
   ''' <summary>
   ''' Same single-step constructor, for text figures.
   ''' </summary>
   Public Class TextFigure
       Inherits BasePropertyFigureItem
       Sub New(ByVal f As vdFigure)
           _fig = f
       End Sub
   End Class
''' <summary>
''' Same single-step constructor, for leaders.
''' </summary>
Public Class LeaderFigure
	Inherits BasePropertyFigureItem
	Sub New(f As vdFigure)
		_fig = f
	End Sub
End Class
''' <summary>
''' Same single-step constructor, for dimensions.
''' </summary>
Public Class DimensionFigure
       Inherits BasePropertyFigureItem
	Sub New(f As vdFigure)
		_fig = f
	End Sub
End Class
''' <summary>
''' Wall wrapper whose only extra property keeps the width in the figure's extended properties
''' instead of in its geometry.
''' </summary>
Public Class WallFigure
       Inherits BasePropertyFigureItem
	Sub New(f As vdFigure)
		_fig = f
	End Sub

	''' <summary>
	''' The width is stored under the extended-property key Wall; it is not in the component model
	''' attribute set, so it takes the grid's default treatment.
	''' </summary>
	Property WallWidth As Double
		Get
			' CDbl converts whatever is stored under the key, and a stored value that cannot be
			' converted to a number throws InvalidCastException.
			Return CDbl(_fig.XProperties("Wall"))
		End Get
		Set(value As Double)
			_fig.XProperties("Wall") = value
			' The setter requires the figure to be a polyline; any other figure type throws here,
			' after the width has already been written.
			Dim w As vdPolyline = DirectCast(_fig, vdPolyline)
			For i As Integer = 0 To w.VertexList.Count - 1
			Next
			' Update is called on the polyline only after the width is stored, so it runs with the
			' new value in place.
			w.Update()
		End Set
	End Property
End Class
