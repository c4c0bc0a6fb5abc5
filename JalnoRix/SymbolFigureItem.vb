' Exposes one plan symbol figure to a property grid, so that editing a grid row changes the symbol
' in the drawing. Every property reads or writes straight through to the wrapped figure held in
' _fig, cast to either BaseSymbol or GeneralSymbol. Attributes set each property's grid category,
' caption, converter and editor. Monochrome, ItemCodes, GroupCode, IncludeSymbol and Symbol wrap
' their change in a pair of UnderSaveUndoAction calls (True before, False after) on the plan found
' from the figure's document. Printable records history through the base class first, and the
' remaining setters assign directly with no undo bracket.
Imports System.ComponentModel
Imports MiviTro.Professional.vdFigures

''' <summary>
''' Grid wrapper around a single figure. The figure must be supplied through the constructor,
''' because every accessor dereferences _fig without a null check.
''' </summary>
Public Class SymbolFigureItem
    Inherits BasePropertyFigureItem

    ''' <summary>
    ''' Symbols library passed in at construction; it is read back unchanged through both Slib and
    ''' Library.
    ''' </summary>
    Private _s As ElectricalOMCommon.SymbolsLibrary

    ''' <summary>
    ''' Hidden from the grid and returns the same object as _fig, so code that goes through Figure
    ''' and code that uses _fig act on one figure.
    ''' </summary>
    <Browsable(False)>
    <Category("Figure")>
    <DisplayName("Type properties")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Overrides ReadOnly Property Figure As MiviTro.Professional.vdPrimaries.vdFigure
        Get
            Return _fig
        End Get
    End Property
    ''' <summary>
    ''' Maps the figure's pen colour mode to a yes/no row: the getter reports True whenever the pen
    ''' colour is not ByBlock.
    ''' </summary>
    <Browsable(True)>
    <Category("Symbol Colour")>
    <DisplayName("Monochrome")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property Monochrome As Boolean
        Get
            Return Not Figure.PenColor.ByBlock
        End Get
        Set(value As Boolean)

            ' Opens the undo bracket before any change. The matching False call must run after the
            ' colour is assigned, or the action is left open.
            Functions.UnderSaveUndoAction(Functions.DOC_TO_PLAN(_fig.Document), True, "Monochrome")
            ' Works on a clone of the pen colour, and the figure's colour is replaced by assigning
            ' the clone rather than being edited in place.
            Dim f As MiviTro.Professional.vdObjects.vdColor = Figure.PenColor.Clone
            ' False selects ByBlock, which makes the getter read back False. True selects ByLayer
            ' instead.
            If value = False Then
                f.ByBlock = True
            Else
                f.ByLayer = True
            End If
            ' The modified clone becomes the figure's pen colour; only after this does the closing
            ' undo call follow.
            Figure.PenColor = f
            Functions.UnderSaveUndoAction(Functions.DOC_TO_PLAN(_fig.Document), False, "Monochrome")
        End Set

    End Property
    ''' <summary>
    ''' Hidden accessor to the library given at construction; it returns the same reference as
    ''' Library.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property Slib As ElectricalOMCommon.SymbolsLibrary
        Get
            Return _s
        End Get
    End Property
    ''' <summary>
    ''' The figure is stored in the inherited _fig field, and slib in _s. Neither is checked for
    ''' Nothing.
    ''' </summary>
    Sub New(ByVal f As MiviTro.Professional.vdPrimaries.vdFigure, ByVal slib As ElectricalOMCommon.SymbolsLibrary)
        _fig = f
        _s = slib

    End Sub

    ''' <summary>
    ''' Item codes are held on the figure as BaseSymbol. A figure that is not a BaseSymbol makes
    ''' CType throw InvalidCastException in both the getter and the setter.
    ''' </summary>
    <Browsable(True)>
    <Category("Codes")>
    <TypeConverter(GetType(WireCodesConverter))>
    <DisplayName("Item codes")>
    <DefaultValue("")>
    <Editor(GetType(WireCodesConverter.WireCodesSelectionPropertyGridEditor), GetType(System.Drawing.Design.UITypeEditor))>
    <Description("Select the item codes")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Overridable Property ItemCodes As MiviTro.Professional.vdCollections.StringArray
        Get
            Return CType(_fig, CustomVDFObjects.Plan.BaseSymbol).ItemCodes
        End Get
        Set(value As MiviTro.Professional.vdCollections.StringArray)

            ' A Nothing value is ignored completely: the codes are not changed and no undo entry
            ' is recorded.
            If Not value Is Nothing Then
                Functions.UnderSaveUndoAction(Functions.DOC_TO_PLAN(_fig.Document), True, "Change item codes")
                CType(_fig, CustomVDFObjects.Plan.BaseSymbol).ItemCodes = value
                Functions.UnderSaveUndoAction(Functions.DOC_TO_PLAN(_fig.Document), False, "Change item codes")
            End If

        End Set

    End Property

    ''' <summary>
    ''' The same grid editor and converter as ItemCodes, but here they act on a single string stored
    ''' as the symbol's GroupCode.
    ''' </summary>
    <Browsable(True)>
    <Category("Codes")>
    <TypeConverter(GetType(WireCodesConverter))>
    <DisplayName("Group code")>
    <DefaultValue("")>
    <Editor(GetType(WireCodesConverter.WireCodesSelectionPropertyGridEditor), GetType(System.Drawing.Design.UITypeEditor))>
    <Description("Select the group codes")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Overridable Property GroupCode As String
        Get
            Return CType(_fig, CustomVDFObjects.Plan.BaseSymbol).GroupCode
        End Get
        Set(value As String)

            ' As with ItemCodes, Nothing leaves the group code untouched and opens no undo action,
            ' while an empty string is stored.
            If Not value Is Nothing Then
                Functions.UnderSaveUndoAction(Functions.DOC_TO_PLAN(_fig.Document), True, "Change item group code")
                CType(_fig, CustomVDFObjects.Plan.BaseSymbol).GroupCode = value
                Functions.UnderSaveUndoAction(Functions.DOC_TO_PLAN(_fig.Document), False, "Change item group code")
            End If

        End Set

    End Property
    ''' <summary>
    ''' Yes/no row that controls whether the symbol itself is counted as a code item. Unlike the two
    ''' code setters above, this one has no guard and always brackets the change in undo calls.
    ''' </summary>
    <Browsable(True)>
    <Category("Codes")>
    <DisplayName("Symbol as code")>
    <DefaultValue("")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <Description("Include as a code item the list of materials report")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Overridable Property IncludeSymbol As Boolean
        Get
            Return CType(_fig, CustomVDFObjects.Plan.BaseSymbol).InclSymbol
        End Get
        Set(value As Boolean)
            ' Opens the undo action, flips InclSymbol, then closes the action, all in a fixed
            ' order.
            Functions.UnderSaveUndoAction(Functions.DOC_TO_PLAN(_fig.Document), True, "Include symbol")
            CType(_fig, CustomVDFObjects.Plan.BaseSymbol).InclSymbol = value
            Functions.UnderSaveUndoAction(Functions.DOC_TO_PLAN(_fig.Document), False, "Include symbol")
        End Set

    End Property

    ''' <summary>
    ''' The grid shows the block used by the symbol's Insert. Changing it swaps the block on a copy
    ''' of that Insert instead of rebuilding the symbol.
    ''' </summary>
    <Browsable(True)>
    <Category("Figure")>
    <DisplayName("Symbol")>
    <TypeConverter(GetType(SymbolConverter))>
    <DefaultValue("")>
    <Editor(GetType(SymbolConverter.SymbolsSelectionPropertyGridEditor), GetType(System.Drawing.Design.UITypeEditor))>
    <Description("Select the symbol")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Overridable Property Symbol As MiviTro.Professional.vdPrimaries.vdBlock
        Get
            Return CType(_fig, CustomVDFObjects.Plan.BaseSymbol).Insert.Block
        End Get
        Set(value As MiviTro.Professional.vdPrimaries.vdBlock)
            ' Nothing is ignored without an undo entry, so the current block stays in place.
            If Not value Is Nothing Then
                Functions.UnderSaveUndoAction(Functions.DOC_TO_PLAN(_fig.Document), True, "Change symbol")
                Dim ins As vdInsert = Nothing
                ' Clones the existing Insert into the figure's own document. Position and other
                ' insert settings carry over, and only the block is replaced on the copy.
                ins = CType(CType(CType(_fig, CustomVDFObjects.Plan.BaseSymbol).Insert, MiviTro.Professional.vdObjects.vdPrimary).Clone(_fig.Document), vdInsert)
                ' The block is set and the insert updated before the copy is attached, so the
                ' figure receives an insert that already reflects the new block.
                ins.Block = value
                ins.Update()
                CType(_fig, CustomVDFObjects.Plan.BaseSymbol).Insert = ins
                ' The figure is refreshed after the new insert is attached. The closing undo call
                ' comes after both Update calls.
                _fig.Update()
                Functions.UnderSaveUndoAction(Functions.DOC_TO_PLAN(_fig.Document), False, "Change symbol")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Every property from here to AcceptConnections and beyond casts to GeneralSymbol, not
    ''' BaseSymbol. A figure that is a BaseSymbol but not a GeneralSymbol makes these rows throw
    ''' InvalidCastException. These setters write directly, with no undo bracket and no history
    ''' entry.
    ''' </summary>
    <Browsable(True)>
    <Category("Label")>
    <DisplayName("Note")>
    <DefaultValue("")>
    <Description("Set the symbol's label text")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property Text As String
        Get
            ' Reads the general label text; the grid caption for it is Note.
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).LabelGeneral
        End Get
        Set(value As String)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).LabelGeneral = value
        End Set
    End Property

    ''' <summary>
    ''' Label style uses the enum declared on BaseSymbol, shown through a description converter, but
    ''' it is read and written on the GeneralSymbol cast.
    ''' </summary>
    <Browsable(True)>
    <Category("Label")>
    <DisplayName("Style")>
    <DefaultValue("")>
    <Description("Set how the label of the symbol will be presented")>
    <TypeConverter(GetType(ElectricalOMCommon.EnumDescConverter))>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property Style As CustomVDFObjects.Plan.BaseSymbol.EnumLabelStyle
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).LabelStyle
        End Get
        Set(value As CustomVDFObjects.Plan.BaseSymbol.EnumLabelStyle)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).LabelStyle = value
        End Set
    End Property


    ''' <summary>
    ''' Free-text prefix stored as PrefixString. Whether it appears on the label depends on
    ''' ShowCircuitPrefix.
    ''' </summary>
    <Browsable(True)>
    <Category("Label")>
    <DisplayName("Circuit prefix")>
    <DefaultValue("")>
    <Description("Set the symbol's circuit prefix")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property Prefix As String
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).PrefixString
        End Get
        Set(value As String)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).PrefixString = value
        End Set
    End Property
    ''' <summary>
    ''' The Show rows that follow are independent flags on the symbol, each shown as a yes/no row
    ''' and each stored as given.
    ''' </summary>
    <Browsable(True)>
    <Category("Label")>
    <DisplayName("Show notes")>
    <DefaultValue("")>
    <Description("Choose to show the notes on label")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property ShowNote As Boolean
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ShowNote
        End Get
        Set(value As Boolean)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ShowNote = value
        End Set
    End Property
    <Browsable(True)>
    <Category("Label")>
    <DisplayName("Show circuit prefix")>
    <DefaultValue("")>
    <Description("Choose to show circuit prefix on label")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property ShowCircuitPrefix As Boolean
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ShowCircuitPrefix
        End Get
        Set(value As Boolean)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ShowCircuitPrefix = value
        End Set
    End Property
    <Browsable(True)>
    <Category("Label")>
    <DisplayName("Show circuit feeder")>
    <DefaultValue("")>
    <Description("Choose to show circuit feeder on label")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property ShowFeeder As Boolean
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ShowFeeder
        End Get
        Set(value As Boolean)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ShowFeeder = value
        End Set
    End Property
    <Browsable(True)>
    <Category("Label")>
    <DisplayName("Show circuit way")>
    <DefaultValue("")>
    <Description("Choose to show circuit way on label")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property ShowWay As Boolean
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ShowWay
        End Get
        Set(value As Boolean)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ShowWay = value
        End Set
    End Property
    ''' <summary>
    ''' Label text height, passed through without rounding or range checks.
    ''' </summary>
    <Browsable(True)>
    <Category("Label")>
    <DisplayName("Text Height")>
    <DefaultValue("")>
    <Description("Text height")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property TextHeight As Double
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).TextHeight
        End Get
        Set(value As Double)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).TextHeight = value
        End Set
    End Property
    ''' <summary>
    ''' Per the description, 0 means a single line of automatic width, while a width smaller than
    ''' the text produces wrapped lines.
    ''' </summary>
    <Browsable(True)>
    <Category("Label")>
    <DisplayName("Text Width")>
    <DefaultValue("")>
    <Description("Text width. If set to 0 it will auto width to one line. If less than the text's bounding box it will create new lines")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property TextBoxWidth As Double
        Get
            ' The getter rounds to 4 decimals but the setter stores the value unrounded, so a
            ' stored 2.123456 is shown as 2.1235 while the symbol keeps the full value.
            Return Math.Round(CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).TextBoxWidth, 4)
        End Get
        Set(value As Double)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).TextBoxWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the nested EnumTextJustify declared at the end of this class, and the value is passed
    ''' straight through to TextHorizontalJustify.
    ''' </summary>
    <Browsable(True)>
    <Category("Label")>
    <DisplayName("Text Justify")>
    <DefaultValue("")>
    <Description("Text justification")>
    <TypeConverter(GetType(ElectricalOMCommon.EnumDescConverter))>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property TextHorJustify As EnumTextJustify
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).TextHorizontalJustify
        End Get
        Set(value As EnumTextJustify)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).TextHorizontalJustify = value
        End Set
    End Property


    ''' <summary>
    ''' Although the caption says Visibility of the symbol, this row reads and writes the symbol's
    ''' TextVisibility, typed with the figure's VisibilityEnum.
    ''' </summary>
    <Browsable(True)>
    <Category("Label")>
    <DisplayName("Visibility")>
    <DefaultValue("")>
    <Description("Choose if the symbol is visible or not")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property TextVisibility As MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).TextVisibility
        End Get
        Set(value As MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).TextVisibility = value
        End Set
    End Property
    ''' <summary>
    ''' Label position is typed by TextPossitionEnum, declared on BaseSymbol.
    ''' </summary>
    <Browsable(True)>
    <Category("Label")>
    <DisplayName("Position")>
    <DefaultValue("")>
    <Description("Set the label position")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property TextPossition As CustomVDFObjects.Plan.BaseSymbol.TextPossitionEnum
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).TextPossition
        End Get
        Set(value As CustomVDFObjects.Plan.BaseSymbol.TextPossitionEnum)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).TextPossition = value
        End Set
    End Property

    ''' <summary>
    ''' Label rotation is stored separately from SymbolRotation below, so turning the symbol does
    ''' not go through this value.
    ''' </summary>
    <Browsable(True)>
    <Category("Label")>
    <DisplayName("Rotation")>
    <DefaultValue("")>
    <Description("Set the label rotation")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property TxtRotation As Double
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).TxtRotation
        End Get
        Set(value As Double)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).TxtRotation = value
        End Set
    End Property
    ''' <summary>
    ''' ScaleAll, ScaleX and ScaleY are three separate pass-through rows. How setting one affects
    ''' the others is decided by GeneralSymbol, not here.
    ''' </summary>
    <Browsable(True)>
    <Category("Figure")>
    <DisplayName("Scale")>
    <DefaultValue("")>
    <Description("Set the scale X and Y of the symbol")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property ScaleAll As Double
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ScaleAll
        End Get
        Set(value As Double)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ScaleAll = value
        End Set
    End Property
    <Browsable(True)>
    <Category("Figure")>
    <DisplayName("ScaleX")>
    <DefaultValue("")>
    <Description("Set the scaleX of the symbol")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property ScaleX As Double
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ScaleX
        End Get
        Set(value As Double)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ScaleX = value
        End Set
    End Property
    <Browsable(True)>
    <Category("Figure")>
    <DisplayName("ScaleY")>
    <DefaultValue("")>
    <Description("Set the scaleX of the symbol")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property ScaleY As Double
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ScaleY
        End Get
        Set(value As Double)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).ScaleY = value
        End Set
    End Property
    ''' <summary>
    ''' Symbol rotation, in degrees according to the description, stored as given on the symbol.
    ''' </summary>
    <Browsable(True)>
    <Category("Figure")>
    <DisplayName("Symbol rotation")>
    <DefaultValue("")>
    <Description("Set the symbol rotation in degrees")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property SymbolRotation As Double
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).SymbolRotation
        End Get
        Set(value As Double)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).SymbolRotation = value
        End Set
    End Property


    ''' <summary>
    ''' Yes/no flag stored on the symbol that controls whether wires may connect to it.
    ''' </summary>
    <Browsable(True)>
    <Category("General")>
    <DisplayName("Accept connections")>
    <DefaultValue("")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <Description("Choose if the symbol can accept wire connections")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property AcceptConnections As Boolean
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).AcceptConnections
        End Get
        Set(value As Boolean)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).AcceptConnections = value
        End Set
    End Property

    ''' <summary>
    ''' Per-symbol count, which the description limits to final-circuit symbols. It is stored for
    ''' any symbol without a check.
    ''' </summary>
    <Browsable(True)>
    <Category("General")>
    <DisplayName("Installation points")>
    <DefaultValue("")>
    <Description("Apply only to final circuit symbols to count the total installation points in the assigned circuit")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property InstallationPoints As Integer
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).InstallationPoints
        End Get
        Set(value As Integer)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).InstallationPoints = value
        End Set
    End Property
    ''' <summary>
    ''' Elevation in metres above floor level, with no range check.
    ''' </summary>
    <Browsable(True)>
    <Category("General")>
    <DisplayName("Elevation(m)")>
    <DefaultValue("")>
    <Description("Set the elevation in meters starting from the floor level")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Property Elevation As Double
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).Elevation
        End Get
        Set(value As Double)
            CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).Elevation = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only and computed by the symbol, so the grid shows it without allowing edits. The same
    ''' holds for FinalCircuits and TotalLength.
    ''' </summary>
    <Browsable(True)>
    <Category("General")>
    <DisplayName("Circuit assigned")>
    <DefaultValue("")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <Description("Yes if the symbol is assigned to a circuit")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public ReadOnly Property IsGroupAssigned As Boolean
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).IsGroupAssigned
        End Get
    End Property
    ''' <summary>
    ''' Despite the property name, this row shows the circuit's installation points as reported by
    ''' the symbol's FinalCircuits.
    ''' </summary>
    <Browsable(True)>
    <Category("General")>
    <DisplayName("Circuit installation points")>
    <DefaultValue("")>
    <Description("The installation points of the circuit")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public ReadOnly Property FinalCircuits As Integer
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).FinalCircuits
        End Get
    End Property
    ''' <summary>
    ''' Read-only total wire length in metres, taken from the symbol.
    ''' </summary>
    <Browsable(True)>
    <Category("General")>
    <DisplayName("Circuit length(m)")>
    <DefaultValue("")>
    <Description("The total wire length of the circuit in meters")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public ReadOnly Property TotalLength As Double
        Get
            Return CType(_fig, CustomVDFObjects.Plan.GeneralSymbol).TotalLength
        End Get
    End Property
    ''' <summary>
    ''' Overrides the base printing flag and shows it as a yes/no row.
    ''' </summary>
    <Browsable(True)>
    <Category("Printing")>
    <DisplayName("Print")>
    <DefaultValue("")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <Description("Choose if this symbol will be printed or not")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Overrides Property Printable As Boolean
        Get
            Return CType(_fig, CustomVDFObjects.Plan.BaseSymbol).Printable
        End Get
        Set(value As Boolean)
            ' History is recorded with the new value before the symbol changes, so the entry is
            ' written even if the assignment that follows throws.
            MyBase.AddHistory("Printable", value)
            CType(_fig, CustomVDFObjects.Plan.BaseSymbol).Printable = value
        End Set
    End Property
    ''' <summary>
    ''' This row and PrintSymbolLineWeight go through Figure rather than _fig, which is the same
    ''' object, and set no history entry.
    ''' </summary>
    <Browsable(True)>
    <Category("Printing")>
    <DisplayName("Print symbol colour")>
    <DefaultValue("")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <Description("Print symbol colour")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Overrides Property PrintSymbolColor As Boolean
        Get
            Return CType(Figure, CustomVDFObjects.Plan.BaseSymbol).PrintSymbolColor
        End Get
        Set(value As Boolean)
            CType(Figure, CustomVDFObjects.Plan.BaseSymbol).PrintSymbolColor = value
        End Set
    End Property
    <Browsable(True)>
    <Category("Printing")>
    <DisplayName("Print symbol line weight")>
    <DefaultValue("")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <Description("Print symbol line weight")>
    <System.Reflection.Obfuscation(Feature:="renaming")>
    Public Overrides Property PrintSymbolLineWeight As Boolean
        Get
            Return CType(Figure, CustomVDFObjects.Plan.BaseSymbol).PrintSymbolLineWeight
        End Get
        Set(value As Boolean)
            CType(Figure, CustomVDFObjects.Plan.BaseSymbol).PrintSymbolLineWeight = value
        End Set
    End Property

    ''' <summary>
    ''' Second hidden accessor for the same library reference returned by Slib.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property Library As ElectricalOMCommon.SymbolsLibrary
        Get
            Return _s
        End Get
    End Property

    ''' <summary>
    ''' Text justification choices for the TextHorJustify row. The members carry explicit,
    ''' non-consecutive values; keep them as they are, since values of this type are written to and
    ''' read from the symbol's TextHorizontalJustify.
    ''' </summary>
    Public Enum EnumTextJustify
        Left = 0
        Right = 2
        Center = 6
        Aligned = 103
        Fit = 105

    End Enum
End Class
