' Sets up the main editing form when it loads: menus, icons, colour scheme, tree, toolbars, tab
' pages, and the add-on features the license allows. Control runs top to bottom through one
' handler that exits early when the registration flag in stateVars is false, closing this form and
' the application's main form. Options must load before the colour scheme is read, and the scheme
' is then applied to images, panels and the loads editor. Two layouts are built: a reduced one
' when GlobalData.UKFormsStandAlone is set, and otherwise a full one with schematics, licensed
' tabs and split editors. A GEMCOnly mode then disables most controls and menus, leaving a small
' reader-focused set.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports DevExpress.Office.Utils
Imports DevExpress.Utils.Drawing.Animation
Imports DevExpress.XtraPrinting.Native.WebClientUIControl
Imports ElectricalOM.GeneralForm
Imports ElectricalOMCommon
Imports SchematicsVDF
Imports System.IO.Ports

Partial Public Class main
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs once per form load. Many later blocks read shared state set by earlier ones, such as
    ''' the colour scheme, license lists and back-references, so reordering blocks can change which
    ''' tabs and menus appear.
    ''' </summary>
    Private Sub main_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        'just in case userform had not been closed gracelly
        AddHandler System.Windows.Forms.Application.Idle, AddressOf _end_undo_step_left_open

        'add inrush steps
        _addInrushStepsMenu()

        'add element statuses
        _addElementStatusMenus()

        'hides not valid versions
        Revit2016ToolStripMenuItem.Visible = False
        ' These version-specific add-in entries stay hidden for every license. Only their parent
        ' menu item can be shown again, and only when the license list holds the add-in module.
        Revit2017ToolStripMenuItem.Visible = False
        Revit2018ToolStripMenuItem.Visible = False
        Revit2019ToolStripMenuItem.Visible = False
        Revit2020ToolStripMenuItem.Visible = False
        Revit2021ToolStripMenuItem.Visible = False

        ' Double buffering lets the error grid repaint without flicker when many rows change at
        ' once.
        DataGridViewControlHelper.DoubleBufferedDG(DataGridViewErrors, True)

        'adds DC-DC icon
        ImageList1.Images.Add("dc_dc.png", My.Resources.DC_DC)
        ' The image just added is the last in the list, at index Count - 1. Its key is set to the
        ' same name so that lookups by "dc_dc.png" find it.
        ImageList1.Images.SetKeyName(ImageList1.Images.Count - 1, "dc_dc.png")

        'adds split-phase supply icon
        _addSplitPhaseSupplyIcon()

        DCtoDCToolStripMenuItem.Image = My.Resources.DC_DC

        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = False
        ' Gives the Options form a reference back to this form, so its handlers can reach this
        ' instance.
        Options.main = Me

        RevitToolStripMenuItem.Visible = False

        RevitAddInEnabled = False
        _TreeView1.HotTracking = False
        ' The tree keeps a back-reference to this form. Hot tracking is off, so nodes are not
        ' highlighted under the mouse pointer.
        _TreeView1._main = Me

        AllowSaveAsterix = False

        'Exit if not user license
        If Not stateVars("IsReg") Then
            Functions._MainForm.Close()
            Close()
            Exit Sub
        End If

        ' Painting of the tool strip container is suspended from this point on. This handler does
        ' not resume it itself.
        ControlSuspendLayout.SuspendPaint(ToolStripContainer1)

        ' underLoad marks the load as in progress. It is cleared only in the full, non-standalone
        ' layout path below, so in standalone mode it is still True when this handler ends.
        underLoad = True

        'initializes warnings type combobox
        ToolStripComboBoxWarningsType.SelectedIndex = 0

        If Not GlobalData.UKFormsStandAlone Then
            'adds study tabpage
            DiscriminationStudyControl1 = New DiscriminationStudyControl(Me)
            Me.Controls.Add(DiscriminationStudyControl1)
            Me.Controls.Remove(DiscriminationStudyControl1)
            TabPageDiscriminationStudy.Controls.Add(DiscriminationStudyControl1)
            DiscriminationStudyControl1.Dock = DockStyle.Fill

            'adds circuit details tabpage
            TabPageCircuitsDetails.Controls.Add(CircuitsDetailsEditor)
            CircuitsDetailsEditor.Dock = DockStyle.Fill
        End If

        ΑποθήκευσηΣτοιχείουToolStripMenuItem.Image = My.Resources.save_load_16

        'initializes language
        setLang()

        ' Six warning-type flags are stored by position. The first five start checked and the
        ' sixth starts unchecked.
        CheckedWarnigns.Add(True)
        CheckedWarnigns.Add(True)
        CheckedWarnigns.Add(True)
        CheckedWarnigns.Add(True)
        CheckedWarnigns.Add(True)
        CheckedWarnigns.Add(False)

        activeImageList = ImageList1

        ' Options must be loaded before the colour scheme index is read. Index 1 gives red-yellow-blue; any
        ' other value, including -1, gives brown-black-grey.
        Options.LoadSetOptions(True)

        If Options.ComboBoxColorScheme.SelectedIndex = 1 Then
            GlobalData.ColorScheme = Electrical2OMeditionFunctions.EnumColorScheme.RedYellowBlue
        Else
            GlobalData.ColorScheme = Electrical2OMeditionFunctions.EnumColorScheme.BrownBlackGray
        End If

        ' Recolours the image set to the chosen scheme. This must follow the assignment above so
        ' the images match GlobalData.ColorScheme.
        ChangeImagesColor(GlobalData.ColorScheme)
        DbSettingsControl1.new_main = Me


        ' Both tree zoom handlers run once, in opposite directions and with no sender, so their
        ' code runs at load. The net zoom depends on the two steps cancelling each other.
        ToolStripButtonZoomOutTree_Click(Nothing, Nothing)
        ToolStripButtonZoomInTree_Click(Nothing, Nothing)


        'New file
        If FILENAME_PATH = "" Then

            ' A new, unsaved project takes FIRST_NAME as both its project name and window title. A
            ' saved project shows only the file name, e.g. a path ending in "\plant.eom" gives the
            ' title "plant.eom".
            PROJECT_NAME = FIRST_NAME

            Me.Text = FIRST_NAME
        Else
            Me.Text = IO.Path.GetFileName(FILENAME_PATH)
        End If

        ' Resetting isChanged to 0 makes the freshly loaded project start out as unmodified.
        isChanged = 0

        'Exit if not user license
        If Not stateVars("IsReg") = True Then
            ' The same registration check is made again here, after options and language are set.
            ' Failing it closes both forms and stops the load.
            Functions._MainForm.Close()
            Close()
            Exit Sub
        End If


        Me.Icon = Functions._MainForm.Icon


        ' The tree rebuild is wrapped in BeginUpdate/EndUpdate so the TreeView repaints once
        ' rather than once per added node. The active supply node, when one exists, is selected
        ' inside the same batch.
        TreeView1.BeginUpdate()

        refresh_tree()

        If ActiveSupply IsNot Nothing Then
            TreeView1.SelectedNode = ActiveSupply
        End If

        TreeView1.EndUpdate() '19/05/2025

        'initializes zoom controls
        If GlobalData.UKFormsStandAlone Then


            ' The standalone layout only initializes the schematics control. The zoom track bar,
            ' zoom buttons, licensed tabs and editor panels below are built only in the full
            ' layout.
            _Initialize_Schematics_Control()

        Else

            ' The track bar ranges from 1 to 5 in steps of 1 and starts at 1. It is left disabled
            ' at the end of this setup.
            TrackBar.Maximum = 5
            TrackBar.Minimum = 1
            TrackBar.TickFrequency = 1
            TrackBar.SmallChange = 1
            TrackBar.LargeChange = 1
            TrackBar.Value = 1

            TrackBar.TickStyle = TickStyle.BottomRight
            TrackBar.AutoSize = False
            ' Turning AutoSize off lets the fixed 20-pixel height take effect, so the bar fits in
            ' the tool strip row.
            TrackBar.Height = 20

            Dim _trackbar_host As New ToolStripControlHost(TrackBar)

            ' Inserts the hosted track bar directly after the show-frame button. If that button
            ' were not in ToolStrip1, IndexOf would return -1 and the bar would go at index 0.
            ToolStrip1.Items.Insert(ToolStrip1.Items.IndexOf(ToolStripButtonShowFrame) + 1, _trackbar_host)

            TrackBar.Enabled = False

            If lang = "_en" Then
                ' The language code "_en" selects the English tooltip; any other value gets the
                ' Greek text.
                ToolTip3.SetToolTip(TrackBar, "Frame scale")
            Else
                ToolTip3.SetToolTip(TrackBar, "Μεγέθυνση περιγράμματος")
            End If


            ' The zoom-all, zoom-window and pan buttons share one style: flat, 22 by 22 pixels,
            ' with a stretched background icon.
            zoomAllBtn.FlatStyle = FlatStyle.Flat
            zoomAllBtn.Height = 22
            zoomAllBtn.Width = 22
            zoomAllBtn.BackgroundImage = My.Resources.ZoomAll
            zoomAllBtn.BackgroundImageLayout = ImageLayout.Stretch

            zoomWindowBtn.FlatStyle = FlatStyle.Flat
            zoomWindowBtn.Height = 22
            zoomWindowBtn.Width = 22
            zoomWindowBtn.BackgroundImage = My.Resources.Zoom_icon_small
            zoomWindowBtn.BackgroundImageLayout = ImageLayout.Stretch

            panBtn.FlatStyle = FlatStyle.Flat
            panBtn.Height = 22
            panBtn.Width = 22
            panBtn.BackgroundImage = My.Resources.pan
            panBtn.BackgroundImageLayout = ImageLayout.Stretch

            panGrid.CheckOnClick = True 'toggle every click
            panGrid.AutoSize = False
            panGrid.Height = 22
            panGrid.Width = 22
            ' panGrid reuses the grid button image from the schematics control's drawing commands,
            ' so _schematics_control must already exist at this point.
            panGrid.BackgroundImage = _schematics_control._DrawingCommands.ToolStripButtonShowGrid.Image
            panGrid.BackgroundImageLayout = ImageLayout.Stretch


            ' Each new item is appended at the end of ToolStrip1, so Count - 1 always addresses
            ' the item just added when its tooltip is set.
            ToolStrip1.Items.Add(New ToolStripSeparator)

            ToolStrip1.Items.Add(New ToolStripControlHost(zoomAllBtn))
            ToolStrip1.Items(ToolStrip1.Items.Count - 1).ToolTipText = "Zoom All"

            ToolStrip1.Items.Add(New ToolStripControlHost(zoomWindowBtn))
            ToolStrip1.Items(ToolStrip1.Items.Count - 1).ToolTipText = "Zoom Window"

            ToolStrip1.Items.Add(New ToolStripControlHost(panBtn))
            ToolStrip1.Items(ToolStrip1.Items.Count - 1).ToolTipText = "Pan"

            ToolStrip1.Items.Add(panGrid)
            ToolStrip1.Items(ToolStrip1.Items.Count - 1).ToolTipText = "Grid"


            ' The loads editor and the voltage-drop panel both receive the scheme chosen from the
            ' options above.
            dbloads.SetColorScheme(GlobalData.ColorScheme, Me)


            ' The panel's back-reference is set before its colour and language setup runs.
            VoltageDropInfoPanel._main = Me

            VoltageDropInfoPanel.SetColorScheme(GlobalData.ColorScheme)
            VoltageDropInfoPanel.setlang()
            VoltageDropInfoPanel._tabpage = TabPageInfoVD

            If ActiveSupply IsNot Nothing Then
                ActiveSupply.EnsureVisible()
            End If

            ' The schematics control is placed in the first panel of SplitContainer1 and docked
            ' before it is initialized. The standalone path initializes it without placing it
            ' here.
            SplitContainer1.Panel1.Controls.Add(_schematics_control)
            _schematics_control.Dock = DockStyle.Fill

            _Initialize_Schematics_Control()

            ToolStripComboBoxPaperSize.SelectedIndex = 0

            _TreeView1.LabelEdit = True

            ' The load-in-progress flag is cleared here, before the license and tab setup that
            ' follows.
            underLoad = False

            'end loading environment for schematics

            'used to make Menu item Visible = False
            'Γενικός buttom εμφάνισης pDs και List of pds NOT Available in Low voltage Panel
            'tob make it Visible = True


            GeneratorToolStripMenuItem.Visible = False

            _schematics_control.ContextMenuStrip = ContextMenuStrip1

            ToolStripMenuItemConnectionMenu.Visible = False

            Functions._MainForm.PDToolStripMenuItem.Visible = False

            If GlobalData.GEVersion Then
                AddGEMCReaderMenuItem()
            End If


            'Checks if the version of exsd files is the same with the project file and updates the version number
            'If No only the number changes no matter for exsd changes
            ProjectData.InitGlobalCustomAttributes()
            ' License processing runs only when a license method has been set. It fetches
            ' listOfLicenses, adjusts the list by edition, and then turns each module into tabs,
            ' menus or flags.
            If InitVariables.LicenseMethodRunning <> LicenseMethod.NotSet Then
                Dim listOfLicenses = LicenseManager.getLicensedAddonModules()
                Dim enabledLicenses As New List(Of LicenseManager.LicensedAddonModules)
                Functions._MainForm.IsServerLicense = LicenseManager.getIsLicenseTimeoutEnabled()
                Functions._MainForm.IsServerOnlineLicense = LicenseManager.getIsServerOnlineLicense()
                ' A server seat replaces the fetched module list with Import, plus each module
                ' whose code appears in the seat_info string. It also switches off the add-in and
                ' local-regulation options.
                If stateVars.Contains("Server") AndAlso stateVars("Server") Then
                    Functions._MainForm.IsServerLicense = True
                    RevitAddInEnabled = False
                    RevitToolStripMenuItem.Visible = False
                    Options.GroupBoxLocalRegs.Visible = False
                    GlobalData.UseLocalRegs = False
                    GlobalData.RevitEnabled = False
                    listOfLicenses.Clear()
                    listOfLicenses.Add(LicenseManager.LicensedAddonModules.Import)
                    If InitVariables.CL IsNot Nothing AndAlso ConnectionLicense.seat_info IsNot Nothing Then
                        If ConnectionLicense.seat_info.Contains("REVIT") Then
                            listOfLicenses.Add(LicenseManager.LicensedAddonModules.Revit)
                        End If
                        If ConnectionLicense.seat_info.Contains("ARC") Then
                            listOfLicenses.Add(LicenseManager.LicensedAddonModules.Arc)
                        End If
                        If ConnectionLicense.seat_info.Contains("CADPLAN") Then
                            listOfLicenses.Add(LicenseManager.LicensedAddonModules.Plan)
                        End If
                        If ConnectionLicense.seat_info.Contains("UKFORMS") Then
                            listOfLicenses.Add(LicenseManager.LicensedAddonModules.UKForms)
                        End If
                        If ConnectionLicense.seat_info.Contains("IN_INT") Then
                            listOfLicenses.Add(LicenseManager.LicensedAddonModules.eom_india_international)
                        End If
                        If ConnectionLicense.seat_info.Contains("EDUCATIONCY") Then
                            stateVars("Power") = "EDUCATIONCY"
                        End If
                        If ConnectionLicense.seat_info.Contains("EDUCATION") Then
                            stateVars("Power") = "EDUCATION"
                        End If
                    End If
                End If
                ' Education editions set the license method to Licensed and replace the list.
                ' "EDUCATIONCY" gets a fixed set of five modules. "EDUCATION" keeps Import only
                ' when it was already licensed, then adds Plan, UKForms and Arc.
                If stateVars("Power") = "EDUCATIONCY" Then
                    InitVariables.LicenseMethodRunning = LicenseMethod.Licensed
                    RevitAddInEnabled = False
                    RevitToolStripMenuItem.Visible = False
                    Options.GroupBoxLocalRegs.Visible = False
                    GlobalData.UseLocalRegs = False
                    GlobalData.RevitEnabled = False
                    listOfLicenses.Clear()
                    listOfLicenses.Add(LicenseManager.LicensedAddonModules.Import)
                    listOfLicenses.Add(LicenseManager.LicensedAddonModules.Revit)
                    listOfLicenses.Add(LicenseManager.LicensedAddonModules.E2OM)
                    listOfLicenses.Add(LicenseManager.LicensedAddonModules.Plan)
                    listOfLicenses.Add(LicenseManager.LicensedAddonModules.Arc)

                ElseIf stateVars("Power") = "EDUCATION" Then
                    InitVariables.LicenseMethodRunning = LicenseMethod.Licensed
                    RevitAddInEnabled = False
                    RevitToolStripMenuItem.Visible = False
                    Options.GroupBoxLocalRegs.Visible = False
                    GlobalData.UseLocalRegs = False
                    GlobalData.RevitEnabled = False
                    Dim importLicense As Boolean = listOfLicenses.Contains(LicenseManager.LicensedAddonModules.Import)
                    listOfLicenses.Clear()
                    If importLicense = True Then
                        listOfLicenses.Add(LicenseManager.LicensedAddonModules.Import)
                    End If
                    listOfLicenses.Add(LicenseManager.LicensedAddonModules.Plan)
                    listOfLicenses.Add(LicenseManager.LicensedAddonModules.UKForms)
                    listOfLicenses.Add(LicenseManager.LicensedAddonModules.Arc)
                ElseIf stateVars("Power") = "PROFESSIONAL ECA" OrElse stateVars("Power") = "ADVANCED ECA" OrElse stateVars("Power") = "LIMITED ECA" OrElse stateVars("Power") = "ULTIMATE ECA" Then
                    ' The four ECA editions add Plan and UKForms to whatever list was fetched or
                    ' built above.
                    listOfLicenses.Add(LicenseManager.LicensedAddonModules.Plan)
                    listOfLicenses.Add(LicenseManager.LicensedAddonModules.UKForms)
                End If
                ' The FREE edition adds Plan, UKForms and Arc only when each one is missing, so
                ' none of them is added twice by this block.
                If stateVars("Power") = "FREE" Then
                    If Not listOfLicenses.Contains(LicenseManager.LicensedAddonModules.Plan) Then
                        listOfLicenses.Add(LicenseManager.LicensedAddonModules.Plan)
                    End If
                    If Not listOfLicenses.Contains(LicenseManager.LicensedAddonModules.UKForms) Then
                        listOfLicenses.Add(LicenseManager.LicensedAddonModules.UKForms)
                    End If
                    If Not listOfLicenses.Contains(LicenseManager.LicensedAddonModules.Arc) Then
                        listOfLicenses.Add(LicenseManager.LicensedAddonModules.Arc)
                    End If
                End If
                ' HasMiddleEast is set unconditionally here, so whether the regional tab is built
                ' further down depends only on Options.LocalRegME().
                HasMiddleEast = True

                'dont know yet why those shoulf not be visible in the last uploaded license somebody changed it.. may be local licesnsing does not support them 
                Options.GroupBoxLocalRegs.Visible = True
                ' Allow18thOnLicense records an 18th-edition module across the whole loop, because
                ' an EAC or E2OM entry later in the list sets GlobalData.Allow18th back to False.
                Dim Allow18thOnLicense = False

                ' Each module in the list adds its own tab, menus or flags. A tab's Tag is its
                ' 1-based position once added, e.g. with 5 pages already present the new tab gets
                ' Tag 6.
                For Each item As LicenseManager.LicensedAddonModules In listOfLicenses
                    If item = LicenseManager.LicensedAddonModules.Arc Then
                        HasArcAddOn = True
                        TabArc = New TabPage
                        TabArc.Tag = (TabControl2.TabPages.Count + 1)
                        TabArc.Text = "Arc Flash"
                        TabArc.ImageIndex = 14
                        TabControl2.TabPages.Add(TabArc)
                        ArcFlash = New CircuitsDetailsEditor(Me, True)
                        TabArc.Controls.Add(ArcFlash)
                        ArcFlash.Dock = DockStyle.Fill
                    ElseIf item = LicenseManager.LicensedAddonModules.Import Then
                        Functions._MainForm.PDToolStripMenuItem.Visible = True
                        Functions._MainForm.TysoftEasyCertProjectToolStripMenuItem.Visible = True
                        ' _tot is incremented once for an Import entry and once for an EAC or E2OM
                        ' entry. It is compared with 3 after the license block.
                        _tot += 1
                    ElseIf item = LicenseManager.LicensedAddonModules.Plan Then
                        TabPlan = New TabPage
                        TabPlan.Tag = (TabControl2.TabPages.Count + 1)
                        TabPlan.Text = "CAD Plan Design"
                        TabPlan.ImageIndex = 7
                        TabControl2.TabPages.Add(TabPlan)
                        ' The Plan tab is set up in demo mode when the running license method is
                        ' Demo.
                        _plan_licensed(InitVariables.LicenseMethodRunning = LicenseMethod.Demo)
                    ElseIf item = LicenseManager.LicensedAddonModules.EAC OrElse item = LicenseManager.LicensedAddonModules.E2OM Then
                        GlobalData.Allow18th = False
                        ' The EAC tab is created only while EAC is still Nothing, so an EAC entry
                        ' and an E2OM entry together yield a single tab, though each still
                        ' increments _tot.
                        If InitVariables.LicenseMethodRunning <> LicenseMethod.NotSet AndAlso EAC Is Nothing Then
                            TabEAC = New TabPage
                            TabEAC.Tag = (TabControl2.TabPages.Count + 1)
                            If lang = "_en" Then
                                TabEAC.Text = "EAC & EMS forms"
                            Else
                                TabEAC.Text = "Έντυπα ΑΗΚ & ΗΜΥ"
                            End If
                            TabEAC.ImageIndex = 8
                            TabControl2.TabPages.Add(TabEAC)
                            EAC = New EAC_Forms
                            EAC.Init(Me)
                            TabEAC.Controls.Add(EAC)
                            EAC.Dock = DockStyle.Fill

                        End If
                        _tot += 1
                    ElseIf item = LicenseManager.LicensedAddonModules.UKForms Then

                        SetUKFormAddin()

                    ElseIf item = LicenseManager.LicensedAddonModules.BS7671_18th Then
                        GlobalData.Allow18th = True
                        Allow18thOnLicense = True
                    ElseIf item = LicenseManager.LicensedAddonModules.Revit Then
                        RevitAddInEnabled = True
                        RevitToolStripMenuItem.Visible = True
                        ' Local regulations follow the options checkbox only when this module is
                        ' licensed. Otherwise they were turned off above or keep their earlier
                        ' value.
                        GlobalData.UseLocalRegs = Options.CheckBoxUseLocalRequlations.Checked
                        GlobalData.RevitEnabled = True
                    ElseIf item = LicenseManager.LicensedAddonModules.eom_india_international Then
                        GlobalData.IndiaInternationalAddon = True
                    End If
                Next

                ' An international setting without the matching add-on falls back to the plain
                ' India version.
                If GlobalData.IndiaInternational AndAlso Not GlobalData.IndiaInternationalAddon Then
                    GlobalData.IndiaInternational = False
                    GlobalData.IndiaVersion = True
                End If

                ' Restores the 18th-edition flag after the loop, whichever order the modules came
                ' in.
                If Allow18thOnLicense = True Then
                    GlobalData.Allow18th = True
                End If
                If HasMiddleEast AndAlso Options.LocalRegME() Then
                    load_data.InitVALVANIX_CablevsInn()
                    TabVALVANIX = New TabPage
                    TabVALVANIX.Tag = (TabControl2.TabPages.Count + 1)
                    ' The regional tab is titled with the selected local regulation, and it is
                    ' built only when Options.LocalRegME() holds.
                    TabVALVANIX.Text = Options.ComboBoxLocalRequlations.SelectedItem.ToString
                    TabControl2.TabPages.Add(TabVALVANIX)
                    VALVANIX = New VALVANIX_EditGrid
                    VALVANIX.init(Me)
                    TabVALVANIX.Controls.Add(VALVANIX)
                    VALVANIX.Dock = DockStyle.Fill
                    ' ADDC hides the VALVANIX split button; any other regulation hides the ADDC one.
                    If Options.LocalReg() = GlobalData.EnumLocalReg.ADDC Then
                        TabVALVANIX.ImageIndex = 11
                        VALVANIX.ToolStripSplitButtonVALVANIX.Visible = False
                    Else
                        TabVALVANIX.ImageIndex = 12
                        VALVANIX.ToolStripSplitButtonADDC.Visible = False
                    End If
                End If

            End If

            ' RegTxt becomes "BS7671" for the 16th edition, or the 18th-edition label when any
            ' 18th edition applies. Otherwise it keeps its previous value.
            If Options.Regulation() = GlobalData.EnumRegulation._16th Then
                RegTxt = "BS7671"
            Else
                If GlobalData.IsAny18thEdition() Then RegTxt = "BS7671:2018"
            End If


            ' Relies on DiscriminationStudyControl1, which is created earlier only in this same
            ' non-standalone path.
            DiscriminationStudyControl1.PdViewer1.initSchema(Me, InitVariables.ProdectiveDeviceSelector)

        End If


        EEOToolStripMenuItem.Visible = False

        ' The form opens maximized in both layouts.
        WindowState = FormWindowState.Maximized

        If GlobalData.UKFormsStandAlone Then

            'places schematics control into form

            SplitContainer2.Panel1Collapsed = True 'hides tree and right click area
            SplitContainer5.Panel2Collapsed = True 'hides img panel
        Else

            'splitter between tree and editor
            SplitEditorCircuits = New SplitContainer
            'splitter for editor and empty area
            SplitEditorWithEmpty = New SplitContainer


            '14-10-2023

            TabPageCircuitEdit.Controls.Add(SplitEditorWithEmpty)
            ' SplitEditorWithEmpty fills the circuit-edit tab and holds SplitEditorCircuits in its
            ' first panel. That panel starts collapsed, so only the second panel shows until
            ' something expands it.
            SplitEditorWithEmpty.Dock = DockStyle.Fill
            SplitEditorWithEmpty.Panel1.Controls.Add(SplitEditorCircuits)
            SplitEditorCircuits.Dock = DockStyle.Fill
            SplitEditorWithEmpty.Panel1Collapsed = True

            ' The templates control goes in the second panel of the tree splitter and gets a
            ' back-reference to this form.
            TemplatesControl = New TemplatesControl
            SplitContainerTree.Panel2.Controls.Add(TemplatesControl)
            TemplatesControl.Dock = DockStyle.Fill
            TemplatesControl._main = Me


        End If


        flag_load = True
        ' The Insert menu's dropdown is emptied and its clicks are routed to ShowInsertMenu, so
        ' the dropdown items defined at design time are not shown.
        InsertToolStripMenuItem.DropDownItems.Clear()

        AddHandler InsertToolStripMenuItem.Click, AddressOf ShowInsertMenu


        CopyRevitIDsToolStripMenuItem.Visible = False
        AllowMultiSupplyCopy = True
        RemoveJBInbetweenToolStripMenuItem.Visible = False
        BoardWaysLabelEditorToolStripMenuItem.Visible = True
        ToolStripButtonDbLyout.Visible = True
        ManualSelectivityStudyToolStripMenuItem.Visible = True
        ' Unless _tot already equals 3 or this is a server license, the serial number decides
        ' whether _tot is forced to 3. A serial containing "-" or ":" keeps _tot only if it is 14
        ' characters long with 12 left after removing dashes, e.g. "AAAA-BBBB-CCCC". Any other
        ' serial keeps _tot only if it is exactly 20 characters and contains none of the listed
        ' words.
        If _tot <> 3 AndAlso Not Functions._MainForm.IsServerLicense Then
            Dim serialNumber As String = LicenseManager.SerialNumber(False)
            If serialNumber.Contains("-") OrElse serialNumber.Contains(":") Then
                If Not (serialNumber.Length = 14 AndAlso serialNumber.Replace("-", "").Length = 12) Then _tot = 3
            Else
                If serialNumber.ToLower.Contains("ultim") OrElse serialNumber.ToLower.Contains("advan") OrElse serialNumber.ToLower.Contains("profes") OrElse serialNumber.ToLower.Contains("limit") Then
                    _tot = 3
                ElseIf serialNumber.ToLower.Contains("unloc") Then
                    _tot = 3
                ElseIf serialNumber.Length <> 20 Then
                    _tot = 3
                End If
            End If

        End If


        ' GEMCOnly mode disables the controls inside every TabControl2 page except the schematic,
        ' reports and circuit-edit pages. It also disables every control on the TabControl1 pages.
        If GlobalData.GEMCOnly Then
            For Each tabpage As TabPage In TabControl2.TabPages
                If tabpage IsNot TabPageSchematic AndAlso tabpage IsNot TabPageReports AndAlso tabpage IsNot TabPageCircuitEdit Then
                    For Each _CONTROL As Control In tabpage.Controls
                        _CONTROL.Enabled = False
                    Next _CONTROL
                End If

            Next
            If UKForms IsNot Nothing Then
                UKForms.Enabled = False
            End If
            For Each tabpage As TabPage In TabControl1.TabPages
                For Each _CONTROL As Control In tabpage.Controls
                    _CONTROL.Enabled = False
                Next _CONTROL
            Next

            ' Only named tool strip items are disabled. Items with blank names, such as the
            ' separator added above, stay enabled.
            For Each _ToolStripItem As ToolStripItem In ToolStrip1.Items
                If Not String.IsNullOrWhiteSpace(_ToolStripItem.Name) Then
                    _ToolStripItem.Enabled = False
                End If
            Next

            ' The layers combo is set enabled after the sweeps above, so layer selection remains
            ' available in this mode.
            LayersComboBox.Enabled = True

            PropertyGrid.Enabled = False

            ' Mouse suppressors are created for the tree and the schematics control, and the tree
            ' also loses label editing.
            Dim PropertyGridMouseSuppressor As New MouseEventSuppressor(TreeView1, True)
            TreeView1.LabelEdit = False

            Dim MenuStripMouseSuppressor As New MouseEventSuppressor(_schematics_control, False)
            ToolStrip2.Enabled = False
            ' In the main form's menu, MC Readers, Support, Help and Training keep their state.
            ' Edit stays enabled, and its "Project info and options..." entry is enabled. Every
            ' other top-level item is disabled.
            For Each _ToolStripItem As ToolStripItem In Functions._MainForm.MenuStrip.Items
                If _ToolStripItem.Text = "MC Readers" OrElse _ToolStripItem.Text = "Support" OrElse _ToolStripItem.Text = "Help" OrElse
                  _ToolStripItem.Text = "Training" Then
                Else
                    If _ToolStripItem.Text = "Edit" Then
                        Dim _tsm As ToolStripMenuItem = TryCast(_ToolStripItem, ToolStripMenuItem)
                        If _tsm IsNot Nothing Then

                            For Each _ItemsInDropDown As ToolStripItem In _tsm.DropDownItems
                                If _ItemsInDropDown.Text = "Project info and options..." Then
                                    _ItemsInDropDown.Enabled = True
                                End If
                            Next
                        End If
                    Else
                        _ToolStripItem.Enabled = False
                    End If
                End If
            Next

            ' A new "MC Readers" item is added to this form's own menu and wired to the reader
            ' click handler in the same statement.
            AddHandler MenuStrip1.Items.Add("MC Readers").Click, AddressOf GEMCreaderMenuItem_Click
            ' The undo, redo, save and new buttons on the main form are disabled as well,
            ' completing the reduced GEMCOnly mode.
            Functions._MainForm.BarButtonItemRedo.Enabled = False
            Functions._MainForm.BarButtonItemUndo.Enabled = False
            Functions._MainForm.BarButtonItemSave.Enabled = False
            Functions._MainForm.BarButtonItemNew.Enabled = False
        End If


    End Sub


End Class
