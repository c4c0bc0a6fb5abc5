' Holds serializable records of warning revisions, including a per-warning item that also names
' the circuit it belongs to. A Boolean converter shows and parses values as "No" and "Yes".
Imports System.Windows.Forms

''' <summary>
''' Describe a revision for warning, ignore the warning or define a custom warning for an object
''' </summary>
''' <remarks>If exclude is true we want to ignore this warning</remarks>
<Serializable()>
Public Class WarningRevision

    Public Property Description() As String
    Public Property Exclude() As Boolean
    Public Property RevisionDate As Date
    Public Property Engineer As String

    Private _revisions As List(Of WarningRevision) = New List(Of WarningRevision)

End Class

<Serializable()>
Public Class WarningRevisionItem

    Public element As Tree.TreeNode
    Public Warning As String
    Public WarningType As EnumWarnignType
    Public WarningSeverity As EnumWarnignSeverity
    Public RevisionComment As String
    Public RevisionDate As Date
    Public Exclude As Boolean

    ''' <summary>
    ''' Supplies show their tree text, and any other node is cast to element and described without
    ''' its parent.
    ''' </summary>
    Public ReadOnly Property Circuit As String
        Get
            If TypeOf element Is supply Then
                Return element.Text
            Else
                Return CType(element, element).GetDescriptionWithParent(False)
            End If
        End Get
    End Property

End Class

Public Class YesNoConverter
    Inherits System.ComponentModel.BooleanConverter

    Private values As String()

    Public Sub New()
        MyBase.New()

        ' Index 0 holds the False label and index 1 the True label, matching the order ConvertFrom
        ' checks.
        values = New String(1) {}
        values(0) = "No"
        values(1) = "Yes"
    End Sub

    Public Overrides Function ConvertFrom(
            ByVal context As System.ComponentModel.ITypeDescriptorContext,
            ByVal culture As System.Globalization.CultureInfo,
            ByVal value As Object) As Object
        ' Non-string input becomes Nothing and so matches neither label.
        Dim stringValue As String = TryCast(value, String)

        If values(0) = stringValue Then
            Return False
        ElseIf values(1) = stringValue Then
            Return True
        Else
            ' Text other than the exact labels, such as "True", is left to BooleanConverter's own
            ' parsing.
            Return MyBase.ConvertFrom(context, culture, value)
        End If
    End Function

End Class
