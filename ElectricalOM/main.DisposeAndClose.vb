' Keeps the main document form's window title, save marker and licence captions in step, and
' releases its child tool windows and resources when it closes. The isSave setter is the central
' path: each assignment rebuilds this form's title from FILENAME_PATH or FIRST_NAME plus the
' marker. It then rewrites the _MainForm title and power caption from the shared stateVars "Power"
' entry. In UK Forms stand-alone mode it also hides the editing menus. The Close methods each
' close one held window and set its field to Nothing, while main_FormClosed detaches the idle undo
' handler before closing the operation sequence.
Imports ElectricalOM.Common.Functions
Imports JalnoRix
Imports PelmeRa
Imports ElectricalOMCommon
Imports ElectricalOMEstimation
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Text.Internal
Imports DevExpress.Pdf.Native.BouncyCastle.Crypto.Prng
Imports ElectricalOMCommon.Undo
Imports ElectricalOM.Common

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner

    ''' <summary>
    ''' The getter and the setter both force the marker to an empty string when AllowSaveAsterix is
    ''' off, so callers can assign "*" freely and the title will not show it in that case.
    ''' </summary>
    Public Property isSave As String
        Get
            If Not AllowSaveAsterix Then
                Return ""
            Else
                Return _isSave
            End If
        End Get
        Set(value As String)
            If Not AllowSaveAsterix Then
                value = ""
            End If
            _isSave = value
            ' With no file path the title is FIRST_NAME plus the marker; otherwise only the
            ' file-name part of the path is used, so a path ending in Plan1.xyz with marker "*"
            ' gives "Plan1.xyz*". Text is compared first so an unchanged title is not reassigned.
            If FILENAME_PATH = "" Then
                If Text <> FIRST_NAME & _isSave Then
                    Text = FIRST_NAME & _isSave
                End If
            Else
                Dim fileTitle As String = System.IO.Path.GetFileName(FILENAME_PATH) & _isSave
                If Text <> fileTitle Then
                    Text = fileTitle
                End If
            End If
            ' All _MainForm and stateVars work sits in this Try, so a failure here leaves the
            ' marker and the title already set above in place.
            Try
                ' FREE, DEMO and any Power value containing EDUCATION get a non-commercial suffix
                ' in both the main title and the header caption. The caption test checks for
                ' Nothing before comparing.
                If ElectricalOMCommon.Functions.stateVars("Power") = "FREE" OrElse ElectricalOMCommon.Functions.stateVars("Power") = "DEMO" OrElse ElectricalOMCommon.Functions.stateVars("Power").ToString().Contains("EDUCATION") Then
                    Dim mainTitle As String = CStr("ElectricalOM (" & ElectricalOMCommon.Functions.stateVars("Power") & " non-commercial use)")
                    If _MainForm.Text <> mainTitle Then
                        _MainForm.Text = mainTitle
                    End If
                    Dim powerCaption As String = CStr(ElectricalOMCommon.Functions.stateVars("Power") & " (non-commercial use)")
                    If _MainForm.BarHeaderItemPower.Caption Is Nothing OrElse _MainForm.BarHeaderItemPower.Caption <> powerCaption Then
                        _MainForm.BarHeaderItemPower.Caption = powerCaption
                    End If
                Else
                    Dim mainTitle As String = CStr("ElectricalOM (" & ElectricalOMCommon.Functions.stateVars("Power") & ")")
                    If mainTitle <> _MainForm.Text Then
                        _MainForm.Text = mainTitle
                    End If
                    Dim powerCaption As String = CStr(ElectricalOMCommon.Functions.stateVars("Power"))
                    If _MainForm.BarHeaderItemPower.Caption Is Nothing OrElse powerCaption <> _MainForm.BarHeaderItemPower.Caption Then
                        _MainForm.BarHeaderItemPower.Caption = powerCaption
                    End If
                End If
                ' Stand-alone UK Forms mode overrides the captions set just above. It hides
                ' import, export, quick cable calc and this form's clipboard, insert and delete
                ' menu items, sets the undo and redo bar buttons to always visible, and removes
                ' their links from the tab form's left items.
                If GlobalData.UKFormsStandAlone Then
                    _MainForm.BarHeaderItemPower.Caption = "UK Forms"
                    _MainForm.Text = "UK Forms"
                    _MainForm.ImportToolStripMenuItem.Visible = False
                    _MainForm.ExportToolStripMenuItem.Visible = False
                    _MainForm.QuickCableCalcToolStripMenuItem.Visible = False
                    _MainForm.BarButtonItemUndo.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    _MainForm.BarButtonItemRedo.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    UndoToolStripMenuItem.Visible = False
                    RedoToolStripMenuItem.Visible = False
                    CutToolStripMenuItem.Visible = False
                    PasteToolStripMenuItem.Visible = False
                    CopyToolStripMenuItem.Visible = False
                    ToolStripMenuItemCutMenu.Visible = False
                    ToolStripMenuItemCopyMenu.Visible = False
                    ToolStripMenuItemPateMenu.Visible = False
                    InsertToolStripMenuItem.Visible = False
                    DeleteToolStripMenuItem.Visible = False
                    ToolStripMenuItemDeleteMenu.Visible = False
                    ΛειτουργείεςToolStripMenuItem.Visible = False
                    _MainForm.TabFormControl1.TabLeftItemLinks.Remove(_MainForm.BarButtonItemUndo)
                    _MainForm.TabFormControl1.TabLeftItemLinks.Remove(_MainForm.BarButtonItemRedo)
                End If
                ' Because value was blanked above when AllowSaveAsterix is off, this branch runs
                ' only when a "*" marker is actually kept. It re-enables autosave and calls both
                ' server licence-activity methods.
                If value = "*" Then
                    ElectricalOMCommon.Functions.DisableAutoSave = False
                    _MainForm.SetServerLicenseActivity()
                    _MainForm.SetServerOnlineLicenseActivity()
                End If
            Catch ex As Exception

            End Try
        End Set
    End Property

    ''' <summary>
    ''' Designer components are disposed only when disposing is True. Base disposal has its own Try
    ''' so it still runs if component disposal throws.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Catch ex As Exception

        End Try
        Try
            MyBase.Dispose(disposing)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The colour groups editor and the equipment tag lookup are each closed in their own Try, so a
    ''' failure on one does not skip the other, and the status lookup is closed afterwards.
    ''' </summary>
    Public Sub CloseColorGroups()
        Try
            If ColorGroupsEditor IsNot Nothing Then
                ColorGroupsEditor.Close()
                ' Remove the reference to the closed control
                ColorGroupsEditor = Nothing
            End If
        Catch ex As Exception

        End Try
        Try
            If EquiomentTagLookup IsNot Nothing Then
                EquiomentTagLookup.Close()
                ' Remove the reference to the closed control
                EquiomentTagLookup = Nothing
            End If
        Catch ex As Exception

        End Try

        CloseStatusLookup()

    End Sub

    Private Sub main_FormClosed(
    ByVal sender As Object,
    ByVal e As System.Windows.Forms.FormClosedEventArgs) _
    Handles Me.FormClosed
        ' Detached first so Application.Idle no longer calls back into this closed form.
        RemoveHandler Application.Idle, AddressOf _end_undo_step_left_open

        CloseOperationSequence()

        Try

            ' Active MDI state is cleared only when the main form has no MDI children left.
            If _MainForm.MdiChildren.Length = 0 Then

                _MainForm.ClearActiveMdi()

            End If
        Catch ex As Exception

        End Try


        ' Let Garbage collector free as much memory as possible.
        GC.Collect()
        GC.Collect()
    End Sub


    ''' <summary>
    ''' Closes the resize symbol window, if one is held, and drops the reference to it.
    ''' </summary>
    Public Sub CloseResize()
        Try
            If ResizeSymbol IsNot Nothing Then
                ResizeSymbol.Close()
                ' Remove the reference to the closed control
                ResizeSymbol = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Both steps share one Try, so if removing the tab throws, Plan keeps its reference.
    ''' </summary>
    Public Sub ClosePlan()
        Try
            TabControl2.TabPages.Remove(TabPlan)
            Plan = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Public Sub CloseSupplySelection()

        'Close Supply Selection Dialog

        If _schematics_control IsNot Nothing Then
            ' Each link of the chain is checked for Nothing, so the method does nothing when there
            ' is no schematics control, no root or no open supply selection dialog.
            If _schematics_control._ptr_root IsNot Nothing Then
                If _schematics_control._ptr_root._supply_selection_dialog IsNot Nothing Then
                    _schematics_control._ptr_root._supply_selection_dialog.Close()
                    _schematics_control._ptr_root._supply_selection_dialog = Nothing
                End If
            End If
        End If
    End Sub
End Class
