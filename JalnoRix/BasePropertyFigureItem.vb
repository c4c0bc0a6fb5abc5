Imports System.ComponentModel
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

''' <summary>
''' Base of the plan's property-grid items (WireSection, SymbolFigureItem, SpaceFigure, ...). Each item
''' stands for one drawing figure, kept in _fig. The item is itself a figure, so the selection that
''' the property grid shows can hold it; it is never drawn. Layer, colour, line type and line weight
''' read and write the drawing figure, and the print settings of a plain figure are kept in its
''' XProperties "Printable", "PrintSymbolColor" and "PrintSymbolLineWeight", where printing reads them.
''' </summary>
Public MustInherit Class BasePropertyFigureItem
    Inherits vdFigure

    Private _figure As vdFigure

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The drawing figure this item stands for. The item refers to the figure's document (without
    ''' belonging to it), so its history and the grid's layer and line type lists use that document.
    ''' </summary>
    Friend Property _fig As vdFigure
        Get
            Return _figure
        End Get
        Set(value As vdFigure)
            _figure = value
            If value IsNot Nothing AndAlso value.Document IsNot Nothing Then SetUnRegisterDocument(value.Document)
        End Set
    End Property

    <Browsable(False)>
    Public Overridable ReadOnly Property Figure As vdFigure
        Get
            Return _fig
        End Get
    End Property

    <Category("General")>
    <DisplayName("Layer")>
    <Description("The layer of the figure")>
    <TypeConverter(GetType(LayerTypeConverterNoExpand))>
    Public Overrides Property Layer As vdLayer
        Get
            If _fig Is Nothing Then Return MyBase.Layer
            Return _fig.Layer
        End Get
        Set(value As vdLayer)
            If _fig Is Nothing Then
                MyBase.Layer = value
            Else
                _fig.Layer = value
            End If
        End Set
    End Property

    <Category("General")>
    <DisplayName("Colour")>
    <Description("The pen colour of the figure")>
    Public Shadows Property PenColor As vdColor
        Get
            Return _fig.PenColor
        End Get
        Set(value As vdColor)
            _fig.PenColor = value
        End Set
    End Property

    <Category("General")>
    <DisplayName("Line type")>
    <Description("The line type of the figure")>
    <TypeConverter(GetType(LineTypeConverterNoExpand))>
    Public Shadows Property LineType As vdLineType
        Get
            Return _fig.LineType
        End Get
        Set(value As vdLineType)
            _fig.LineType = value
        End Set
    End Property

    <Category("General")>
    <DisplayName("Line weight")>
    <Description("The line weight of the figure")>
    Public Shadows Property LineWeight As VdConstLineWeight
        Get
            Return _fig.LineWeight
        End Get
        Set(value As VdConstLineWeight)
            _fig.LineWeight = value
        End Set
    End Property

    <Browsable(True)>
    <Category("Printing")>
    <DisplayName("Print")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <Description("Choose if this figure will be printed or not")>
    Public Overridable Property Printable As Boolean
        Get
            Return _fig.XProperties("Printable") Is Nothing OrElse CBool(_fig.XProperties("Printable"))
        End Get
        Set(value As Boolean)
            _fig.XProperties("Printable") = value
        End Set
    End Property

    <Browsable(True)>
    <Category("Printing")>
    <DisplayName("Print colour")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <Description("Print the figure in its own colour")>
    Public Overridable Property PrintSymbolColor As Boolean
        Get
            Return _fig.XProperties("PrintSymbolColor") IsNot Nothing AndAlso CBool(_fig.XProperties("PrintSymbolColor"))
        End Get
        Set(value As Boolean)
            _fig.XProperties("PrintSymbolColor") = value
        End Set
    End Property

    <Browsable(True)>
    <Category("Printing")>
    <DisplayName("Print line weight")>
    <TypeConverter(GetType(ElectricalOMCommon.YesNoConverter))>
    <Description("Print the figure with its own line weight")>
    Public Overridable Property PrintSymbolLineWeight As Boolean
        Get
            Return _fig.XProperties("PrintSymbolLineWeight") IsNot Nothing AndAlso CBool(_fig.XProperties("PrintSymbolLineWeight"))
        End Get
        Set(value As Boolean)
            _fig.XProperties("PrintSymbolLineWeight") = value
        End Set
    End Property

    ''' <summary>
    ''' The item codes of a symbol or wire figure; Nothing for other figures.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property ItemCodes As StringArray
        Get
            Dim sym = TryCast(_fig, CustomVDFObjects.Plan.BaseSymbol)
            Return If(sym Is Nothing, Nothing, sym.ItemCodes)
        End Get
    End Property

    ''' <summary>
    ''' The group code of a symbol or wire figure; Nothing for other figures.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property GroupCode As String
        Get
            Dim sym = TryCast(_fig, CustomVDFObjects.Plan.BaseSymbol)
            Return If(sym Is Nothing, Nothing, sym.GroupCode)
        End Get
    End Property

    ''' <summary>
    ''' The wire codes of a wire figure; Nothing for other figures.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property WireCodes As StringArray
        Get
            Dim wire = TryCast(_fig, CustomVDFObjects.Plan.WireLine)
            Return If(wire Is Nothing, Nothing, wire.WireCodes)
        End Get
    End Property

End Class
