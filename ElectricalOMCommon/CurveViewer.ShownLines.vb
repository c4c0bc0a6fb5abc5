' Supplies the figures the curve viewer treats as drawn or shown in its time-current view. Each
' function is a lazy iterator, so it reads the fields only while it is enumerated. The two
' polyline iterators yield nothing unless both CurveType and ActiveCurveType are TimeAmps.
Imports ElectricalOMCommon
Imports System.Drawing.Drawing2D


Imports DevExpress.Drawing
Imports DevExpress.XtraPrinting

Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Utilities

Namespace Global.ElectricalOMCommon
Partial Public Class CurveViewer

    ''' <summary>
    ''' Pairs the four cable-related line fields with fixed tags in a fixed order and skips any that
    ''' is Nothing, so with only cableLine and cpcLine set it yields two entries.
    ''' </summary>
    Private Iterator Function CableLinesDrawn() As IEnumerable(Of (line As MiviTro.Professional.vdFigures.vdLine, type As String))
        Dim lines As (line As MiviTro.Professional.vdFigures.vdLine, type As String)() = {
            (cableLine, "cable"),
            (cpcLine, "cpc"),
            (cpcLine_sep, "cpcsep"),
            (cpcLine_armour, "cpcarm")}
        For Each el In lines
            If el.line Is Nothing Then Continue For
            Yield (el.line, el.type)
        Next

    End Function
    Private Iterator Function LineSnapCurves() As IEnumerable(Of MiviTro.Professional.vdFigures.vdPolyline)

        If CurveType = CurveInstance.EnumCurveTypes.TimeAmps AndAlso ActiveCurveType = CurveInstance.EnumCurveTypes.TimeAmps Then
            For Each el In CableLinesDrawn()
                ' Hidden cable lines are skipped. Only visible ones are turned into polylines.
                If el.line.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible Then
                    Yield CableLinePolyline(el.line)
                End If
            Next

            ' Inrush point polylines come after all cable line polylines in the sequence.
            For Each scd In InrushPointsShown()
                Yield InrushPointPolyline(scd)
            Next

        End If
        Return
    End Function
    Private Iterator Function TxDamageLinesShown() As IEnumerable(Of MiviTro.Professional.vdFigures.vdPolyline)

        If CurveType = CurveInstance.EnumCurveTypes.TimeAmps AndAlso ActiveCurveType = CurveInstance.EnumCurveTypes.TimeAmps Then
            For Each fig In _txDamageLines
                ' Only damage lines that IsShownCurve accepts are yielded.
                If IsShownCurve(fig) Then

                    Yield fig
                End If
            Next

        End If
        Return
    End Function

End Class
End Namespace
