' Exposes a cable symbol's first label to a property grid, under the Label category, as a Size
' entry and a Text entry. The label belongs to the BaseShape handed to the constructor. Each
' setter opens an undo step on the main tree view and has the shape's owner check undo before
' changing the label. It then closes the undo step and redraws the document. The getters read the
' label directly.
Imports PelmeRa.VDFTypes


Public Class CablePropertySchematicItems
    Inherits PropertySchematicItems
    ''' <summary>
    ''' Set only by the constructor; the label properties dereference it unchecked, so it must not
    ''' be Nothing.
    ''' </summary>
    Public _Shape As BaseShape
    Public Overrides ReadOnly Property BaseShape As BaseShape
        Get
            Return _Shape
        End Get
    End Property

    Public ReadOnly Property IsIncomer() As Boolean
        Get
            If TypeOf _Shape Is IncomerIsolator Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    Sub New(s As BaseShape)
        Me._Shape = s
    End Sub


    <System.ComponentModel.DisplayName("Size")>
    <System.ComponentModel.Category("Label")>
    Public Property LabelHeight As Double
        Get
            If Not _Shape._label_one Is Nothing Then Return _Shape._label_one.Height
            ' With no label the getter yields 0, because False converts to 0 as a Double.
            Return False
        End Get
        Set(value As Double)
            ' Zero or negative sizes, a missing label or an ownerless shape change nothing and
            ' open no undo step.
            If value > 0 AndAlso Not _Shape._label_one Is Nothing AndAlso Not _Shape._owner Is Nothing Then
                Dim u As Integer
                ElectricalOMCommon.Functions._ActiveMain.TreeView1._RaiseNeedsBeginUndo("Symbol label size", False, u)
                _Shape._owner._check_undo()
                _Shape._label_one.Height = value
                _Shape._label_one.Update()
                ' Re-applies the existing text so the label is laid out again at the new height.
                _Shape._apply_label_one(_Shape.label_text(), False)
                ElectricalOMCommon.Functions._ActiveMain.TreeView1._RaiseNeedsEndUndo(u)
                _Shape.Document.Redraw(True)
            End If
        End Set
    End Property


    <System.ComponentModel.DisplayName("Text")>
    <System.ComponentModel.Category("Label")>
    <System.ComponentModel.Editor(GetType(ElectricalOMCommon.MultiLinePGTextBox), GetType(System.Drawing.Design.UITypeEditor))>
    Public Property SymbolLabel() As String
        Get
            If Not _Shape._label_one Is Nothing Then Return _Shape._label_one.TextString
            Return Nothing
        End Get
        Set(ByVal Value As String)
            ' Only Nothing is rejected; an empty string is applied like any other text.
            If Not Value Is Nothing AndAlso Not _Shape._label_one Is Nothing AndAlso Not _Shape._owner Is Nothing Then
                Dim u As Integer
                ElectricalOMCommon.Functions._ActiveMain.TreeView1._RaiseNeedsBeginUndo("Symbol label text", False, u)
                _Shape._owner._check_undo()
                _Shape._apply_label_one(Value, True)
                ElectricalOMCommon.Functions._ActiveMain.TreeView1._RaiseNeedsEndUndo(u)
                _Shape.Document.Redraw(True)
            End If
        End Set
    End Property
End Class
