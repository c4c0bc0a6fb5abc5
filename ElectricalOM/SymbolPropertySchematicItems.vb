' Adapts a ProtectiveDevice shape for a property grid, exposing its price, label text and label
' size. Getters read straight from the shape and fall back to Nothing or 0 when there is no label.
' Each setter checks its input, then runs the same sequence: begin an undo group on the active
' main window's tree view, call the owner's _check_undo, apply the change, and end the group. The
' label setters also redraw the document.
Imports System.ComponentModel
Imports MiviTro.Actions
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports MiviTro.Professional.vdFigures
Public Class SymbolPropertySchematicItems
    Inherits PropertySchematicItems
    ''' <summary>
    ''' Every property dereferences this shape, so it must not be Nothing.
    ''' </summary>
    Public _Shape As ProtectiveDevice

    Public Overrides ReadOnly Property BaseShape As BaseShape
        Get
            Return _Shape
        End Get
    End Property

    <DisplayName("Price"), Category("Other")>
    Public Overridable Property Price() As Double
        Get
            Return _Shape.Price
        End Get
        Set(value As Double)
            Dim undoGroup As Integer
            ' Negative prices, and shapes without an owner, are silently ignored with no undo
            ' group opened, so setting -5 leaves the price unchanged; zero is accepted.
            If value >= 0 AndAlso _Shape._owner IsNot Nothing Then
                ' undoGroup ties this begin call to the matching end call below; keep the change between
                ' the two.
                ElectricalOMCommon.Functions._ActiveMain().TreeView1._RaiseNeedsBeginUndo("Symbol price", False, undoGroup)
                _Shape._owner._check_undo()
                _Shape.Price = value
                ElectricalOMCommon.Functions._ActiveMain().TreeView1._RaiseNeedsEndUndo(undoGroup)
            End If
        End Set
    End Property

    <Editor(GetType(ElectricalOMCommon.MultiLinePGTextBox), GetType(System.Drawing.Design.UITypeEditor))>
    <DisplayName("Text"), Category("Label")>
    Public Property SymbolLabel As String
        Get
            ' With no label the grid shows an empty value, and the setter below then does nothing.
            If _Shape._label_one IsNot Nothing Then Return _Shape._label_one.TextString
            Return Nothing
        End Get
        Set(value As String)
            Dim undoGroup As Integer
            If value IsNot Nothing AndAlso _Shape._label_one IsNot Nothing AndAlso _Shape._owner IsNot Nothing Then
                ElectricalOMCommon.Functions._ActiveMain().TreeView1._RaiseNeedsBeginUndo("Symbol label text", False, undoGroup)
                _Shape._owner._check_undo()
                _Shape._apply_label_one(value, True)
                ElectricalOMCommon.Functions._ActiveMain().TreeView1._RaiseNeedsEndUndo(undoGroup)
                _Shape.Document.Redraw(True)
            End If
        End Set
    End Property

    <DisplayName("Size"), Category("Label")>
    Public Property LabelHeight As Double
        Get
            ' Zero stands for "no label"; the setter never stores it, since it needs value > 0.
            If _Shape._label_one IsNot Nothing Then Return _Shape._label_one.Height
            Return 0
        End Get
        Set(value As Double)
            Dim undoGroup As Integer
            If value > 0 AndAlso _Shape._label_one IsNot Nothing AndAlso _Shape._owner IsNot Nothing Then
                ElectricalOMCommon.Functions._ActiveMain().TreeView1._RaiseNeedsBeginUndo("Symbol label size", False, undoGroup)
                _Shape._owner._check_undo()
                _Shape._label_one.Height = value
                _Shape._label_one.Update()
                ' Re-applies the shape's current label text after the height change, passing False
                ' where the text setter passes True.
                _Shape._apply_label_one(_Shape.label_text(), False)
                ElectricalOMCommon.Functions._ActiveMain().TreeView1._RaiseNeedsEndUndo(undoGroup)
                _Shape.Document.Redraw(True)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The BaseShape is narrowed to ProtectiveDevice on assignment, so any other shape type throws
    ''' InvalidCastException here.
    ''' </summary>
    Public Sub New(s As BaseShape)
        _Shape = s
    End Sub

End Class
