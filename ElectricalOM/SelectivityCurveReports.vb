Imports ElectricalOMCommon

Module SelectivityCurveReports

    Friend ReportCurveType As CurveViewer.CurveInstance.EnumCurveTypes = CurveViewer.CurveInstance.EnumCurveTypes.TimeAmps

    Friend Function CurveReportType() As reportview.EnumReportType?
        Select Case ReportCurveType
            Case CurveViewer.CurveInstance.EnumCurveTypes.LetThrough
                Return reportview.EnumReportType.DiscriminationLetThrough
            Case CurveViewer.CurveInstance.EnumCurveTypes.CurrentLimiting
                Return reportview.EnumReportType.DiscriminationCurrentLimiting
            ' TimeAmps and any other type give Nothing, not a discrimination variant.
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Time-current (TimeAmps) curves always show. Other types need a curve instance for this downstream element
    ''' whose input device has at least one point of that type.
    ''' </summary>
    Friend Function ShowReportCurve(ByVal main As main, ByVal downstream As Object) As Boolean
        If ReportCurveType = CurveViewer.CurveInstance.EnumCurveTypes.TimeAmps Then
            Return True
        End If
        Dim viewer As CurveViewer = main.DiscriminationStudyControl1.PdViewer1.CurveViewer1
        Dim found As Boolean = False
        For Each instance As CurveViewer.CurveInstance In viewer.CurveInstances
            If instance.Element Is downstream AndAlso instance.DeviceIn IsNot Nothing Then
                If ReportCurveType = CurveViewer.CurveInstance.EnumCurveTypes.LetThrough AndAlso instance.DeviceIn.LetThroughPoints.Count > 0 Then
                    found = True
                End If
                If ReportCurveType = CurveViewer.CurveInstance.EnumCurveTypes.CurrentLimiting AndAlso instance.DeviceIn.CurrentLimitingPoints.Count > 0 Then
                    found = True
                End If
            End If
        Next
        If Not found Then
            Return False
        End If
        ' Reached only on a match, so a False return leaves the viewer's active instances
        ' unchanged.
        viewer.SetActiveCurveInstances(ReportCurveType)
        Return True
    End Function

End Module
