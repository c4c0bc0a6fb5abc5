''' <summary>
''' Holds one item's text, flags and result fields as plain auto-properties with no logic; Category
''' can reference another instance of this class, and Ref can hold any object.
''' </summary>
Public Class InsepctionItemBase
    Public Property No As String
    Public Property Description As String
    Public Property IsCategoryItem As Boolean
    Public Property DescriptionEditable As Boolean
    Public Property Category As InsepctionItemBase
    Public Property Engineer As String
    Public Property Outcome As String
    Public Property Comment As String
    Public Property Exclude As Boolean
    Public Property IsCustom As Boolean
    Public Property Ref As Object
End Class
