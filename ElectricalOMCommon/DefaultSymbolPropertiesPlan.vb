Imports Microsoft.Win32

Public Class DefaultSymbolPropertiesPlan
    Public Shared Property CleanDrawingAutoOffer As Boolean
        Get
            Try
                ' The registry holds the inverted flag, so a missing value or a failed read both
                ' mean the offer is shown.
                Dim status = getOption(CADPlanDefaultSymbolOptions.CleanDrawingNoAutoOffer)
                Return (status Is Nothing OrElse Not CBool(status))
            Catch ex As Exception
                Return True
            End Try
        End Get
        Set(ByVal value As Boolean)
            Try
                ' The value is stored as the string "True" or "False", which CBool in the getter
                ' converts back.
                Functions.ValitadeRegistry().SetValue("CAD_Plan_" & CADPlanDefaultSymbolOptions.CleanDrawingNoAutoOffer.ToString(), Not value, RegistryValueKind.String)
            Catch ex As Exception
            End Try
            ClearOptionCache()
        End Set
    End Property

    ' Null if there is no sense in adding a clean drawing button
    Public Property CleanDrawingAction As Action(Of System.Windows.Forms.IWin32Window)

    ' Return a scalable icon
    Public Shared Function CleanDrawingIcon(size As Integer) As Bitmap
        ' Sizes below 12 px are raised to 12, and every coordinate is a fraction of s, so the
        ' drawing scales with size.
        Dim s As Single = Math.Max(12, size)
        Dim bmp As New Bitmap(CInt(s), CInt(s))
        Using g As Graphics = Graphics.FromImage(bmp)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            ' Wand (rotated) Begin
            Using pen As New Pen(Color.FromArgb(139, 90, 43), s * 0.13F)
                pen.StartCap = Drawing2D.LineCap.Round
                pen.EndCap = Drawing2D.LineCap.Round
                g.DrawLine(pen, s * 0.9F, s * 0.1F, s * 0.47F, s * 0.53F)
            End Using
            ' Wand End
            ' Tuch (rotated) Begin
            Dim cloth() As PointF = New PointF() {
                New PointF(s * 0.38F, s * 0.47F),
                New PointF(s * 0.53F, s * 0.62F),
                New PointF(s * 0.34F, s * 0.97F),
                New PointF(s * 0.03F, s * 0.66F)
            }
            Using brush As New SolidBrush(Color.FromArgb(236, 178, 46))
                g.FillPolygon(brush, cloth)
            End Using
            ' The outline is kept at least 1 px wide. At s = 12, s * 0.06 would be only 0.72.
            Using pen As New Pen(Color.FromArgb(150, 100, 20), Math.Max(1, s * 0.06F))
                g.DrawPolygon(pen, cloth)
                ' Tuch (rotated) End
                ' Faltenstrich
                g.DrawLine(pen, s * 0.42F, s * 0.6F, s * 0.17F, s * 0.82F)
            End Using
            Using pen As New Pen(Color.FromArgb(90, 60, 30), s * 0.11F)
                g.DrawLine(pen, s * 0.36F, s * 0.47F, s * 0.53F, s * 0.64F)
            End Using
        End Using
        ' The caller owns the returned bitmap.
        Return bmp
    End Function

    Private Sub AddCleanDrawingButton()
        If CleanDrawingAction Is Nothing Then Return
        Dim button As New Button() With {
            .Name = "ButtonCleanDrawing",
            .Text = If(Electrical2OMeditionFunctions.lang = "_en", "Clean drawing...", "Καθαρισμός σχεδίου..."),
            .AutoSize = True,
            .AutoSizeMode = AutoSizeMode.GrowAndShrink,
            .TextImageRelation = TextImageRelation.ImageBeforeText,
            .ImageAlign = ContentAlignment.MiddleLeft,
            .Padding = New Padding(4, 0, 4, 0),
            .UseVisualStyleBackColor = True,
            .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        }
        ' The icon is scaled from 16 px at 96 DPI. At 144 DPI the size is 16 * 144 / 96 = 24.
        button.Image = CleanDrawingIcon(CInt(16 * Me.DeviceDpi / 96))
        Me.Controls.Add(button)
        ' The button is vertically centred on the OK/Cancel row and left-aligned with the units
        ' group.
        button.Location = New Point(GroupBoxUnits.Left, TableLayoutPanel1.Top + (TableLayoutPanel1.Height - button.Height) \ 2)

        ' CleanDrawingAction is read when the button is clicked, not when the button is added.
        AddHandler button.Click, Sub(s, e) CleanDrawingAction.Invoke(Me)
    End Sub

    ' If True a new empty drawing should be created (or loaded) in mm
    Public Shared Function NewProjectUnitsMm() As Boolean
        Try
            Dim status As Object = getOption(CADPlanDefaultSymbolOptions.NewProjectUnitsMm)
            Return Not (status Is Nothing) AndAlso CBool(status)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Are the coordinates/units in mm in the current drawing
    Public Property ProjectUnitsMm As Boolean

#Region "Opening the form"

    ' If options are to be accessed many times, cache them, else they are read thousands of times in Windows registry and it is resource intensive
    Private Shared ReadOnly _optCache As New Dictionary(Of CADPlanDefaultSymbolOptions, KeyValuePair(Of Long, Object))
    Private Const OptionCacheMs As Long = 1000

    ' Invalidate the option cache after changing an option in case it is accessed within OptionCacheMs
    Public Shared Sub ClearOptionCache()
        SyncLock (_optCache)
            _optCache.Clear()
        End SyncLock
    End Sub

    ' Retrieving option values
    Public Shared Function getOption(ByVal Opt As CADPlanDefaultSymbolOptions) As Object
        Dim totalms = Environment.TickCount

        SyncLock _optCache
            ' A cached Nothing is also served for up to OptionCacheMs, so a missing value is not
            ' re-read on every call.
            If _optCache.ContainsKey(Opt) Then
                Dim cache = _optCache(Opt)
                ' The age is measured against the time taken before the lock. An entry stored at
                ' tick 5000 is served until tick 5999 and read again from tick 6000.
                If totalms - cache.Key < OptionCacheMs Then
                    Return cache.Value
                End If
            End If
        End SyncLock

        ' The registry read runs outside the lock, so two threads may both read the same option.
        ' The later write to the cache wins.
        Dim status As Object
        Try
            Dim Reg As RegistryKey = Functions.ValitadeRegistry()
            ' Registry value names come from the enum member name, not its number, so renaming a
            ' member orphans the stored value.
            Dim key = "CAD_Plan_" & Opt.ToString()
            status = If(Reg.GetValue(key) Is Nothing, Nothing, Reg.GetValue(key))
        Catch ex As Exception
            status = Nothing
        End Try

        SyncLock (_optCache)
            _optCache(Opt) = New KeyValuePair(Of Long, Object)(totalms, status)
        End SyncLock
        Return status
    End Function

    ''' <summary>
    ''' Reads, for a given checkbox option from the window registry, either its value or sets the registry (then the value is the default one)
    ''' </summary>
    ''' <param name="isLoad">If True, the method is run when a form containing the checkbox is loaded, else the method is run from the checkbox's Click event handler.
    ''' In both cases, only the checkbox value IN the window registry is changed </param>
    Friend Sub LoadSetCheckboxValue(ByVal Opt As CADPlanDefaultSymbolOptions, ByVal control As CheckBox, ByVal isLoad As Boolean, Optional ByVal default_value As Boolean = False)
        Try

            Dim key = "CAD_Plan_" & Opt.ToString()
            Dim value_kind As RegistryValueKind = RegistryValueKind.String

            ' A missing value is first created from default_value, so the load below always finds
            ' a value to read.
            If regKey.GetValue(key) Is Nothing Then
                regKey.SetValue(key, default_value, value_kind)
            End If

            If isLoad Then
                ' The stored string is converted to Boolean implicitly.
                control.Checked = regKey.GetValue(key)
            Else
                regKey.SetValue(key, control.Checked, value_kind)
            End If
        Catch ex As Exception

        End Try
        ClearOptionCache()
    End Sub

    ''' <summary>
    ''' Reads values of all plan options from the window registry, or sets the default options
    ''' </summary>
    ''' <param name="isLoad">If True, the method is run when a form containing the checkbox is loaded, else the method is run from the checkbox's Click event handler.
    ''' In both cases, only form situation or window registry is changed</param>
    Public Sub LoadSet(ByVal isLoad As Boolean)
        LoadSetCheckboxValue(CADPlanDefaultSymbolOptions.CheckBoxPrintColor, CheckBoxPrintColor, isLoad)

        If isLoad Then
            ' Index 0 is "m" and index 1 is "mm", following the order of the designer's Items.
            ComboBoxProjectUnits.SelectedIndex = If(ProjectUnitsMm, 1, 0)
            ComboBoxNewProjectUnits.SelectedIndex = If(NewProjectUnitsMm(), 1, 0)
        Else
            ' ProjectUnitsMm is only a property for the current drawing. Only the new-project
            ' choice is written to the registry.
            ProjectUnitsMm = (ComboBoxProjectUnits.SelectedIndex = 1)
            Try
                regKey.SetValue("CAD_Plan_" & CADPlanDefaultSymbolOptions.NewProjectUnitsMm.ToString(),
                            ComboBoxNewProjectUnits.SelectedIndex = 1, Microsoft.Win32.RegistryValueKind.String)
            Catch ex As Exception
            End Try
            ClearOptionCache()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Only the member names matter for storage, because they form the "CAD_Plan_" registry keys.
    ''' </summary>
    Enum CADPlanDefaultSymbolOptions
        CheckBoxPrintColor = 0
        NewProjectUnitsMm
        ' No longer ask whether to clean when cleaning is useful
        CleanDrawingNoAutoOffer
    End Enum

    Dim regKey = Functions.ValitadeRegistry()

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Update the preferences
        LoadSet(False)
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DefaultSymbolPropertiesPlan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadSet(True)
        AddCleanDrawingButton()
    End Sub

End Class
