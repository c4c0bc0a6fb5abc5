''' <summary>
''' Lets the user choose a cable (type, installation method, size, parallel count and length) for a
''' supply, then computes the cable impedance and a current `_Isc` from it. Init loads the supply's
''' stored choices and fills the cable list. This starts a chain of SelectedIndexChanged handlers:
''' cable fills installations, installation fills sizes, and each ends in RefreshResults.
''' `underInit` makes that chain restore the supply's stored method and size rather than the
''' previous on-screen choice. `underInstallationSelection` holds back recomputation while the size
''' list is rebuilt. Save writes the choices back to `_s`, and OnSelectionChanged is raised after
''' each recomputation.
''' </summary>
Public Class MVCableSelection

    ''' <summary>
    ''' `_s` seeds Init and receives Save. `_mva` and `_pv` give the source impedance `_pv*_pv/_mva`
    ''' used in RefreshResults.
    ''' </summary>
    Public _s As ElectricalOMCommon.supply
    Public _mva As Double
    Public _pv As Double

    ''' <summary>
    ''' Taken from `s.UseMVCable`. When False, the cable impedance is still displayed but left out
    ''' of the current.
    ''' </summary>
    Public UseCable As Boolean = False
    Public _Isc As Double = 0.0

    Dim underInit As Boolean = False
    ''' <summary>
    ''' Sizes whose rating times the parallel count falls below this value are drawn in red in the
    ''' size list.
    ''' </summary>
    Public InnForCheck As Double = 0
    Public Event OnSelectionChanged(sender As Object, e As EventArgs)

    ''' <summary>
    ''' True only while ComboBoxInstallation_SelectedIndexChanged rebuilds the size list, so
    ''' RefreshResults does nothing until the list is complete.
    ''' </summary>
    Private underInstallationSelection As Boolean

    Public Sub Init(ByVal s As ElectricalOMCommon.supply, ByVal mva As Double, ByVal pv As Double)

        underInit = True

        init_mv_cables()

        ' The fields are assigned before any control value is set, because setting values below
        ' fires handlers that read them.
        _s = s
        _mva = mva
        _pv = pv

        UseCable = s.UseMVCable

        ' This fires ValueChanged and so RefreshResults. No size is selected yet, so It and Z stay
        ' blank.
        NumericUpDownParallelCables.Value = CDec(s.MVCableParallel)

        For Each key As String In mv_cables.MVCables.Keys
            ComboBoxCable.Items.Add(mv_cables.MVCables.Item(key))
        Next

        ' An unknown stored ID falls back to the first cable, which needs the catalogue to hold at
        ' least one cable.
        If mv_cables.MVCables.ContainsKey(s.MVCableID) Then
            ComboBoxCable.SelectedIndex = ComboBoxCable.Items.IndexOf(mv_cables.MVCables.Item(s.MVCableID))
        Else
            ComboBoxCable.SelectedIndex = 0
        End If

        ' Setting the text fires TextChanged, recomputing with the stored length.
        TextBoxLength.Text = s.MVCableLength

        ' Cleared only here, so every cascade above used the stored method and size.
        underInit = False

    End Sub

    Private Sub ComboBoxCable_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxCable.SelectedIndexChanged

        ' The previous installation is captured before Clear, so the same method key can be
        ' reselected for the new cable.
        Dim temp_ci As ElectricalOMCommon.Data.Cables.Cable.CableInstallation = ComboBoxInstallation.SelectedItem
        ComboBoxInstallation.Items.Clear()
        If ComboBoxCable.SelectedItem IsNot Nothing Then
            Dim c As ElectricalOMCommon.Data.Cables.Cable = ComboBoxCable.SelectedItem
            Dim i As Integer = 0
            Dim indexItemInnSelected As ElectricalOMCommon.Data.Cables.Cable.CableInstallation = Nothing

            For Each ci As ElectricalOMCommon.Data.Cables.Cable.CableInstallation In c.CableInstallations
                ComboBoxInstallation.Items.Add(ci)
                ' During Init the stored method key is matched, afterwards the previous
                ' selection's key. If several match, the last one wins.
                If underInit Then
                    If ci.InstallationMethod.Key = _s.MVCableInstallationMethod Then
                        indexItemInnSelected = ci
                    End If
                Else
                    If temp_ci IsNot Nothing AndAlso temp_ci.InstallationMethod.Key = ci.InstallationMethod.Key Then
                        indexItemInnSelected = ci
                    End If
                End If
            Next

            If indexItemInnSelected IsNot Nothing Then
                ComboBoxInstallation.SelectedItem = indexItemInnSelected
            Else
                ' `i` is still 0 here, so with no match the first installation is chosen.
                ComboBoxInstallation.SelectedIndex = i
            End If

        End If

    End Sub

    Private Sub ComboBoxInstallation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxInstallation.SelectedIndexChanged

        underInstallationSelection = True

        Dim temp_size As Double = 0.0

        ' The size to keep is the stored size during Init, otherwise the current selection, and
        ' 0.0 if there is none.
        If underInit Then
            temp_size = _s.MVCableSize
        ElseIf ComboBoxSize.SelectedItem IsNot Nothing Then
            temp_size = CType(ComboBoxSize.SelectedItem, ElectricalOMCommon.Data.Cables.Cable.CableValue).Size
        End If

        ComboBoxSize.Items.Clear()

        If ComboBoxInstallation.SelectedItem IsNot Nothing Then
            Dim ci As ElectricalOMCommon.Data.Cables.Cable.CableInstallation = ComboBoxInstallation.SelectedItem
            Dim i As Integer = 0
            For Each cv As ElectricalOMCommon.Data.Cables.Cable.CableValue In ci.CableValues
                ' Exact Double comparison. With no equal size, `i` stays 0 and the first size is
                ' selected.
                If cv.Size = temp_size Then
                    i = ComboBoxSize.Items.Count
                End If
                ComboBoxSize.Items.Add(cv)
            Next
            ' This fires ComboBoxSize_SelectedIndexChanged, whose RefreshResults is skipped by the
            ' flag, so only the single call below recomputes.
            ComboBoxSize.SelectedIndex = i
        End If

        underInstallationSelection = False

        RefreshResults(True)

    End Sub

    Private Sub ComboBoxSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxSize.SelectedIndexChanged
        RefreshResults(True)
    End Sub

    Private Sub TextBoxLength_TextChanged(sender As Object, e As EventArgs) Handles TextBoxLength.TextChanged
        RefreshResults(True)
    End Sub

    Private Sub NumericUpDownParallelCables_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownParallelCables.ValueChanged
        RefreshResults(True)
    End Sub

    Public Sub Save()

        ' An empty or non-numeric length leaves the stored length unchanged.
        If TextBoxLength.Text.Length > 0 AndAlso IsNumeric(TextBoxLength.Text) Then
            _s.MVCableLength = CDbl(TextBoxLength.Text)
        End If
        ' Saving is nested: the method is saved only with a cable, and the size only with a
        ' method.
        If ComboBoxCable.SelectedItem IsNot Nothing Then
            Dim c As ElectricalOMCommon.Data.Cables.Cable = ComboBoxCable.SelectedItem
            _s.MVCableID = c.Code
            _s.MVCableParallel = Convert.ToInt32(NumericUpDownParallelCables.Value)
            If ComboBoxInstallation.SelectedItem IsNot Nothing Then
                Dim ci As ElectricalOMCommon.Data.Cables.Cable.CableInstallation = ComboBoxInstallation.SelectedItem
                _s.MVCableInstallationMethod = ci.InstallationMethod.Key
                If ComboBoxSize.SelectedItem IsNot Nothing Then
                    _s.MVCableSize = CType(ComboBoxSize.SelectedItem, ElectricalOMCommon.Data.Cables.Cable.CableValue).Size
                End If
            End If
        End If
    End Sub

    Friend z_cable As Double = 0.0

    ''' <summary>
    ''' Example: R20 0.2, X 0.1, 2 parallel cables and length 1.5 give r20 0.1, x 0.05, so z_cable =
    ''' 1.5*√0.0125 = 0.16771. With `_pv` 20 and `_mva` 500, z = 0.8+0.16771 and the current is
    ''' 1.1*20/(0.96771*√3) = 13.1255.
    ''' </summary>
    Public Sub RefreshResults(ByVal raiseSelectionChange As Boolean)

        If Not underInstallationSelection Then
            z_cable = 0.0
            Dim l As Double = 0.0
            ' A non-numeric length gives l = 0, so It is still shown but z_cable is 0.
            If TextBoxLength.Text.Length > 0 AndAlso IsNumeric(TextBoxLength.Text) Then
                l = CDbl(TextBoxLength.Text)
            End If
            Dim cv As ElectricalOMCommon.Data.Cables.Cable.CableValue = ComboBoxSize.SelectedItem
            ' A negative length or no selected size blanks both outputs and leaves z_cable at 0.
            If l >= 0 AndAlso cv IsNot Nothing Then
                ' Parallel cables multiply the current rating and divide R20 and X.
                TextBoxIt.Text = cv.It * Convert.ToDouble(NumericUpDownParallelCables.Value)
                Dim r20 As Double = cv.R20 / Convert.ToDouble(NumericUpDownParallelCables.Value)
                Dim x As Double = cv.X / Convert.ToDouble(NumericUpDownParallelCables.Value)
                z_cable = Math.Round(l * Math.Sqrt(r20 * r20 + x * x), 5)

                TextBoxZ.Text = z_cable
            Else
                TextBoxIt.Text = ""
                TextBoxZ.Text = ""
            End If
            ' The cable is dropped only from the current. TextBoxZ still shows its impedance.
            If Not UseCable Then z_cable = 0

            Dim cf As Double = 1.1

            ' The source impedance `_pv²/_mva` is added in series with the cable impedance.
            Dim z As Double = _pv * _pv / _mva + z_cable

            Dim iscmv As Double = Math.Round(cf * _pv / (z * Math.Sqrt(3)), 4)
            TextBoxIsc.Text = iscmv
            _Isc = iscmv
            If raiseSelectionChange Then
                RaiseEvent OnSelectionChanged(Me, New EventArgs)
            End If
        End If
    End Sub

    Private Sub ComboBoxSize_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ComboBoxSize.DrawItem
        If e.Index >= 0 Then

            e.DrawBackground()
            Dim x1 = e.Bounds.Location.X
            ' The x1 terms cancel, so the divider sits at Width/2.15 from the left edge of the
            ' control.
            Dim lineX = CInt((((x1 + e.Bounds.Width) - x1) / 2.15))
            Dim y1 = e.Bounds.Location.Y
            Dim y2 = y1 + e.Bounds.Height

            Dim cv As ElectricalOMCommon.Data.Cables.Cable.CableValue = CType(ComboBoxSize.Items(e.Index), ElectricalOMCommon.Data.Cables.Cable.CableValue)
            If cv IsNot Nothing Then
                Dim c_color As Color = e.ForeColor
                ' The colour check uses the combined parallel rating, but the text below shows the
                ' single-cable It.
                If cv.It * Convert.ToDouble(NumericUpDownParallelCables.Value) < InnForCheck Then
                    c_color = Color.Red
                End If
                TextRenderer.DrawText(e.Graphics, CStr(cv.Size), e.Font, New Point(x1, y1), c_color)
                e.Graphics.DrawLine(SystemPens.ButtonFace, lineX, y1, lineX, y2)
                TextRenderer.DrawText(e.Graphics, CStr(cv.It) & "A", e.Font, New Point(lineX + 5, y1), c_color, TextFormatFlags.Left)

            End If
        End If
    End Sub
End Class
