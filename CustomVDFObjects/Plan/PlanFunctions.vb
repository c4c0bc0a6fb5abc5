' Holds module-wide flags shared by the plan code, plus two extension methods on vdXProperties.
' SetXProperty finds a property by name, creates and adds it when absent, then sets its value.
' GetXPropertyValue reads that value back.
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry
Imports MiviTro.Professional.ConstantParts
Imports MiviTro.Professional.Constants
Imports MiviTro.Actions
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Render
Imports System.Windows.Forms
Imports System.Math


Namespace Plan
Public Module PlanFunctions
    Public underPlanRebuildTree As Boolean
    Public DoNotUndo As Boolean
    Public CountObjects As Integer = 0
    Public NotStoreUndoProperties() As String = {""}
    Public ValueChangedFromPropertyGrid As Boolean = False
    Public isUnderUndoRedoAction As Boolean
    Public isUnderTreeLAfterSelect As Boolean
    Public UnderSave As Boolean

    <Runtime.CompilerServices.Extension()> Public Sub SetXProperty(ByRef Props As vdXProperties, ByVal PropName As Object, ByVal PropValue As Object, Optional UndeDescription As String = "")
        Dim Prop As vdXProperty = Props.FindName(PropName)
        ' Props must also be a vdBaseObject, or this cast throws before anything is changed.
        Dim Doc As vdDocument = CType(Props, vdBaseObject).Document
        ' A new property is given the owner's document before it is named and added, so a later
        ' call with the same name only updates its value.
        If Prop Is Nothing Then
            Prop = New vdXProperty()
            Prop.SetUnRegisterDocument(Doc)
            Prop.Name = PropName
            Props.AddItem(Prop)
        End If

        Prop.PropValue = PropValue
    End Sub

    <Runtime.CompilerServices.Extension()> Public Function GetXPropertyValue(ByVal Props As vdXProperties, ByVal PropName As Object) As Object
        Dim Prop As vdXProperty = Props.FindName(PropName)
        ' An absent property and a property holding Nothing both give Nothing.
        If Not (Prop Is Nothing) Then Return Prop.PropValue
        Return Nothing
    End Function

    Public Sub RefreshUndoRedo()
    End Sub

End Module






End Namespace
