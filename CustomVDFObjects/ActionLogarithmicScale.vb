Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports MiviTro.Actions
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry

''' <summary>
''' Drafting action that places a LogarithmicScale figure at the picked point and resizes it live as
''' the cursor moves.
''' </summary>
Public Class ActionLogarithmicScale


    Inherits ActionEntity

    Private figure As LogarithmicScale      'Define the vdFigure(s) which is implementing the action

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New(ByVal reference As gPoint, minX As Double, minY As Double, maxX As Double, maxY As Double, ByVal layout As MiviTro.Professional.vdPrimaries.vdLayout, IsTimeCurrent As Boolean)

        MyBase.New(reference, layout)

        figure = New LogarithmicScale
        figure.SetUnRegisterDocument(layout.Document)
        figure.setDocumentDefaults()
        figure.IsTimeCurrent = IsTimeCurrent
        ' Placeholder size of 100 by 100 is used until the first cursor move sets the real size.
        figure.width = 100
        figure.height = 100
        figure.Origin = reference
        figure.minX = minX
        figure.minY = minY
        figure.maxX = maxX
        figure.maxY = maxY
        figure.NonLogScalesStepX = 1000
        figure.NonLogScalesStepY = 1000
        figure.NonLogScale = False
        figure.Label = "log"

    End Sub
    ''' <summary>
    ''' Returns False with nothing added when the point pick or the sizing is cancelled, and True
    ''' once the figure is added to the layout.
    ''' </summary>
    Public Shared Function CmdLogarithmicScale(doc As vdDocument, minX As Double, minY As Double, maxX As Double, maxY As Double, IsTimeCurrent As Boolean) As Boolean


        Dim pt As New gPoint
        Dim ptemp As Object = doc.ActionUtility.getUserPoint  ' the action point
        doc.Prompt(Nothing)                            ' restore the prompt message

        If (ptemp Is Nothing) Then                                             ' press escape stop the action
            Return False
        ElseIf (Not (TypeOf ptemp Is gPoint)) Then                             ' right click or text in commandline end of action exit with no error
            Return False
        Else
            pt = ptemp
        End If

        Dim A As New ActionLogarithmicScale(pt, minX, minY, maxX, maxY, doc.ActiveLayOut, IsTimeCurrent)
        doc.ActionAdd(A)                         ' add the action to the collection of document
        If A.WaitToFinish() <> StatusCode.Success Then Return False


        ' The figure is moved from user to world coordinates before it is added to the layout.
        A.Entity.Transformby(doc.User2WorldMatrix)
        doc.ActionLayout.Entities.AddItem(A.Entity)
        doc.ActionDrawFigure(A.Entity)           ' define and draw the figure 

        Return True
    End Function

    Protected Overrides Sub OnMyPositionChanged(NewPosition As gPoint)
        ' Size is the cursor offset from the origin, so it goes negative when the cursor is left
        ' of or below the origin.
        figure.width = NewPosition.x - figure.Origin.x
        figure.height = NewPosition.y - figure.Origin.y
    End Sub

    ''' <summary>
    ''' Overrides the Entity
    ''' </summary>
    Public Overrides ReadOnly Property Entity() As MiviTro.Professional.vdPrimaries.vdFigure
        Get
            Return figure
        End Get
    End Property

End Class
