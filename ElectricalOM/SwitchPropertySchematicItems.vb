' Presents a switch symbol's first label in a property grid as a Size and a Text entry, with
' IsOpen true only when the shape is an OpenSwitch. Setters wrap each label change in a begin/end
' undo pair raised on the main tree view. They let the shape's owner check undo, apply the change
' and redraw the document. Getters return 0 or Nothing when the shape has no label.
Imports PelmeRa.VDFTypes


Public Class SwitchPropertySchematicItems
    Inherits PropertySchematicItems

    ''' <summary>
    ''' Assigned once in the constructor and dereferenced without a null check by every label
    ''' property.
    ''' </summary>
    Public _Shape As BaseShape

    Public Overrides ReadOnly Property BaseShape As BaseShape
        Get
            Return _Shape
        End Get
    End Property

    Public ReadOnly Property IsOpen() As Boolean
        Get
            If TypeOf _Shape Is OpenSwitch Then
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
            Return False
        End Get
        Set(value As Double)
            ' Sizes of zero or below, a missing label or a missing owner leave the label and undo
            ' history untouched.
            If value > 0 AndAlso Not _Shape._label_one Is Nothing AndAlso Not _Shape._owner Is Nothing Then
                Dim u As Integer
                ElectricalOMCommon.Functions._ActiveMain.TreeView1._RaiseNeedsBeginUndo("Symbol label size", False, u)
                _Shape._owner._check_undo()
                _Shape._label_one.Height = value
                _Shape._label_one.Update()
                ' Reapplying the current text makes the label take on the height just set.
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
            ' An empty string passes this check and is applied; only Nothing is ignored.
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
