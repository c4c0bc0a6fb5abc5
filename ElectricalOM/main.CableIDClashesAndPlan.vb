' Detects whether pending cable ID edits would create duplicate IDs, caches colour-scheme image
' lists, and rolls sub-board line watts and renewable VA up into a parent board. It also builds
' the CAD plan view lazily and keeps an extracted plan file until that view exists. Edit checking
' counts the IDs already in the main trees, then applies the edits' removals and additions to
' those counts. The plan view is created on first access of Plan or on selecting its tab. A file
' handed to KeepPlanFile before then lives in a marker-locked temp folder until the build opens
' it. Slow loads queue a clean-drawing offer, which is shown once the plan tab is visible and no
' splash form is up.
Imports System.IO
Imports ElectricalOMCommon
Imports JalnoRix
Imports SchematicsVDF
Imports System.IO.Compression
Imports system.Text.RegularExpressions
Imports DevExpress.XtraPrinting
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports Newtonsoft.Json
Imports System.Collections.Immutable
Imports System.Text
Imports System.ComponentModel
Partial Public Class main
    Inherits System.Windows.Forms.Form

    ' Returns True if the cable ID edits create duplicate IDs.
    ' Sets otherSupply True if an edited element lies under another supply.
    Friend Function CableIDEditChangesClashes(edits As List(Of CableIDEdit), ByRef otherSupply As Boolean) As Boolean
        ' The out flag is reset first, so every early return below leaves it False.
        otherSupply = False
        If Not DuplicateCableIDCheckOn() Then Return False
        ' Edits whose old and new IDs differ only by case are dropped, because all ID comparisons
        ' in this check are case-insensitive.
        edits = edits.Where(Function(x) Not String.Equals(x.OldID, x.NewID, StringComparison.OrdinalIgnoreCase)).ToList()
        If edits.Count = 0 Then Return False

        ' Every old and new ID seeds a zero count. CountCableIDs only increments keys already
        ' present, so the tree scan tallies just the IDs the edits touch.
        Dim ids As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        For Each e As CableIDEdit In edits
            If e.OldID.Length > 0 Then ids(e.OldID) = 0
            If e.NewID.Length > 0 Then ids(e.NewID) = 0
        Next

        'cache elements to be renamed
        Dim editsElements As HashSet(Of element) = edits.Select(Function(x) x.Element).ToHashSet
        Dim foundOtherSupply As Boolean = False
        Dim checkOtherSupply As Action(Of Tree.TreeNode, Boolean) = Nothing
        ' Depth-first search that sets foundOtherSupply when an edited element sits under a root
        ' other than the active supply. The inOtherSupply flag is inherited unchanged by every
        ' descendant, and the walk stops as soon as a match is found.
        checkOtherSupply = Sub(n As Tree.TreeNode, inOtherSupply As Boolean)
                               If inOtherSupply Then
                                   If editsElements.Contains(n) Then
                                       foundOtherSupply = True
                                       Return
                                   End If
                               End If
                               For Each c As Tree.TreeNode In n.Nodes
                                   checkOtherSupply(c, inOtherSupply)
                                   If foundOtherSupply Then Return
                               Next
                           End Sub
        'parse the main trees
        For Each n As Tree.TreeNode In TreeView1.Nodes
            CountCableIDs(n, ids)
            ' With no active supply set, every root is passed False, so otherSupply stays False.
            checkOtherSupply(n, _LocalActiveSupplyForCalcs IsNot Nothing AndAlso n IsNot _LocalActiveSupplyForCalcs)
        Next
        otherSupply = foundOtherSupply

        'test compared kind cable IDs
        Dim editsTested = edits.Where(Function(x) IsCableIDComparedKind(x.Element)).ToList
        ' Worked example: the tree holds C1 once and C2 once, and one edit renames C1 to C2. For
        ' C2, existing is 1, removes is 0 and adds is 1, so final is 2 and the method returns
        ' True. For C1, final is 1 - 1 + 0 = 0. An ID already used twice also returns True, even
        ' if the edits would reduce it.
        For Each id As String In ids.Keys
            Dim existing = ids(id)
            ' Removals and additions come only from edits on compared-kind elements, so renames of
            ' other elements do not change the counts.
            Dim removes = editsTested.Where(Function(x) String.Equals(x.OldID, id, StringComparison.OrdinalIgnoreCase)).Count
            Dim adds = editsTested.Where(Function(x) String.Equals(x.NewID, id, StringComparison.OrdinalIgnoreCase)).Count
            Dim final = existing - removes + adds
            If existing >= 2 OrElse final >= 2 Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Recursive counter over the whole subtree. IDs are trimmed before lookup, and the
    ''' dictionary's comparer makes the match case-insensitive.
    ''' </summary>
    Private Shared Sub CountCableIDs(n As Tree.TreeNode, ids As Dictionary(Of String, Integer))
        ' Counts the same elements as the duplicate map: compared groups and conductors.
        If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.group OrElse n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.conductor Then
            Dim el = CType(n, element)
            If HasComparedCableID(el) AndAlso ids.ContainsKey(el._CableID.Trim) Then ids(el._CableID.Trim) += 1
        End If
        For Each c As Tree.TreeNode In n.Nodes
            CountCableIDs(c, ids)
        Next
    End Sub
    ''' <summary>
    ''' Depth-first search over Board and House nodes only. It returns True on the first trimmed,
    ''' case-insensitive match with either ID. Blank or whitespace IDs never match.
    ''' </summary>
    Private Shared Function UsesCableID(n As Tree.TreeNode, id1 As String, id2 As String) As Boolean
        If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Board OrElse n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.House Then
            Dim CableID As String = DirectCast(n, element)._CableID
            If Not String.IsNullOrWhiteSpace(CableID) Then
                CableID = CableID.Trim
                If String.Equals(CableID, id1, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(CableID, id2, StringComparison.OrdinalIgnoreCase) Then Return True
            End If
        End If

        For Each c As Tree.TreeNode In n.Nodes
            If UsesCableID(c, id1, id2) Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Warnings holds parallel lists under four keys. One entry is appended to each list, so the
    ''' entries at the same index describe one warning. Nothing is added unless the element has a
    ''' recorded duplicate comment.
    ''' </summary>
    Private Sub AddDuplicateCableIDWarning(element As element, Warnings As Hashtable)
        Dim comm As String = Nothing
        If DuplicateCableIDWarnings IsNot Nothing AndAlso DuplicateCableIDWarnings.TryGetValue(element, comm) Then
            ' The message is localised whenever lang is not "_en".
            Warnings("comment").add(If(lang <> "_en", "Διπλός αριθμός καλωδίου", "Duplicate cable ID"))
            Warnings("commendation").add(comm)
            Warnings("type").add(SimpleErrorTxt)
            Warnings("category").add(EnumWarningCategories.Other)
            DirectCast(element, Tree.TreeNode).HasSimpleWarning = True
        End If
    End Sub

    ' Cached images per colorscheme key, reused instead of rebuilding the image lists.
    ' Key whose images are not cached yet; _keep_scheme_images stores them under it.
    ' Guards Plan's lazy Get against recursing while _plan is being built.
    ' Exclusive handle on the marker file of the kept folder; while it is open
    ' the folder counts as in use. Closed (and the folder deleted) when the
    ' kept file is forgotten.

    Private Function _scheme_images_key(colorscheme As Electrical2OMeditionFunctions.EnumColorScheme) As String
        ' The cache key combines the scheme number, image size, colour depth and every image key
        ' name, each name followed by "|". For example, scheme 2 at 16x16 and Depth32Bit with keys
        ' a and b gives "2;{Width=16, Height=16};Depth32Bit;a|b|". Any change to the key set
        ' therefore selects a different cache entry.
        Dim keys As New StringBuilder()
        For Each key As String In ImageList1.Images.Keys
            keys.Append(key).Append("|"c)
        Next
        Return CInt(colorscheme).ToString() & ";" & ImageList1.ImageSize.ToString() & ";" & ImageList1.ColorDepth.ToString() & ";" & keys.ToString()
    End Function
    Private Function _apply_cached_scheme_images(colorscheme As Electrical2OMeditionFunctions.EnumColorScheme) As Boolean
        Dim key As String = _scheme_images_key(colorscheme)
        Dim cached As List(Of KeyValuePair(Of String, Bitmap)) = Nothing
        ' On a miss the key is remembered for _keep_scheme_images, and False tells the caller to
        ' build the images itself.
        If Not _scheme_images.TryGetValue(key, cached) Then
            _scheme_images_pending_key = key
            Return False
        End If
        ' The lists receive new Bitmap copies, so clearing or disposing a list leaves the cached
        ' bitmaps untouched.
        Dim list As New ImageList()
        list.ImageSize = ImageList1.ImageSize
        list.ColorDepth = ImageList1.ColorDepth
        For i As Integer = 0 To cached.Count - 1
            list.Images.Add(New Bitmap(cached(i).Value))
            list.Images.SetKeyName(i, cached(i).Key)
        Next
        ImageList1 = list
        ' ImageList2, ImageList5 and ImageList6 get the same images in the same order as
        ' ImageList1, but without key names.
        ImageList2.Images.Clear()
        ImageList5.Images.Clear()
        ImageList6.Images.Clear()
        For Each item As KeyValuePair(Of String, Bitmap) In cached
            ImageList2.Images.Add(New Bitmap(item.Value))
            ImageList5.Images.Add(New Bitmap(item.Value))
            ImageList6.Images.Add(New Bitmap(item.Value))
        Next
        Return True
    End Function
    ''' <summary>
    ''' Stores a snapshot of ImageList1 under the key left by the last cache miss, so it only acts
    ''' after a miss. The pending key is cleared first, so each miss is stored at most once. Any
    ''' exception while copying leaves that key uncached.
    ''' </summary>
    Private Sub _keep_scheme_images()
        Dim key As String = _scheme_images_pending_key
        _scheme_images_pending_key = Nothing
        Dim images As List(Of KeyValuePair(Of String, Bitmap))
        Dim index As Integer
        If key IsNot Nothing Then
            Try
                images = New List(Of KeyValuePair(Of String, Bitmap))
                index = 0
                For Each img As Image In ImageList1.Images
                    ' Keys(index) pairs each image with its name by position, which relies on
                    ' enumeration following index order.
                    images.Add(New KeyValuePair(Of String, Bitmap)(ImageList1.Images.Keys(index), New Bitmap(img)))
                    index += 1
                Next
                _scheme_images(key) = images
            Catch ex As Exception
            End Try
        End If
    End Sub

    Friend Shared Sub AddSubBoardLineWatts(parentDb As db, d As db, k1 As Double, k2 As Double, k3 As Double)
        Dim l1 As Double = d.LOAD_L1_W
        Dim l2 As Double = d.LOAD_L2_W
        Dim l3 As Double = d.LOAD_L3_W
        Dim l1Df As Double = d.LOAD_L1_W_DF
        Dim l2Df As Double = d.LOAD_L2_W_DF
        Dim l3Df As Double = d.LOAD_L3_W_DF
        ' A phase-to-phase sub-board on a three-phase, non-split-phase parent has its whole load
        ' moved onto its pair of lines. In every other case the three line values pass through
        ' unchanged.
        If d.IsPhPh() AndAlso parentDb.type = 3 AndAlso Not parentDb.IsSplitPhase() Then
            ' The pair is clamped to 1–3. Pair 1 loads L1 and L2, pair 2 loads L2 and L3, and pair
            ' 3 loads L3 and L1. Example: a total of 1000 W with share 0.6 and pair 2 gives L2 600
            ' W, L3 400 W and L1 0 W.
            Dim pair As Integer = Math.Max(1, Math.Min(3, d._PhPh))
            Dim share As Double = element.LLWattsFirstShare(d.LLWattsPF, True, d.LLWattsLeading)
            Dim total As Double = l1 + l2 + l3
            Dim totalDf As Double = l1Df + l2Df + l3Df
            Select Case pair
                Case 1
                    l1 = total * share
                    l2 = total * (1 - share)
                    l3 = 0
                    l1Df = totalDf * share
                    l2Df = totalDf * (1 - share)
                    l3Df = 0
                Case 2
                    l2 = total * share
                    l3 = total * (1 - share)
                    l1 = 0
                    l2Df = totalDf * share
                    l3Df = totalDf * (1 - share)
                    l1Df = 0
                Case Else
                    l3 = total * share
                    l1 = total * (1 - share)
                    l2 = 0
                    l3Df = totalDf * share
                    l1Df = totalDf * (1 - share)
                    l2Df = 0
            End Select
        End If
        ' Plain watts are added unscaled. Only the diversity-factor values are multiplied by the
        ' per-line factors k1 to k3.
        parentDb.LOAD_L1_W += l1
        parentDb.LOAD_L2_W += l2
        parentDb.LOAD_L3_W += l3
        parentDb.LOAD_L1_W_DF += l1Df * k1
        parentDb.LOAD_L2_W_DF += l2Df * k2
        parentDb.LOAD_L3_W_DF += l3Df * k3
    End Sub
    Friend Shared Sub AddRenewableLL(DB As db, pair As Integer, w As Double, wDf As Double, vll As Double)
        ' Apparent power per line is w × VoltsPhase / vll. When no line voltage is given, or the
        ' board is a transformer, va equals w/2, so no extra VA is added.
        Dim va As Double = If(vll > 0 AndAlso Not DB.IsTransformer, w * DB.VoltsPhase / vll, w / 2)
        Dim firstLine As Integer = Math.Max(1, Math.Min(3, pair))
        ' The second line follows the first cyclically: 1 goes to 2, 2 to 3, and 3 to 1.
        Dim secondLine As Integer = firstLine Mod 3 + 1
        ' Each of the two lines gets half the watts, plus the VA in excess of that half. Example:
        ' w = 2000, VoltsPhase = 230 and vll = 400 give va = 1150, so each line gets 1000 W and
        ' 150 extra VA.
        For Each line As Integer In New Integer() {firstLine, secondLine}
            Select Case line
                Case 1
                    DB.RENEW_L1_W += w / 2
                    DB.RENEW_L1_W_DF += wDf / 2
                    DB.RENEW_L1_VAx += va - w / 2
                Case 2
                    DB.RENEW_L2_W += w / 2
                    DB.RENEW_L2_W_DF += wDf / 2
                    DB.RENEW_L2_VAx += va - w / 2
                Case Else
                    DB.RENEW_L3_W += w / 2
                    DB.RENEW_L3_W_DF += wDf / 2
                    DB.RENEW_L3_VAx += va - w / 2
            End Select
        Next
    End Sub
    Friend Shared Sub AddRenewableLNVA(DB As db, line As Integer, w As Double)
        Dim wayVolts As Double = SplitPhaseWayVolts(DB)
        ' There is no extra VA when the way voltage is unknown or equals the phase voltage.
        If wayVolts <= 0 OrElse wayVolts = DB.VoltsPhase Then Return
        Dim extraVA As Double = w * (DB.VoltsPhase / wayVolts - 1)
        If line = 1 Then
            DB.RENEW_L1_VAx += extraVA
        Else
            DB.RENEW_L2_VAx += extraVA
        End If
    End Sub
    ''' <summary>
    ''' Transfers the sub-board's renewable VA in excess of its watts to the parent, scaled by k. A
    ''' transformer parent receives nothing.
    ''' </summary>
    Friend Shared Sub AddSubBoardRenewVA(parentDb As db, d As db, k As Double)
        If parentDb.IsTransformer Then Return
        Dim ratio As Double = 1
        If d.IsPhPh() AndAlso Not d.IsSplitPhase() AndAlso Not d.DC AndAlso Not parentDb.DC AndAlso d.VoltsPhase > 0 AndAlso parentDb.VoltsPhase > 0 Then
            ' Rescales phase-to-phase AC boards between the two phase voltages. Example: a parent
            ' at 230 V over a 400 V child gives a ratio of 0.575.
            ratio = parentDb.VoltsPhase / d.VoltsPhase
        End If
        parentDb.RENEW_L1_VAx += k * (d.getRENEW_L1_VA() * ratio - d.RENEW_L1_W)
        parentDb.RENEW_L2_VAx += k * (d.getRENEW_L2_VA() * ratio - d.RENEW_L2_W)
        parentDb.RENEW_L3_VAx += k * (d.getRENEW_L3_VA() * ratio - d.RENEW_L3_W)
    End Sub

    ''' <summary>
    ''' PlanIfBuilt is read rather than Plan, so reporting a load time can never trigger a build.
    ''' </summary>
    Private Sub _plan_loaded(seconds As Double)
        Dim p As PlanDesign = PlanIfBuilt
        If p Is Nothing Then Return
        p.LastLoadSeconds = seconds
        ' Slow load: offer to clean the drawing when the offer is due.
        If seconds >= 20 AndAlso ElectricalOMCommon.DefaultSymbolPropertiesPlan.CleanDrawingAutoOffer _
                AndAlso p.CleanDrawingOfferDue() Then
            _planCleanOfferPending = True
            Try
                ' The offer runs later through the message queue. If the form cannot post it, the
                ' pending flag stays set for the tab-selected handler.
                BeginInvoke(New Action(AddressOf _plan_clean_offer_if_shown))
            Catch
            End Try
        End If
    End Sub
    Private Sub _plan_clean_offer_if_shown()
        ' The flag is cleared only when the offer is actually made or the plan is gone. If the
        ' form is hidden, another tab is shown or a splash is visible, the flag is kept so a later
        ' selection of the plan tab retries.
        If Not _planCleanOfferPending Then Return
        Dim p As PlanDesign = PlanIfBuilt
        If p Is Nothing Then
            _planCleanOfferPending = False
            Return
        End If
        If Visible AndAlso TabControl2.SelectedTab Is TabPlan Then
            Try
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Return
            Catch
            End Try
            _planCleanOfferPending = False
            p.OfferCleanDrawingAfterSlowLoad()
        End If
    End Sub
    ' Shows a wait form with the given status text.
    ' Returns True if this call showed the form (so the caller knows to hide it
    ' once the slow operation completes). Returns False if the splash was already
    ' visible or on any error.
    Public Function ShowPlanWaitForm(description As String) As Boolean
        Try
            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Return False
            Functions._MainForm.SplashScreenManager1.ShowWaitForm()
            Functions._MainForm.SplashScreenManager1.SetWaitFormDescription(description)
            Return True
        Catch
            Return False
        End Try
    End Function

    Private Sub _plan_clean_offer_tab_selected(sender As Object, e As TabControlEventArgs) _
            Handles TabControl2.Selected
        ' Retries a deferred clean-drawing offer when the user reaches the plan tab.
        If _planCleanOfferPending AndAlso e.TabPage Is TabPlan Then
            Try
                BeginInvoke(New Action(AddressOf _plan_clean_offer_if_shown))
            Catch
            End Try
        End If
    End Sub

    Friend Property Plan As PlanDesign
        Get
            ' The plan is built lazily, only when licensed, not closed by assignment, and not
            ' already being built. During a build the getter returns the partial plan instead of
            ' recursing.
            If _plan Is Nothing AndAlso _planLicensed AndAlso Not _planClosed AndAlso Not _planBuilding Then
                _build_plan()
            End If
            Return _plan
        End Get
        Set(value As PlanDesign)
            _plan = value
            ' Assigning Nothing marks the plan closed, so the getter will not rebuild it and
            ' HasPlan becomes False.
            If value Is Nothing Then _planClosed = True
        End Set
    End Property
    Friend ReadOnly Property PlanIfBuilt As PlanDesign
        Get
            Return _plan
        End Get
    End Property
    Friend Function SenderIsPlan(sender As Object) As Boolean
        Return _plan IsNot Nothing AndAlso sender Is _plan
    End Function
    Friend ReadOnly Property HasPlan As Boolean
        Get
            ' True once the plan exists, or while it can still be built on demand.
            Return _plan IsNot Nothing OrElse (_planLicensed AndAlso Not _planClosed)
        End Get
    End Property
    Private Sub _plan_licensed(isDemo As Boolean)
        ' Enables the lazy build in Plan.
        _planLicensed = True
        _planDemo = isDemo
        ' This is a process-wide setting that turns off WinForms cross-thread access checks for
        ' all controls.
        Control.CheckForIllegalCrossThreadCalls = False
    End Sub
    ' Keeps the extracted plan file so the lazy Plan getter can open it when
    ' the plan is built; opens it at once if the plan already exists.
    Friend Sub KeepPlanFile(extractedPlanFile As String, eomFile As String)
        Try
            ' Any previously kept file is released first, which deletes its folder.
            _forget_kept_plan_file()
            If Not System.IO.File.Exists(extractedPlanFile) Then Return
            _delete_orphan_kept_folders()
            Dim folder As String = Nothing
            Dim keptFile As String
            ' Up to three attempts, each with a fresh GUID folder. An IOException on attempts 1
            ' and 2 is retried. On attempt 3 it reaches the outer catch, which clears the kept
            ' path.
            For attempt As Integer = 1 To 3
                Try
                    folder = IO.Path.Combine(ElectricalOMCommon.Functions.TempDirectory(), KeptFolderPrefix & Functions.getGUID(False))
                    System.IO.Directory.CreateDirectory(folder)
                    ' CreateNew with FileShare.None holds the marker exclusively. DeleteOnClose
                    ' removes it when the handle is disposed, so a marker left on disk signals a
                    ' live owner to _delete_orphan_kept_folders.
                    _planKeptMarker = New FileStream(
                        IO.Path.Combine(folder, KeptMarkerName), FileMode.CreateNew,
                        FileAccess.Write, FileShare.None, 1, FileOptions.DeleteOnClose)
                    Exit For
                Catch ex As IOException When attempt < 3
                End Try
            Next
            keptFile = IO.Path.Combine(folder, IO.Path.GetFileName(extractedPlanFile))
            ' Move instead of making a second copy.
            System.IO.File.Move(extractedPlanFile, keptFile)
            _planKeptFile = keptFile
            _planKeptEomFile = eomFile
            ' If the plan already exists, the file is opened at once. It is then released and the
            ' load time reported, but only if _plan is still set after Open. If Open throws, the
            ' message is shown and the file stays kept.
            If _plan IsNot Nothing Then
                Dim sw = Stopwatch.StartNew()
                Try
                    _plan.Open(keptFile, folder, eomFile)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                    Return
                End Try
                If _plan IsNot Nothing Then
                    _forget_kept_plan_file()
                    _plan_loaded(sw.Elapsed.TotalSeconds)
                End If
            End If
        Catch ex As Exception
            _planKeptFile = Nothing
        End Try
    End Sub
    Friend ReadOnly Property KeptPlanFile As String
        Get
            ' Once a plan exists, no kept file is reported, whether or not it is still on disk.
            If _plan IsNot Nothing Then Return Nothing
            If _planKeptFile IsNot Nothing AndAlso System.IO.File.Exists(_planKeptFile) Then Return _planKeptFile
            Return Nothing
        End Get
    End Property
    Private Sub _forget_kept_plan_file()
        If _planKeptMarker IsNot Nothing Then
            Try
                ' Disposing the marker deletes it through DeleteOnClose before the folder itself
                ' is removed. Errors are ignored so cleanup always finishes clearing the fields.
                _planKeptMarker.Dispose()
            Catch ex As Exception
            End Try
            _planKeptMarker = Nothing
        End If
        If _planKeptFile IsNot Nothing Then
            Try
                Dim folder = System.IO.Path.GetDirectoryName(_planKeptFile)
                If System.IO.Directory.Exists(folder) Then System.IO.Directory.Delete(folder, True)
            Catch ex As Exception
            End Try
            _planKeptFile = Nothing
            _planKeptEomFile = Nothing
        End If
    End Sub
    ' Removes orphan plan_kept_* leftovers from past aborted runs. The holder
    ' of the marker keeps its folder intact.
    Private Shared Sub _delete_orphan_kept_folders()
        Dim tempRoot As String
        Try
            tempRoot = ElectricalOMCommon.Functions.TempDirectory()
        Catch ex As Exception
            Return
        End Try
        ' Runs in the background without being awaited. Folders that still contain a marker are
        ' skipped, so only folders whose marker is gone get deleted.
        Task.Run(Sub()
                     For Each dir As String In System.IO.Directory.GetDirectories(tempRoot, KeptFolderPrefix & "*")
                         Try
                             If System.IO.File.Exists(System.IO.Path.Combine(dir, KeptMarkerName)) Then Continue For
                             System.IO.Directory.Delete(dir, True)
                         Catch ex As Exception
                         End Try
                     Next
                 End Sub)
    End Sub
    Private Sub _build_plan()
        If TabPlan Is Nothing Then Return
        ' Set before _plan is assigned, so any Plan access from Init or RefreshPlanCircuit sees
        ' the new instance instead of starting a second build.
        _planBuilding = True
        Dim sw = Stopwatch.StartNew()
        Dim opened = False
        ' Building and opening the plan may change the cursor, the save state
        ' and the title; restore them afterwards.
        Dim oldCursor = Me.Cursor
        Dim oldSave = isSave
        Dim oldChanged = isChanged
        Dim oldText = Me.Text
        ' Show a wait form during the build unless a splash form is already visible.
        Dim waitFormShown = False
        Try
            If Not Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                Functions._MainForm.SplashScreenManager1.SetWaitFormDescription("Loading CAD plan")
                waitFormShown = True
            End If
        Catch
        End Try
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim p As New PlanDesign()
            ' _plan is assigned before Init and Open, so code they call back into finds the plan.
            _plan = p
            ' Host the plan inside the plan tab of this window.
            Controls.Add(p)
            Controls.Remove(p)
            TabPlan.Controls.Add(p)
            p.Dock = DockStyle.Fill
            p.Init(Me, New ElectricalOMCommon.ReportViewerPdf())
            If _planDemo Then p.IsDemo = True
            Dim keptFile = _planKeptFile
            If keptFile IsNot Nothing AndAlso System.IO.File.Exists(keptFile) Then
                Try
                    ' Open errors are swallowed, but opened is still set, so the load time is
                    ' reported anyway.
                    p.Open(keptFile, System.IO.Path.GetDirectoryName(keptFile), _planKeptEomFile)
                Catch ex As Exception
                End Try
                opened = True
            End If
            ' Push the current circuit into the new plan.
            If _plan IsNot Nothing Then RefreshPlanCircuit()
        Finally
            _planBuilding = False
            If waitFormShown Then CloseWaitFormForPlanMessage()
            Me.Cursor = oldCursor
            Me.isSave = oldSave
            Me.isChanged = oldChanged
            Me.Text = oldText
        End Try
        ' Once the plan exists, its kept file is no longer needed and is released together with
        ' its folder.
        If _plan IsNot Nothing Then _forget_kept_plan_file()
        If opened AndAlso _plan IsNot Nothing Then _plan_loaded(sw.Elapsed.TotalSeconds)
    End Sub
    ' Closes the wait form if it is visible.
    Public Sub CloseWaitFormForPlanMessage()
        Try
            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                Functions._MainForm.SplashScreenManager1.CloseWaitForm()
            End If
        Catch
        End Try
    End Sub
    Private Sub _plan_tab_selecting(sender As Object, e As TabControlCancelEventArgs) Handles TabControl2.Selecting
        ' Reading Plan forces the lazy build before the plan tab is shown.
        If e.TabPage IsNot Nothing AndAlso e.TabPage Is TabPlan AndAlso _plan Is Nothing AndAlso HasPlan Then
            Dim p = Plan
        End If
    End Sub
    Private Sub _plan_window_closed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing the window releases the marker and deletes the kept folder, so it is not left as
        ' an orphan.
        _forget_kept_plan_file()
    End Sub
    ' Returns the parent's phase-to-phase way count for a new way, or 0 for a
    ' split-phase board.
    Friend Shared Function PhPhForNewWay(parent As db) As Integer
        If parent.IsSplitPhase Then Return 0
        Return parent.WaysPhPh()
    End Function
End Class
