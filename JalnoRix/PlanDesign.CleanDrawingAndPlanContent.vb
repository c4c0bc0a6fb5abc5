' Offers and runs a drawing cleanup that can delete duplicate figures, move backgrounds repeated
' across pages into shared blocks, and purge unused table items. It also places, finds and
' refreshes schematic content figures such as legends, spaces, revisions and schedules on plan
' pages. OfferCleanDrawingAfterSlowLoad checks the regrowth test in CleanDrawingOfferDue,
' ShowCleanDrawing collects the user's choices, and CleanDrawing applies them inside one undo
' group. CleanDrawing then stores the resulting live figure count on layer "0" through
' SetCleanedMark, so later offers compare against that baseline. PlacePlanContent shifts figures
' into a content collection anchored at their top-left corner, and RefreshPlanContent rebuilds an
' existing content figure according to its Kind and Source.
Imports System.ComponentModel
Imports ElectricalOMCommon
Imports ElectricalOMCommon.DrawingCommands
Imports MiviTro.Professional
Imports MiviTro.Geometry
#Disable Warning BC42104 ' Variable 'mainform' is used before it has been assigned a value. A null reference exception could result at runtime.
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42353 ' Function 'CollectionUndoDelete' is declared as 'Private', but is implicitly used as a public type of field
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42358 ' Because this call is not awaited, execution of the current method continues before the call is completed
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
Partial Public Class PlanDesign
    Inherits UserControl
    Implements IViewportHost

    'Clean-drawing (bloat) control

    'Clean-drawing (shared backgrounds)

    'Header content-menu composition bookkeeping
    Private _contentMenuOwnItems As New List(Of Windows.Forms.ToolStripItem)

    'CheckFigureVisibilityEx reflection handle
    Private Shared ReadOnly _dsCheckFigureVisibilityEx As Reflection.PropertyInfo =
        GetType(vdObjects.vdDocument).GetProperty(
            "CheckFigureVisibilityEx", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

    'dv-sel-mirror: document visible-figure cache
    Private _dsCount As Integer = -1
    Private _dsDirty As Boolean = True

    Private _markTick As Long = Long.MinValue
    Private _selBoxDirty As Boolean = True
    Private _selShown As New HashSet(Of vdPrimaries.vdFigure)
    Private ReadOnly _undoBatch As New UndoBatcher()

    ''' <summary>
    ''' Both handles are resolved once per type. GetField returns Nothing when no instance field of
    ''' that name exists, so any user must check for Nothing before reading through them.
    ''' </summary>
    Private Shared ReadOnly _dpSelField As Reflection.FieldInfo =
        GetType(CommandActions.ActionGetTranfromSelection).GetField(
            "mSelection", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
    Private Shared ReadOnly _dpParamField As Reflection.FieldInfo =
        GetType(CommandActions.ActionGetTranfromSelection).GetField(
            "mParameter", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

    ''' <summary>
    ''' Counts model entities that are non-null and not flagged Deleted. Entities.Count alone would
    ''' also include flagged figures. Returns 0 when no document is open.
    ''' </summary>
    Friend Function LiveFigureCount() As Integer
        If ActiveDoc Is Nothing Then Return 0
        Dim n = 0
        Dim ents = ActiveDoc.Model.Entities
        For i = 0 To ents.Count - 1
            Dim f = ents(i)
            If f IsNot Nothing AndAlso Not f.Deleted Then n += 1
        Next
        Return n
    End Function

    'Clean-drawing (regrowth detection)
    Friend Function CleanedFigureCount() As Integer
        If ActiveDoc Is Nothing Then Return 0
        Dim l0 = ActiveDoc.Layers.FindName("0")
        If l0 Is Nothing OrElse l0.XProperties Is Nothing Then Return 0
        Dim xp = l0.XProperties.FindName(CleanedMarkName)
        Dim n As Integer
        If xp Is Nothing OrElse xp.PropValue Is Nothing OrElse
           Not Integer.TryParse(xp.PropValue.ToString(),
                                Globalization.NumberStyles.Integer,
                                Globalization.CultureInfo.InvariantCulture, n) Then Return 0
        Return n
    End Function
    ''' <summary>
    ''' An offer is due when there is no positive baseline, or when live figures exceed baseline
    ''' times RegrowthFactor. For example, with a baseline of 10,000 and a factor of 1.5, the offer
    ''' appears from 15,001 live figures.
    ''' </summary>
    Public Function CleanDrawingOfferDue() As Boolean
        Dim baseline = CleanedFigureCount()
        If baseline <= 0 Then Return True
        Return LiveFigureCount() > baseline * RegrowthFactor
    End Function
    ''' <summary>
    ''' Stores the current live count, formatted with the invariant culture, on layer "0". It
    ''' returns False when the layer is missing or the stored text already equals the count.
    ''' CleanDrawing relies on that False to avoid marking the project modified when nothing
    ''' changed.
    ''' </summary>
    Private Function SetCleanedMark() As Boolean
        Dim l0 = ActiveDoc.Layers.FindName("0")
        If l0 Is Nothing Then Return False
        Dim live = LiveFigureCount().ToString(Globalization.CultureInfo.InvariantCulture)

        Dim xp = l0.XProperties.FindName(CleanedMarkName)
        If xp IsNot Nothing AndAlso xp.PropValue IsNot Nothing AndAlso
           xp.PropValue.ToString() = live Then Return False

        Dim xps = l0.XProperties
        CustomVDFObjects.Plan.PlanFunctions.SetXProperty(xps, CleanedMarkName, live, "")
        Return True
    End Function
    Public Property LastLoadSeconds As Double
        Get
            Return _LastLoadSeconds
        End Get
        Set(value As Double)
            _LastLoadSeconds = value
        End Set
    End Property
    ''' <summary>
    ''' The automatic offer needs both the user setting and the regrowth test. It passes
    ''' afterSlowLoad as True to the dialog.
    ''' </summary>
    Public Sub OfferCleanDrawingAfterSlowLoad()
        If ActiveDoc Is Nothing Then Return
        If Not ElectricalOMCommon.DefaultSymbolPropertiesPlan.CleanDrawingAutoOffer OrElse
           Not CleanDrawingOfferDue() Then Return

        Me.ShowCleanDrawing(Me.FindForm(), True)
    End Sub
    ''' <summary>
    ''' Shows the cleanup dialog and returns without changes if the dialog is not accepted or no
    ''' option is ticked. Otherwise it runs CleanDrawing under a wait form and reports the counts in
    ''' a message box.
    ''' </summary>
    Friend Sub ShowCleanDrawing(owner As Windows.Forms.IWin32Window, afterSlowLoad As Boolean)
        If ActiveDoc Is Nothing Then Return
        Dim removeDuplicates As Boolean, shareBackgrounds As Boolean, purge As Boolean
        Using f As New CleanDrawingForm(LastLoadSeconds, afterSlowLoad,
                                        LiveFigureCount(), CleanedFigureCount())
            If f.ShowDialog(owner) <> Windows.Forms.DialogResult.OK Then Return
            removeDuplicates = f.RemoveDuplicates
            shareBackgrounds = f.ShareBackgrounds
            purge = f.PurgeUnused
        End Using
        If Not (removeDuplicates OrElse shareBackgrounds OrElse purge) Then Return   'nothing chosen

        Dim l As Func(Of String, String, String) = AddressOf CleanDrawingForm.Localize
        Dim planWaitShown As Boolean = False
        ' Failure to show the wait form is ignored. planWaitShown stays False in that case, so the
        ' Finally below closes the form only when it was reported shown.
        Try
            planWaitShown = CBool(_main.ShowPlanWaitForm(
                l("Cleaning drawing", "Καθαρισμός σχεδίου")))
        Catch
        End Try
        ' If CleanDrawing throws, the wait form is still closed and the exception leaves this
        ' method before any summary is shown.
        Dim r As CleanDrawingResult
        Try
            r = CleanDrawing(removeDuplicates, shareBackgrounds, purge)
        Finally
            If planWaitShown Then
                Try
                    _main.CloseWaitFormForPlanMessage()
                Catch
                End Try
            End If
        End Try

        Dim summary As String
        ' The single "nothing to clean" message is used when all three counts are zero, even if
        ' the cleaned mark was rewritten. Otherwise there is one line per chosen option, so a
        ' chosen option with a zero count still prints a line such as "0 duplicate figure(s)
        ' removed."
        If r.Duplicates = 0 AndAlso r.Purged = 0 AndAlso r.SharedFigures = 0 Then
            summary = l("Nothing to clean: no duplicate figures, shared backgrounds or unused objects were found.",
                        "Δεν βρέθηκε τίποτα για καθαρισμό: κανένα διπλό, κοινό υπόβαθρο ή αχρησιμοποίητο αντικείμενο.")
        Else
            Dim lines As New List(Of String)
            If removeDuplicates Then
                lines.Add(l($"{r.Duplicates.ToString("N0")} duplicate figure(s) removed.",
                            $"Αφαιρέθηκαν {r.Duplicates.ToString("N0")} διπλά αντικείμενα."))
            End If
            If shareBackgrounds Then
                If r.SharedFigures = 0 Then
                    lines.Add(l("No pages with the same background were found.",
                                "Δεν βρέθηκαν σελίδες με το ίδιο υπόβαθρο."))
                Else
                    lines.Add(l($"{r.SharedFigures.ToString("N0")} figure(s) now kept once and shown on their pages:",
                                $"{r.SharedFigures.ToString("N0")} αντικείμενα κρατούνται πλέον μία φορά και εμφανίζονται στις σελίδες τους:"))
                    ' Each shared group was formatted by CleanDrawing as its page names joined
                    ' with " + " followed by its figure count, e.g. "Ground + First (1,250)".
                    For Each p In r.SharedPages
                        lines.Add("    " & p)
                    Next
                End If
            End If
            If purge Then
                lines.Add(l($"{r.Purged.ToString("N0")} unused object(s) removed.",
                            $"Αφαιρέθηκαν {r.Purged.ToString("N0")} αχρησιμοποίητα αντικείμενα."))
            End If
            lines.Add("")
            lines.Add(l("Save the project to keep the faster load. Undo brings it all back.",
                        "Αποθηκεύστε το έργο για γρηγορότερη φόρτωση. Όλα επαναφέρονται με Αναίρεση."))
            summary = String.Join(vbCrLf, lines)
        End If
        MessageBox.Show(owner, summary, l(CleanDrawingUndoName, "Καθαρισμός σχεδίου"),
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Duplicates are found before the undo group opens. The redo stack is then cleared, and every
    ''' deletion, background share, purge and the cleaned mark are recorded under the single group
    ''' CleanDrawingUndoName, so one Undo reverts them together. The inner Finally always closes
    ''' that group, pops the undo enable and clears _underCleanDrawing, even when a step throws.
    ''' </summary>
    Friend Function CleanDrawing(removeDuplicates As Boolean,
                                 shareBackgrounds As Boolean,
                                 purge As Boolean) As CleanDrawingResult
        Dim result As New CleanDrawingResult()
        If ActiveDoc Is Nothing Then Return result
        Dim oldcr = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            ActiveDoc.ActionRemoveAll(True)
            Dim dups = If(removeDuplicates,
                          CustomVDFObjects.Plan.PlanCleanup.FindDuplicates(ActiveDoc.Model.Entities),
                          New List(Of vdPrimaries.vdFigure)())
            Dim entitiesBefore = 0
            Dim markWritten = False
            ActiveDoc.UndoHistory.ClearRedoStack()
            ActiveDoc.UndoHistory.PushEnable(True)
            ActiveDoc.UndoHistory.StoreUndoGroup(True, CleanDrawingUndoName)
            _underCleanDrawing = True
            Try
                For Each fig In dups
                    fig.Deleted = True
                    ' Counted only when the flag reads back True after assignment, so the reported
                    ' total reflects figures actually flagged.
                    If fig.Deleted Then result.Duplicates += 1
                Next

                ' Only layers carrying a "Type" XProperty are passed as candidate pages.
                ' UndoBurstWholeView and 0.5 are handed to FindSharedBackgrounds unchanged.
                If shareBackgrounds Then
                    Dim shares = CustomVDFObjects.Plan.PlanCleanup.FindSharedBackgrounds(
                        ActiveDoc,
                        Function(l As vdPrimaries.vdLayer) l.XProperties.FindName("Type") IsNot Nothing,
                        UndoBurstWholeView, 0.5)
                    For Each g In shares
                        ' Picks the first free block name by counting up from 1. For example, if
                        ' SharedBlockPrefix & 1 and SharedBlockPrefix & 2 exist, the group is
                        ' stored under SharedBlockPrefix & 3.
                        Dim n = 1
                        Do While ActiveDoc.Blocks.FindName(SharedBlockPrefix & n) IsNot Nothing
                            n += 1
                        Loop
                        CustomVDFObjects.Plan.PlanCleanup.ShareBackground(
                            ActiveDoc, g, SharedBlockPrefix & n)
                        result.SharedFigures += g.FigureCount
                        result.SharedPages.Add(
                            String.Join(" + ", g.Pages.Select(Function(p) p.Name)) &
                            " (" & g.FigureCount.ToString("N0") & ")")
                    Next
                End If

                ' Purges repeatedly, for at most 5 passes, and stops as soon as a pass fails to
                ' lower the live table count. For example, counts 120, 100, 96, 96 stop after the
                ' third pass. XrefSettings.UnderPurge is held True only for the duration and is
                ' reset in Finally.
                If purge Then
                    entitiesBefore = LiveTableItems()
                    XrefSettings.UnderPurge = True
                    Try
                        Dim prev = entitiesBefore
                        For pass = 1 To 5
                            ActiveDoc.Purge()
                            Dim live = LiveTableItems()
                            If live >= prev Then Exit For
                            prev = live
                        Next
                    Finally
                        XrefSettings.UnderPurge = False
                    End Try
                End If

                ' Written after the cleanup steps so the stored baseline is the cleaned count that
                ' later regrowth is measured against.
                markWritten = SetCleanedMark()
            Finally
                _underCleanDrawing = False
                ActiveDoc.UndoHistory.StoreUndoGroup(False, CleanDrawingUndoName)
                ActiveDoc.UndoHistory.PopEnable()
            End Try
            ' Computed after the undo group is closed, as the drop in live table items. It is
            ' clamped at 0 in case the count rose.
            If purge Then result.Purged = Math.Max(0, entitiesBefore - LiveTableItems())
            InvalidateDrawScene()
            ' The project is flagged for saving when anything changed, including a rewritten mark
            ' alone. Errors from is_save are swallowed.
            If result.Duplicates > 0 OrElse result.Purged > 0 OrElse result.SharedFigures > 0 OrElse markWritten Then
                Try
                    _main.is_save()
                Catch
                End Try
            End If
        Finally
            Cursor.Current = oldcr
        End Try
        ' Runs after the cursor is restored, both when the cleanup did work and when it found
        ' nothing.
        ActiveDoc.Redraw(True)
        Return result
    End Function
    ''' <summary>
    ''' Counts non-deleted primaries across eight document tables through a local lambda that adds
    ''' to the captured count. CleanDrawing uses it as the before and after measure for purging.
    ''' </summary>
    Private Function LiveTableItems() As Integer
        Dim count As Integer = 0
        Dim _AddSum As TableItemVisitor(Of Collections.IEnumerable) =
            Sub(col As Collections.IEnumerable)
                For Each item In col
                    Dim prim = TryCast(item, vdObjects.vdPrimary)
                    If prim IsNot Nothing AndAlso Not prim.Deleted Then count += 1
                Next
            End Sub
        _AddSum(ActiveDoc.Blocks)
        _AddSum(ActiveDoc.Layers)
        _AddSum(ActiveDoc.LineTypes)
        _AddSum(ActiveDoc.TextStyles)
        _AddSum(ActiveDoc.DimStyles)
        _AddSum(ActiveDoc.MultilineStyles)
        _AddSum(ActiveDoc.Images)
        _AddSum(ActiveDoc.HatchPatterns)
        Return count
    End Function
    ''' <summary>
    ''' Builds a key of line type name and numeric weight, using an empty name for a null line type.
    ''' For example, "DASHED" with weight value 25 gives "DASHED|25".
    ''' </summary>
    Friend Shared Function _legendWireLineKey(lt As vdPrimaries.vdLineType, lw As MiviTro.Professional.Constants.VdConstLineWeight) As String
        Return If(lt Is Nothing, "", lt.Name) & "|" & CInt(lw).ToString()
    End Function
    ''' <summary>
    ''' Adds the symbol block name only when the wire shows its symbol and has an inserted block. A
    ''' wire with a hidden symbol therefore shares its key with symbol-less wires, e.g. "DASHED|25|"
    ''' versus "DASHED|25|LAMP".
    ''' </summary>
    Friend Shared Function _legendWireKey(w As CustomVDFObjects.Plan.WireLine) As String
        Dim sym = ""
        If w.ShowSymbol = vdPrimaries.vdFigure.VisibilityEnum.Visible AndAlso
                w.Insert IsNot Nothing AndAlso w.Insert.Block IsNot Nothing Then sym = w.Insert.Block.Name
        Return _legendWireLineKey(w.LineType, w.LineWeight) & "|" & sym
    End Function
    ''' <summary>
    ''' Drops null and deleted figures and takes their union bounding box. It then shifts the
    ''' figures so the top-left corner (min x, max y) lands at 0,0, and gathers them into a
    ''' collection unregistered from the document. The passed figures themselves are transformed and
    ''' moved, not copied.
    ''' </summary>
    Public Function PlacePlanContent(figures As IEnumerable(Of vdPrimaries.vdFigure),
                                     kind As String, source As String,
                                     target As CustomVDFObjects.Schematic.SchematicContentFigure,
                                     layer As vdPrimaries.vdLayer, scale As Double,
                                     placeAt As gPoint, byLowerRight As Boolean) _
                                    As CustomVDFObjects.Schematic.SchematicContentFigure
        Dim doc = ActiveDoc
        Dim figs = New List(Of vdPrimaries.vdFigure)()
        For Each f In figures
            If f IsNot Nothing AndAlso Not f.Deleted Then figs.Add(f)
        Next
        Dim bnd = New Box()
        For Each f In figs
            bnd.AddBox(f.BoundingBox)
        Next
        ' With no figures the origin stays at 0,0 and the box is empty.
        Dim origin = If(figs.Count > 0, New gPoint(bnd.Min.x, bnd.Max.y), New gPoint())
        Dim m = New Matrix() : m.TranslateMatrix(-origin.x, -origin.y, 0)
        Dim col = New vdCollections.vdEntities() : col.SetUnRegisterDocument(doc)
        For Each f In figs
            f.SetUnRegisterDocument(doc) : f.Transformby(m) : col.AddItem(f)
        Next
        ' When updating an existing figure, only Source (if given) and Content change, and an
        ' empty collection is still applied. kind, layer, scale and placeAt are ignored on this
        ' path.
        If target IsNot Nothing Then
            If source IsNot Nothing Then target.Source = source
            target.Content = col : target.Invalidate()
            Return target
        End If
        If figs.Count = 0 Then Return Nothing
        Dim cf = New CustomVDFObjects.Schematic.SchematicContentFigure(doc)
        cf.Kind = kind : cf.Source = If(source, "") : cf.Content = col
        cf.Layer = If(layer, doc.ActiveLayer)
        ' With placeAt the new figure is fixed there. Without it, the figure starts at the
        ' figures' original top-left corner and is then centered and moved interactively below.
        cf.Scales = New Vector(scale, scale, 1) : cf.Origin = If(placeAt IsNot Nothing, New gPoint(placeAt), origin)
        cf.Update() : doc.Model.Entities.AddItem(cf)
        ' Centers the figure by moving its bounding-box midpoint to ViewCenter, then starts a user
        ' move from the origin, or from the lower-right corner when byLowerRight is set. For a box
        ' from (100,50) to (300,200), the origin is (100,200) and the corner offset is (200,-150),
        ' taken through the ECS matrix. If the move is not completed, the figure is removed and
        ' Nothing is returned.
        If placeAt Is Nothing Then
            Dim sel2 = New vdCollections.vdSelection() : sel2.Add(cf)
            Dim mc = New Matrix()
            Dim cc = cf.BoundingBox.MidPoint
            mc.TranslateMatrix(doc.ViewCenter.x - cc.x, doc.ViewCenter.y - cc.y, 0) : cf.Transformby(mc) : cf.Update()
            Dim p = New gPoint(cf.Origin)
            If byLowerRight Then p = cf.ECSMatrix.Transform(New gPoint(bnd.Max.x - origin.x, bnd.Min.y - origin.y))
            doc.Redraw(True)
            If Not doc.CommandAction.CmdMove(sel2, p, "USER") Then
                doc.Model.Entities.RemoveItem(cf) : Return Nothing
            End If
        End If
        Return cf
    End Function
    ''' <summary>
    ''' Returns the first non-deleted content figure of that kind whose layer is the same object as
    ''' page, or Nothing if none matches.
    ''' </summary>
    Public Function FindPlanContent(kind As String, page As vdPrimaries.vdLayer) _
                                    As CustomVDFObjects.Schematic.SchematicContentFigure
        For Each f As vdPrimaries.vdFigure In ActiveDoc.Model.Entities
            Dim cf = TryCast(f, CustomVDFObjects.Schematic.SchematicContentFigure)
            If cf IsNot Nothing AndAlso Not cf.Deleted AndAlso cf.Kind = kind AndAlso cf.Layer Is page Then Return cf
        Next
        Return Nothing
    End Function
    Private Function _allPlanContent() As List(Of CustomVDFObjects.Schematic.SchematicContentFigure)
        Dim l = New List(Of CustomVDFObjects.Schematic.SchematicContentFigure)()
        For Each f As vdPrimaries.vdFigure In ActiveDoc.Model.Entities
            Dim cf = TryCast(f, CustomVDFObjects.Schematic.SchematicContentFigure)
            If cf IsNot Nothing AndAlso Not cf.Deleted Then l.Add(cf)
        Next
        Return l
    End Function
    ''' <summary>
    ''' Flags the project as modified. Any exception from is_save is ignored so a refresh never
    ''' fails on it.
    ''' </summary>
    Private Sub _planContentChanged()
        Try
            If _main IsNot Nothing Then _main.is_save()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Dispatches on Kind, with options read from Source: a legend is page-scoped when Source
    ''' starts with "page" and includes counts when it contains "counts". Unknown kinds fall through
    ''' to the redraw and the modified flag only.
    ''' </summary>
    Public Sub RefreshPlanContent(obj As CustomVDFObjects.Schematic.SchematicContentFigure)
        If obj Is Nothing OrElse obj.Deleted Then Return
        Select Case obj.Kind
            Case "PlanLegend" : addLegend(obj.Source.StartsWith("page"), obj.Source.Contains("counts"), obj)
            Case "PlanSpaces" : addSpacesLegend(obj.Source <> "all", obj)      'source page: LayerName, or "all"
            Case "PlanRevisions" : _main.AddRevisionsToPage(ActiveDoc, obj)
            Case "PlanSchedule" : _main.UpdatePlanSchedules(New List(Of CustomVDFObjects.Schematic.SchematicContentFigure) From {obj})
        End Select
        ActiveDoc.Redraw(True)
        _planContentChanged()
    End Sub

    Private _wallWidthFieldMm As Boolean = False

    Private _newPlanUnitsApplied As Boolean = False


    Public IsDemo As Boolean = False
    Public WithEvents SymbolsLibraryControl As New SymbolsLibraryControlPlanTAB
    Public _DrawingCommands As New ElectricalOMCommon.DrawingCommands
    Friend WithEvents PropertyGrid As vdPropertyGrid.vdPropertyGrid = New vdPropertyGrid.vdPropertyGrid()

    Public ReloadXrefs As Boolean = False

    Public fixingBlocks As Boolean = False
    Public FixingDuringInit As Boolean = False
    Dim FromTreeDragDrop As Boolean = False
    Friend SelectionCustom As Boolean = False
    Dim _OnActionGeneral As Boolean = False
    Public UnderPolylineAction As Boolean = False

    Dim ContextMenuOpened As Boolean = False

    Dim Groups As New List(Of vdPrimaries.vdGroup)
    Dim UnderGroupSelect As Boolean = False
    Dim GroupSymbols As New List(Of CustomVDFObjects.Plan.BaseSymbol)
    Dim GroupWires As New List(Of CustomVDFObjects.Plan.WireLine)
    Dim UnderGripSelect As Boolean = False
    Dim UnderSymbolSelect As Boolean = False
    Dim _LayersToMove As New List(Of vdPrimaries.vdLayer)
    Dim NoMenu As Boolean = False
    ''' <summary>
    ''' All three watermark settings are public fields, starting as empty text, red, and a
    ''' transparency value of 128.
    ''' </summary>
    Public WaterMark As String = ""
    Public WaterMarkColor As System.Drawing.Color = System.Drawing.Color.Red
    Public WaterMarkTransparency As Integer = 128
    Dim SpaceHatch As New SpaceHatch

End Class
