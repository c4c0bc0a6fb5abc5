' Sets up the main tabbed form. The constructor publishes the instance through
' Functions._MainForm. OpenProjectForBatch opens one path by setting openfromout and
' outopenfilename, then calling the usual OpenFile handler. While that call runs, notes go through
' _batch_open_note into a list the caller supplies. Afterwards, the MDI children are searched for
' the opened document.
Imports System.ComponentModel

Partial Public Class mainform
    Inherits DevExpress.XtraBars.TabForm

    Private Shared ReadOnly _save_trace_clock As New Stopwatch

    Public Sub New()
        InitializeComponent()
        Functions._MainForm = Me
    End Sub

    Private Sub _add_boq_export_menu(ByVal sender As Object, ByVal e As EventArgs)
        ' The null check stops the separator and menu item from being added again if this handler
        ' runs more than once.
        If Me._boqExportMenuItem Is Nothing Then
            Me._boqExportMenuItem = New ToolStripMenuItem("BOQ from folder (Excel)...") With {
                .Name = "BoqFolderExportToolStripMenuItem"
            }
            AddHandler Me._boqExportMenuItem.Click, AddressOf op
            Me.ExportToolStripMenuItem.DropDownItems.Add(New ToolStripSeparator())
            Me.ExportToolStripMenuItem.DropDownItems.Add(Me._boqExportMenuItem)
        End If
    End Sub

    ''' <summary>
    ''' Returns False when no batch open is in progress, so a caller can tell whether the note was
    ''' kept.
    ''' </summary>
    Private Function _batch_open_note(text As String) As Boolean
        If Me._batchOpenLog Is Nothing Then
            Return False
        End If
        Me._batchOpenLog.Add(text)
        Return True
    End Function

    Friend Function OpenProjectForBatch(path As String, notes As List(Of String)) As main
        ' The log is set only for the duration of OpenFile. The Finally block clears it and resets
        ' openfromout even if opening throws.
        Me._batchOpenLog = notes
        Try
            Me.OLD_VERSION_FLAG = 0
            Me.openfromout = 1
            Me.outopenfilename = path
            Me.OpenFile(Me, EventArgs.Empty)
        Finally
            Me.openfromout = 0
            Me._batchOpenLog = Nothing
        End Try
        ' Children are matched to the path case-insensitively, skipping any that are closing.
        ' Nothing is returned when no child matches.
        For Each child As Form In Me.MdiChildren
            Dim mobj As main = CType(child, main)
            If Not mobj.UnderCloasing AndAlso String.Equals(mobj.FILENAME_PATH, path, StringComparison.OrdinalIgnoreCase) Then
                Return mobj
            End If
        Next
        Return Nothing
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal sits in Finally, so it still runs if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Friend allow_trial As Boolean = False
    Friend ServerLicensrTimerMinInterval As Integer = 60
    Public SkipServerActivityCheck As Boolean = False
    Friend ServerOnlineLicenseTimerMinInterval As Integer = 5
    Public SkipServerOnlineActivityCheck As Boolean = False
    Friend SaveFileForExeption As Boolean = False

    Friend paste As Object() = New Object(0) {}
    Friend dateFromFlashCheckFail As Boolean = False
    Friend SoftwareVersion As String = ""

    Private progressMod As  Integer = 0

    Public openfromout As Integer = 0

    Private maxv As Integer = 0
    Private thisv As Integer = 0
    Private OLD_VERSION_FLAG As Integer = 0

    Private NOTES_COUNT As Integer = 0

    Private outopenfilename As String =
                                       ""

    Private checkForFirstChild As Boolean = False

    Private ReadOnly _recent_projects(_recent_projects_count - 1) As String
    Public UnderAutoSave As Boolean = False


#Region "Next Instance Support"
    ''' <summary>
    ''' These fields are Shared, so every mainform instance sees the same values.
    ''' </summary>
    Private Shared ReadOnly _nextInstanceLock As New Object
    Private Shared _nextInstanceFiles As New List(Of String)
    Private Shared _readyForNextInstance As Boolean = False
    Public Shared ForceClose As Boolean = False

#End Region

End Class
