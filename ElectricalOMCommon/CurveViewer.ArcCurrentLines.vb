' Draws vertical dashed marker lines on the curve plot at the arc fault currents of a selected
' element. One method keeps two stored lines in the class fields Iarc and IarcIncomer and rebuilds
' them on each call. A red line comes from the element's own arc calculation. A dark goldenrod
' line comes from an incomer, isolator or load-end calculation. Each line runs from maxY to minY
' at the current times 1000.
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects

Partial Public Class CurveViewer

    ''' <summary>
    ''' Each call first takes the previous lines out of the model, so picking elements one after
    ''' another never leaves old markers behind.
    ''' </summary>
    Public Sub setArcCurrentLinets(selEl As element)
        If Iarc IsNot Nothing Then
            ActiveDoc.Model.Entities.RemoveItem(Iarc)
            Iarc.visibility = 1
        End If

        ' If ArcCalc is Nothing, the old red line has already been removed and no new one is made.
        If selEl.ArcCalc IsNot Nothing Then
            Dim highcur As Double
            ' The value is scaled by 1000 for the plot's x axis and divided back for the kA label,
            ' e.g. 4.567 gives highcur 4567 and "4.57kA".
            highcur = selEl.ArcCalc._schematic_ia * 1000

            Iarc = New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(highcur, maxY), GetGpointFromCurvePoint(highcur, minY))
            Iarc.PenColor.SystemColor = Color.Red
            Iarc.PenWidth = 0.1
            Iarc.LineTypeScale = 3
            Iarc.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
            Iarc.Label = "Arc fault = " & Math.Round(highcur / 1000, 2) & "kA"
            If PDViewer IsNot Nothing Then
                ' Visibility is the inverse of the arc fault toolbar toggle; with no PDViewer the
                ' line keeps its default visibility.
                Iarc.visibility = Not PDViewer.ToolStripButtonShowArcFault.Checked
            End If

            ' Bounds are strict, so a current exactly at minX or maxX is not drawn, though the
            ' line is still kept in Iarc for the next removal.
            If minX < highcur AndAlso maxX > highcur Then
                ActiveDoc.Model.Entities.InsertAt(1, Iarc)

            End If
        End If

        If IarcIncomer IsNot Nothing Then
            ActiveDoc.Model.Entities.RemoveItem(IarcIncomer)
            IarcIncomer.visibility = 1
        End If

        ' A db shows its incomer calculation and falls back to the isolator only when no incomer
        ' result exists, so at most one second line is drawn.
        If TypeOf selEl Is db Then
            With CType(selEl, db)
                If .ArcCalcIncomer IsNot Nothing Then
                    Dim highcur As Double
                    highcur = .ArcCalcIncomer._schematic_ia * 1000

                    IarcIncomer = New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(highcur, maxY), GetGpointFromCurvePoint(highcur, minY))
                    IarcIncomer.PenColor.SystemColor = Color.DarkGoldenrod

                    IarcIncomer.PenWidth = 0.1
                    IarcIncomer.LineTypeScale = 3
                    IarcIncomer.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    IarcIncomer.Label = "Arc fault (incomer) = " & Math.Round(highcur / 1000, 2) & "kA"
                    If PDViewer IsNot Nothing Then
                        IarcIncomer.visibility = Not PDViewer.ToolStripButtonShowArcFault.Checked
                    End If

                    If minX < highcur AndAlso maxX > highcur Then
                        ActiveDoc.Model.Entities.InsertAt(1, IarcIncomer)
                    End If
                ElseIf .ArcCalcIsolator IsNot Nothing Then
                    Dim highcur As Double
                    highcur = .ArcCalcIsolator._schematic_ia * 1000

                    IarcIncomer = New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(highcur, maxY), GetGpointFromCurvePoint(highcur, minY))
                    IarcIncomer.PenColor.SystemColor = Color.DarkGoldenrod

                    IarcIncomer.PenWidth = 0.1
                    IarcIncomer.LineTypeScale = 3
                    IarcIncomer.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    ' The isolator line reuses the incomer label and colour.
                    IarcIncomer.Label = "Arc fault (incomer) = " & Math.Round(highcur / 1000, 2) & "kA"
                    If PDViewer IsNot Nothing Then
                        IarcIncomer.visibility = Not PDViewer.ToolStripButtonShowArcFault.Checked
                    End If

                    If minX < highcur AndAlso maxX > highcur Then
                        ActiveDoc.Model.Entities.InsertAt(1, IarcIncomer)
                    End If
                End If
            End With
        ElseIf TypeOf selEl Is element AndAlso selEl.ArcCalcLoadEnd IsNot Nothing Then
            Dim highcur As Double
            highcur = selEl.ArcCalcLoadEnd._schematic_ia * 1000

            IarcIncomer = New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(highcur, maxY), GetGpointFromCurvePoint(highcur, minY))
            IarcIncomer.PenColor.SystemColor = Color.DarkGoldenrod

            IarcIncomer.PenWidth = 0.1
            IarcIncomer.LineTypeScale = 3
            IarcIncomer.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
            IarcIncomer.Label = "Arc fault (Load end) = " & Math.Round(highcur / 1000, 2) & "kA"
            If PDViewer IsNot Nothing Then
                IarcIncomer.visibility = Not PDViewer.ToolStripButtonShowArcFault.Checked
            End If

            If minX < highcur AndAlso maxX > highcur Then
                ActiveDoc.Model.Entities.InsertAt(1, IarcIncomer)
            End If
        End If


    End Sub

End Class
