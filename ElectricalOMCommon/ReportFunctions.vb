' Helpers for report layout and drawings: a control's font is shrunk until its text fits, text is
' measured on a screen Graphics, and a text entity can be removed from its drawing.
Imports DevExpress.XtraReports.UI
Imports DevExpress.Drawing
Imports System.Drawing.Imaging
Imports MiviTro.Professional.ActionCollectionActions.ActionsOnDwg
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports DevExpress.XtraRichEdit

Public Module ReportFunctions

    Sub AutoscaleControlText(ByVal control As XRControl)
        Dim originalFontName As String = control.Font.Name
        Dim originalFontStyle As FontStyle = control.Font.Style
        control.Font = New DXFont(originalFontName, control.Font.Size, originalFontStyle)
        Dim controlWidth As Single = control.SizeF.Width
        ' Each pass lowers the size by 0.1 until the measured width is at most the control width
        ' minus 1; the loop stops once the size falls below 5, so very long text can still
        ' overflow.
        While MeasureTextWidthPixels(CType(control.Report.Report, XtraReport).ReportUnit, control.Text, control.Font) > (controlWidth - 1)
            control.Font = New DXFont(control.Font.Name, control.Font.Size - 0.1F, originalFontStyle)
            If control.Font.Size < 5.0F Then Exit While
        End While
    End Sub

    ' We create a utility function to measure the text width at runtime
    Public Function MeasureTextWidthPixels(ByVal unit As ReportUnit, ByVal text As String, ByVal font As Font) As Single
        ' Measures in millimetres or inches and scales to report units: text 25.4 mm wide gives
        ' 254 tenths of a millimetre, and 1 inch gives 100; any unit other than tenths of a
        ' millimetre is treated as hundredths of an inch.
        Dim g As Graphics = Graphics.FromHwnd(New IntPtr(0))
        Dim multiplier As Integer
        If unit = ReportUnit.TenthsOfAMillimeter Then
            g.PageUnit = System.Drawing.GraphicsUnit.Millimeter
            multiplier = 10
        Else ' If unit = ReportUnit.HundredthsOfAnInch 
            g.PageUnit = System.Drawing.GraphicsUnit.Inch
            multiplier = 100
        End If

        Dim size As SizeF = g.MeasureString(text, font)
        g.Dispose()
        Return size.Width * multiplier
    End Function

    Public Function GetWidthOfString(ByVal text As String, ByVal font As Font, ByVal WidthSt As Integer) As SizeF
        ' Get the size of the string when displayed on control using the specified font
        Dim g As Graphics = Graphics.FromHwnd(New IntPtr(0))
        Dim result As SizeF = g.MeasureString(text, font, WidthSt)
        g.Dispose()
        Return result
    End Function

    Public Sub RemoveWatermarkFromDrawing(wm As vdText, redraw As Boolean)
        ' An entity that is Nothing, or that is not attached to a document, is ignored.
        If wm Is Nothing Then Exit Sub
        Dim doc As vdDocument = wm.Document
        If doc IsNot Nothing Then
            doc.Model.Entities.RemoveItem(wm)
            doc.Redraw(redraw)
        End If
    End Sub

End Module
