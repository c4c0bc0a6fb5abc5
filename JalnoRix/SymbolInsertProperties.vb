' Panel of insertion options for placing a symbol on a PlanDesign. While the plan is awaiting a
' symbol, toggling snap-to-wall or rotate changes how the active document locks layers, drops the
' running actions and restarts the symbol draw so the new option takes effect. The wiring box
' shows or hides the plan's wire properties group.
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Render
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.ActionTools
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports System.Windows.Forms
Imports CADLibrary.Forms
Imports DevExpress.XtraNavBar
Imports MiviTro.Professional.vdFigures
Public Class SymbolInsertProperties
    Dim _Plan As PlanDesign
    Public Sub New(ByVal p As PlanDesign)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _Plan = p
    End Sub

    Public SkipSnapToWallCheck As Boolean = False
    Private Sub CheckBoxSnapToWall_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxSnapToWall.CheckedChanged, CheckBoxRotate.CheckedChanged
        CheckBoxRotate.Enabled = Not CheckBoxSnapToWall.Checked

        ' The public flag is raised for the whole handler and lowered at the end, so code reached
        ' through the redraw can tell the change came from here.
        SkipSnapToWallCheck = True
        If _Plan.symbolAwait Then
            If CheckBoxSnapToWall.Checked Then
                _Plan.ActiveDoc.LockLayerMethod = vdDocument.LockLayerMethodEnum.Basic
            Else
                _Plan.ActiveDoc.LockLayerMethod = vdDocument.LockLayerMethodEnum.EnableGetObjectSnap
                _Plan._DrawingCommands.SetOsnaps()

            End If

            ' The current action is cleared before the redraw starts a new one, and the redraw is
            ' attempted only when the library control has a block selected.
            _Plan.ActiveDoc.ActionRemoveAll(True)

            If _Plan.SymbolsLibraryControl.Block IsNot Nothing Then
                _Plan.DrawElectricalSymbol()
            End If
        End If
        SkipSnapToWallCheck = False
    End Sub

    Friend Sub CheckBoxWiring_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxWiring.CheckedChanged
        _Plan.NavBarGroupWireProperites.Visible = CheckBoxWiring.Checked
        _Plan.NavBarGroupWireProperites.Expanded = CheckBoxWiring.Checked
    End Sub


End Class
