' Provides a settings dialog that stores a vdDocument's display preferences as string values in a
' registry key and applies them back to the document. The shared LoadOptions reads each stored
' value and applies it to the document; SaveOptions writes the dialog's controls back to the key.
' On load the dialog fills its color combos from the document, calls LoadOptions, then fills its
' numeric controls from the updated document. OK saves, reloads into the same document and
' redraws. The zoom speed shown to the user maps linearly to the document's mouse-wheel zoom
' scale.
Imports MiviTro.Professional.vdObjects

Public Class PaletteOptions
    ''' <summary>
    ''' Each unit of speed adds 0.2 to the wheel zoom scale.
    ''' </summary>
    Private Const ZoomStepPerSpeed As Double = 0.2
    ''' <summary>
    ''' With the maximum below, stored scales are bounded to 1.02 through 1.4.
    ''' </summary>
    Private Const MinZoomSpeed As Double = 0.1
    Private Const MaxZoomSpeed As Double = 2.0

    ''' <summary>
    ''' The member values identify the registry values. HighQuality is written by SaveOptions but
    ''' never read by LoadOptions.
    ''' </summary>
    Public Enum PaletteOptionsEnum As Integer
        BackgroundColor = 0
        OsnapColor = 1
        GridColor = 2
        CursorAxisColor = 3
        HighQuality = 4

        AxisSize = 5
        OsnapSize = 6

        ZoomScale = 7
        GridDistance = 8

        PickSize = 9


    End Enum
    Public Sub New(ByVal document As vdDocument, ByVal RegistryName As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _doc = document
        _registryName = RegistryName
    End Sub
    ''' <summary>
    ''' Converts speed to scale, e.g. speed 1 gives 1.2 and speed 2 gives 1.4.
    ''' </summary>
    Private Shared Function WheelZoomScale(ByVal speed As Double) As Double
        Return 1.0 + ZoomStepPerSpeed * speed
    End Function
    ''' <summary>
    ''' Inverse of WheelZoomScale, e.g. 1.4 gives (0.4 / 0.2) = 2.
    ''' </summary>
    Private Shared Function WheelZoomSpeed(ByVal scale As Double) As Double
        Return (scale - 1.0) / ZoomStepPerSpeed
    End Function
    ''' <summary>
    ''' A scale of 1 or less, which would not zoom in, becomes 1.2 (speed 1). Otherwise it is
    ''' clamped, e.g. 1.01 becomes 1.02, 3 becomes 1.4 and 1.3 stays.
    ''' </summary>
    Private Shared Function ValidWheelZoomScale(ByVal scale As Double) As Double
        If scale <= 1.0 Then Return WheelZoomScale(1.0)
        Return Math.Min(Math.Max(scale, WheelZoomScale(MinZoomSpeed)), WheelZoomScale(MaxZoomSpeed))
    End Function
    ''' <summary>
    ''' A missing value leaves its document property unchanged. Any exception ends loading silently,
    ''' so values after the failing one are not applied.
    ''' </summary>
    Public Shared Sub LoadOptions(ByVal doc As vdDocument, ByVal RegistryName As String)
        Try
            SetCulture(True)
            Dim regs As Microsoft.Win32.RegistryKey = getRegistryKey(RegistryName)
            If regs.GetValue(PaletteOptionsEnum.BackgroundColor) IsNot Nothing Then
                ' Colors are stored as HTML color strings, matching what SaveOptions writes.
                doc.Palette.Background = ColorTranslator.FromHtml(regs.GetValue(PaletteOptionsEnum.BackgroundColor))
                ' After a background change, the active pen takes the palette foreground and
                ' follows the layer.
                doc.ActivePenColor.SystemColor = doc.Palette.Forground
                doc.ActivePenColor.ByLayer = True
            End If
            If regs.GetValue(PaletteOptionsEnum.OsnapColor) IsNot Nothing Then
                doc.GlobalRenderProperties.OsnapColor = ColorTranslator.FromHtml(regs.GetValue(PaletteOptionsEnum.OsnapColor))
            End If
            If regs.GetValue(PaletteOptionsEnum.GridColor) IsNot Nothing Then
                doc.GridMeasure.GridColor = New MiviTro.Professional.vdObjects.vdColor(ColorTranslator.FromHtml(regs.GetValue(PaletteOptionsEnum.GridColor)))
            End If
            If regs.GetValue(PaletteOptionsEnum.CursorAxisColor) IsNot Nothing Then
                doc.GlobalRenderProperties.CursorAxisColor = ColorTranslator.FromHtml(regs.GetValue(PaletteOptionsEnum.CursorAxisColor))
                ' The cursor axis color also drives the pick box, reference cross and rubber band
                ' colors.
                doc.GlobalRenderProperties.CursorPickColor = doc.GlobalRenderProperties.CursorAxisColor
                doc.GlobalRenderProperties.ReferenceCrossColor = doc.GlobalRenderProperties.CursorAxisColor
                doc.GlobalRenderProperties.RubberBandColor = doc.GlobalRenderProperties.CursorAxisColor
            End If

            ' Rendering quality is set to HighSpeed every time, whatever the saved check box
            ' state.
            doc.GlobalRenderProperties.RenderingQuality = MiviTro.Render.vdRender.RenderingQualityMode.HighSpeed

            If regs.GetValue(PaletteOptionsEnum.AxisSize) IsNot Nothing Then
                doc.GlobalRenderProperties.AxisSize = CInt(regs.GetValue(PaletteOptionsEnum.AxisSize))
            End If
            If regs.GetValue(PaletteOptionsEnum.OsnapSize) IsNot Nothing Then
                doc.GlobalRenderProperties.OsnapSize = CInt(regs.GetValue(PaletteOptionsEnum.OsnapSize))
            End If
            If regs.GetValue(PaletteOptionsEnum.ZoomScale) IsNot Nothing Then
                doc.MouseWheelZoomScale = ValidWheelZoomScale(CDbl(regs.GetValue(PaletteOptionsEnum.ZoomScale)))
            End If
            If regs.GetValue(PaletteOptionsEnum.GridDistance) IsNot Nothing Then
                Dim spacing As Double = CDbl(regs.GetValue(PaletteOptionsEnum.GridDistance))
                ' Grid line distance is kept as ten times the spacing, e.g. 0.5 gives 5. A
                ' negative spacing or one above 6553.5 overflows CUShort and stops the rest of the
                ' load.
                doc.GridMeasure.MinGridLineDistance = CUShort(spacing * 10)
                doc.SnapSpaceX = spacing
                doc.SnapSpaceY = spacing
            End If
            If regs.GetValue(PaletteOptionsEnum.PickSize) IsNot Nothing Then
                ' CInt rounds to the nearest integer, e.g. 9.6 gives 10.
                Dim tmpPickSize As Double = CDbl(regs.GetValue(PaletteOptionsEnum.PickSize))
                doc.GlobalRenderProperties.PickSize = CInt(tmpPickSize)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes every control as a string value. A failure stops the remaining writes without notice.
    ''' </summary>
    Public Sub SaveOptions(ByVal RegistryName As String)
        Try
            Dim regs As Microsoft.Win32.RegistryKey = getRegistryKey(RegistryName)
            regs.SetValue(PaletteOptionsEnum.BackgroundColor, ColorTranslator.ToHtml(VdColorComboBackRound.UserColor.SystemColor), Microsoft.Win32.RegistryValueKind.String)
            regs.SetValue(PaletteOptionsEnum.OsnapColor, ColorTranslator.ToHtml(VdColorComboOsnap.UserColor.SystemColor), Microsoft.Win32.RegistryValueKind.String)
            regs.SetValue(PaletteOptionsEnum.GridColor, ColorTranslator.ToHtml(VdColorComboGridLine.UserColor.SystemColor), Microsoft.Win32.RegistryValueKind.String)
            regs.SetValue(PaletteOptionsEnum.CursorAxisColor, ColorTranslator.ToHtml(VdColorComboAxis.UserColor.SystemColor), Microsoft.Win32.RegistryValueKind.String)
            regs.SetValue(PaletteOptionsEnum.HighQuality, CheckHighQuality.Checked.ToString(), Microsoft.Win32.RegistryValueKind.String)
            regs.SetValue(PaletteOptionsEnum.AxisSize, NumericCursorSize.Value.ToString(), Microsoft.Win32.RegistryValueKind.String)
            regs.SetValue(PaletteOptionsEnum.OsnapSize, NumericObjectSnapSize.Value.ToString(), Microsoft.Win32.RegistryValueKind.String)
            ' The speed is stored as a scale, e.g. speed 1 is written as 1.2. CDec gives a decimal
            ' string that CDbl in LoadOptions reads back.
            regs.SetValue(PaletteOptionsEnum.ZoomScale, CDec(WheelZoomScale(Convert.ToDouble(NumericZoomSpeed.Value))).ToString(), Microsoft.Win32.RegistryValueKind.String)
            regs.SetValue(PaletteOptionsEnum.GridDistance, NumericUpDownGridDistance.Value.ToString(), Microsoft.Win32.RegistryValueKind.String)
            regs.SetValue(PaletteOptionsEnum.PickSize, NumericUpDownPickSize.Value.ToString(), Microsoft.Win32.RegistryValueKind.String)
        Catch ex As Exception
        End Try
    End Sub
    Private _doc As vdDocument
    Private _registryName As String
    ''' <summary>
    ''' Saving and then reloading makes the document reflect exactly what was stored, including the
    ''' clamped zoom scale and HighSpeed rendering.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim _docLoc As vdDocument = _doc

        SaveOptions(_registryName)

        LoadOptions(_doc, _registryName)
        _docLoc.Redraw(True)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub PaletteOptions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        DisableAutoSave = False
    End Sub
    ''' <summary>
    ''' Undo recording is turned off while the controls are filled and restored by PopEnable at the
    ''' end.
    ''' </summary>
    Private Sub PaletteOptions_Load(sender As Object, e As EventArgs) Handles Me.Load


        DisableAutoSave = True
        _doc.UndoHistory.PushEnable(False)
        SetCulture(True)
        Dim doc As vdDocument = _doc
        With doc

            ' Each color combo gets the Document of its own new component.
            Dim cDoc As New MiviTro.Professional.Components.vdDocumentComponent
            VdColorComboBackRound.ColorDocument = cDoc.Document
            ' The combos take the document's colors before LoadOptions runs, so they show the
            ' colors in use rather than those stored in the registry.
            VdColorComboBackRound.UserColor = New MiviTro.Professional.vdObjects.vdColor(.Palette.Background)

            cDoc = New MiviTro.Professional.Components.vdDocumentComponent
            VdColorComboOsnap.ColorDocument = cDoc.Document
            VdColorComboOsnap.UserColor = New MiviTro.Professional.vdObjects.vdColor(.GlobalRenderProperties.OsnapColor)

            cDoc = New MiviTro.Professional.Components.vdDocumentComponent
            VdColorComboGridLine.ColorDocument = cDoc.Document
            VdColorComboGridLine.UserColor = New MiviTro.Professional.vdObjects.vdColor(.GridMeasure.GridColor.SystemColor)

            cDoc = New MiviTro.Professional.Components.vdDocumentComponent
            VdColorComboAxis.ColorDocument = cDoc.Document
            VdColorComboAxis.UserColor = New MiviTro.Professional.vdObjects.vdColor(.GlobalRenderProperties.CursorAxisColor)

            ' The numeric controls below are filled after this call, so they reflect stored values
            ' where those exist.
            Call LoadOptions(_doc, _registryName)

            Try

                Me.CheckHighQuality.Checked = (.GlobalRenderProperties.RenderingQuality = MiviTro.Render.vdRender.RenderingQualityMode.HighQuality)
                Me.NumericCursorSize.Value = .GlobalRenderProperties.AxisSize
                Me.NumericObjectSnapSize.Value = .GlobalRenderProperties.OsnapSize
                ' Scale goes back to speed rounded to two decimals, e.g. a scale of 1.3 shows as
                ' 1.5.
                Me.NumericZoomSpeed.Value = CDec(Math.Round(WheelZoomSpeed(ValidWheelZoomScale(.MouseWheelZoomScale)), 2))
                Try
                    ' A distance outside the control's range throws and falls back to 0.5.
                    Me.NumericUpDownGridDistance.Value = .GridMeasure.MinGridLineDistance / 10
                Catch ex As Exception
                    Me.NumericUpDownGridDistance.Value = 0.5
                End Try
                Me.NumericUpDownPickSize.Value = .GlobalRenderProperties.PickSize

            Catch ex As Exception
                ' Any other failure fills all numeric controls with the environment defaults.
                Call Button1_Click(sender, e)
            End Try

        End With
        _doc.UndoHistory.PopEnable()
    End Sub
    ''' <summary>
    ''' Only the combos change until OK, but the foreground color is set on the document at once.
    ''' </summary>
    Private Sub ButtonDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDefaults.Click
        VdColorComboBackRound.UserColor = New vdColor(Color.FromArgb(51, 51, 51))
        VdColorComboOsnap.UserColor = New vdColor(Color.GreenYellow)
        VdColorComboGridLine.UserColor = New vdColor(Color.Black)
        VdColorComboAxis.UserColor = New vdColor(Color.FromArgb(51, 51, 51))
        _doc.Palette.Forground = Color.White
    End Sub
    ''' <summary>
    ''' A default outside a control's range throws, and the remaining defaults are skipped silently.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDefaultsEnv.Click
        Try
            Me.CheckHighQuality.Checked = False
            Me.NumericCursorSize.Value = 50
            Me.NumericObjectSnapSize.Value = 16
            Me.NumericZoomSpeed.Value = 1
            Me.NumericUpDownGridDistance.Value = 0.5
            Me.NumericUpDownPickSize.Value = 10
        Catch ex As Exception

        End Try

    End Sub
End Class
