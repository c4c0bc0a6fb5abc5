' This part of the class persists the check state of the snapping and drafting toolbar buttons in
' a registry key, and sets up a viewport command with its own toolbar button. SaveLoadOsnapStatus
' runs in one of two directions. On load it copies stored values into the buttons' Checked state.
' On save it writes the buttons' Checked state back. _initViewports creates, attaches or detaches
' the ViewportCommands instance depending on ModuleParent. It then builds the button lazily and
' places it among the xref buttons. Clicking the button prepares the control for an action and
' asks the command to add a viewport.
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.Printing
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Generics
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports MiviTro.Professional.CommandLines
Imports MiviTro.Professional.PromptForms
Imports MiviTro.Actions
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.MenuItems
Imports MiviTro.Professional.ToolBars
Imports MiviTro.Serialize

Imports MiviTro.Professional.Utilities

Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.dxfCodes
Imports MiviTro.Professional.vdFigures.vdFigure

Imports System.Windows.Forms
Imports System.Runtime

Imports MiviTro.Professional.Control
Imports System.Drawing


Partial Public Class DrawingCommands
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The values are 0, 1 and 3, with no 2. Schematics is an alias with the same value 0 as
    ''' Schematic, so a comparison against either name matches the same ModuleParent.
    ''' </summary>
    Public Enum ModuleParentEnum As Integer
        Schematic = 0
        SymbolBuilder = 1
        Plan = 3
        Schematics = Schematic
    End Enum

    ''' <summary>
    ''' When isload is True, registry values are read into the buttons; when False, the buttons'
    ''' Checked values are written to the registry. The same key names are used in both directions,
    ''' so a save followed by a load restores the same toolbar state.
    ''' </summary>
    Public Sub SaveLoadOsnapStatus(ByVal isload As Boolean, ByVal key As String)
        ' The whole body is inside one Try whose Catch is empty. If any registry call throws, the
        ' remaining keys are skipped without notice, but buttons and values already handled keep
        ' their new state.
        Try
            ' The work only happens when getRegistryKey returns an object; if it returns Nothing,
            ' neither the buttons nor the registry are touched.
            Dim registryKeyForSymbolBuilder As Microsoft.Win32.RegistryKey = Functions.getRegistryKey(key)
            If (Not (registryKeyForSymbolBuilder) Is Nothing) Then
                If registryKeyForSymbolBuilder.GetValue("Tools_OSnap_End") Is Nothing Then
                    ' Each snap value is seeded with False when absent, so the key set exists
                    ' before the first save. With DWord kind a Boolean is stored as an integer:
                    ' False becomes 0 and True becomes 1. CBool later turns 1 back into True and 0
                    ' into False.
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_End", False, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If isload Then
                    ToolStripButtonEndPoint.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_OSnap_End"))
                Else
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_End", ToolStripButtonEndPoint.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Mid") Is Nothing Then
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Mid", False, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If isload Then
                    ToolStripButtonMidPoint.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Mid"))
                Else
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Mid", ToolStripButtonMidPoint.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Nea") Is Nothing Then
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Nea", False, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If isload Then
                    ToolStripButtonNearestPoint.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Nea"))
                Else
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Nea", ToolStripButtonNearestPoint.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Per") Is Nothing Then
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Per", False, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If isload Then
                    ToolStripButtonPerpendicular.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Per"))
                Else
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Per", ToolStripButtonPerpendicular.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Inter") Is Nothing Then
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Inter", False, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If isload Then
                    ToolStripButtonIntersectionPoint.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Inter"))
                Else
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Inter", ToolStripButtonIntersectionPoint.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Cen") Is Nothing Then
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Cen", False, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If isload Then
                    ToolStripButtonCenterPoint.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Cen"))
                Else
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Cen", ToolStripButtonCenterPoint.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Track") Is Nothing Then
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Track", False, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If isload Then
                    ' In the symbol builder this button is read again from "Tools_OsnapTrack"
                    ' further down. That later read overwrites the value set here, and on save
                    ' both keys receive the same state.
                    ToolStripButtonOsnapTrack.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Track"))
                Else
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Track", ToolStripButtonOsnapTrack.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Quadrant") Is Nothing Then
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Quadrant", False, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If isload Then
                    ToolStripButtonQuadrant.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Quadrant"))
                Else
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Quadrant", ToolStripButtonQuadrant.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Tanget") Is Nothing Then
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Tanget", False, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If isload Then
                    ToolStripButtonTanget.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Tanget"))
                Else
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Tanget", ToolStripButtonTanget.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Node") Is Nothing Then
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Node", False, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                If isload Then
                    ToolStripButtonNode.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_OSnap_Node"))
                Else
                    registryKeyForSymbolBuilder.SetValue("Tools_OSnap_Node", ToolStripButtonNode.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                End If

                ' These four settings are only persisted for the symbol builder. They are not
                ' seeded first, but a missing value still loads as False because CBool(Nothing) is
                ' False in Visual Basic.
                If ModuleParent = ModuleParentEnum.SymbolBuilder Then
                    If isload Then
                        ToolStripButtonOrthoMode.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_Ortho"))
                    Else
                        registryKeyForSymbolBuilder.SetValue("Tools_Ortho", ToolStripButtonOrthoMode.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                    End If

                    If isload Then
                        ToolStripButtonOsnapTrack.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_OsnapTrack"))
                    Else
                        registryKeyForSymbolBuilder.SetValue("Tools_OsnapTrack", ToolStripButtonOsnapTrack.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                    End If

                    If isload Then
                        ToolStripButtonShowGrid.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_GridMeasure"))
                    Else
                        registryKeyForSymbolBuilder.SetValue("Tools_GridMeasure", ToolStripButtonShowGrid.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                    End If

                    If isload Then
                        ToolStripButtonPolarTrack.Checked = CBool(registryKeyForSymbolBuilder.GetValue("Tools_PolarTrack"))
                    Else
                        registryKeyForSymbolBuilder.SetValue("Tools_PolarTrack", ToolStripButtonPolarTrack.Checked, Microsoft.Win32.RegistryValueKind.DWord)
                    End If
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

#Region "Viewport command"
    ''' <summary>
    ''' Viewport toolstrip button, created lazily inside _initViewports.
    ''' </summary>
    Private WithEvents ToolStripButtonViewport As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Returns Nothing until _initViewports has run in a module other than the symbol builder.
    ''' </summary>
    Public ReadOnly Property Viewports As ViewportCommands
        Get
            Return _viewports
        End Get
    End Property

    ''' <summary>
    ''' Binds the viewport command to the given host.
    ''' </summary>
    Public Sub SetViewportHost(host As IViewportHost)
        ' The host is forwarded only if the command already exists. Calling this before
        ' _initViewports therefore does not store the host anywhere.
        If _viewports IsNot Nothing Then
            _viewports.Host = host
        End If
        ' In the schematic module, once a host is supplied and the button exists, the button
        ' switches from image-only to image-and-text with an 8.25 pt font. Its tooltip is cleared
        ' so it does not repeat the visible text.
        If host IsNot Nothing AndAlso ModuleParent = ModuleParentEnum.Schematic AndAlso
           ToolStripButtonViewport IsNot Nothing Then
            ToolStripButtonViewport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
            ToolStripButtonViewport.Font = New Font("Microsoft Sans Serif", 8.25F)
            ToolStripButtonViewport.ToolTipText = ""
        End If
    End Sub

    ''' <summary>
    ''' Creates the viewport command and its button, placed after the xref buttons.
    ''' In the symbol builder the button is hidden and the command detached.
    ''' </summary>
    Private Sub _initViewports()
        ' In the symbol builder, an existing button is hidden and an existing command is detached.
        ' Neither is created if it is absent, and the method returns before any attach.
        If ModuleParent = ModuleParentEnum.SymbolBuilder Then
            If ToolStripButtonViewport IsNot Nothing Then
                ToolStripButtonViewport.Visible = False
            End If
            If _viewports IsNot Nothing Then _viewports.Detach()
            Return
        End If
        ' The instance is created once and reused, so repeated calls re-attach the same command to
        ' the current ActiveDoc and _base.
        If _viewports Is Nothing Then _viewports = New ViewportCommands(Me)
        ' When _Plan implements IViewportHost it becomes the host. This happens on every call, so
        ' it replaces a host set earlier through SetViewportHost.
        If TypeOf _Plan Is IViewportHost Then _viewports.Host = DirectCast(_Plan, IViewportHost)
        _viewports.Attach(ActiveDoc, _base)
        ' The flag keeps repeated calls from adding more than one Disposed handler. The command is
        ' then detached once when the control is disposed.
        If Not _viewportsDisposeHooked Then
            _viewportsDisposeHooked = True
            AddHandler Me.Disposed, Sub()
                                        If _viewports IsNot Nothing Then _viewports.Detach()
                                    End Sub
        End If
        If ToolStripButtonViewport Is Nothing Then
            ' Any language other than "_en" gets the Greek caption and tooltip.
            Dim en As Boolean = (Electrical2OMeditionFunctions.lang = "_en")
            ToolStripButtonViewport = New System.Windows.Forms.ToolStripButton With {
                .Name = "ToolStripButtonViewport",
                .Text = If(en, "Viewport", "Παράθυρο προβολής"),
                .DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image,
                .Image = _viewportIcon(),
                .ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None,
                .AutoToolTip = False,
                .ToolTipText = If(en, "Viewport", "Παράθυρο προβολής")
            }
            With ToolStripOtherActions
                ' The button goes right after the first of these found, in order: xref settings,
                ' xref bind, plain xref. For example, if the xref settings button sits at index 5,
                ' the viewport button is inserted at index 6. If none is on the strip, it is
                ' appended at the end.
                Dim idx As Integer = .Items.IndexOf(ToolStripButtonXrefSettings)
                If idx < 0 Then idx = .Items.IndexOf(ToolStripButtonXRefBind)
                If idx < 0 Then idx = .Items.IndexOf(ToolStripButtonXRef)
                If idx < 0 Then .Items.Add(ToolStripButtonViewport) Else .Items.Insert(idx + 1, ToolStripButtonViewport)
            End With
        End If
        ' Set on every call so a button hidden by an earlier symbol-builder pass is shown again.
        ToolStripButtonViewport.Visible = True
    End Sub

    ''' <summary>
    ''' Code-drawn 16x16 icon for the viewport button: a sheet outline
    ''' with a magnifier over it.
    ''' </summary>
    Private Shared Function _viewportIcon() As Bitmap
        ' The bitmap is returned undisposed and becomes the button image.
        Dim bmp As New Bitmap(16, 16)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Using sheetPen As New Pen(Color.FromArgb(40, 70, 140), 1.4F)
                ' Draws a blue sheet from (1,1) to (14,11).
                g.DrawRectangle(sheetPen, 1, 1, 13, 10)
            End Using
            Using viewPen As New Pen(Color.FromArgb(200, 90, 20), 1.6F)
                ' Draws an orange circle spanning (5,4) to (11,10), with a handle from (10,9) to
                ' the corner at (14,14).
                g.DrawEllipse(viewPen, 5, 4, 6, 6)
                g.DrawLine(viewPen, 10, 9, 14, 14)
            End Using
        End Using
        Return bmp
    End Function

    Private Sub ToolStripButtonViewport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonViewport.Click
        ' Ignored until _initViewports has created the command, for example in the symbol builder
        ' where it is never created.
        If _viewports Is Nothing Then Return
        ' LastItem is set to the clicked button before PrepareBeforeAction runs, and both happen
        ' before the viewport is added.
        LastItem = sender
        PrepareBeforeAction()
        Try
            ' Any exception from AddViewport is reported as a warning box with its message, so a
            ' failed add does not propagate out of the click handler.
            _viewports.AddViewport()
        Catch ex As Exception
            MessageBox.Show("Viewport: " & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
#End Region


End Class
