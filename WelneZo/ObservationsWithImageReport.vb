' Adjusts the layout and colours of a DevExpress report at print time through BeforePrint
' handlers. Each row-level handler reads the current data row with GetCurrentRow and does nothing
' when there is no row. Picture boxes show only when their image column holds a value. When the
' first image is missing, the labels and panel beside it widen into its space. A report-level
' handler runs once and removes the second panel's height when the Rectified parameter is false.
Imports System.ComponentModel
Imports DevExpress.XtraReports.UI


Public Class ObservationsWithImageReport
    ''' <summary>
    ''' Makes sure the height reduction happens only once per report instance, because the panel and
    ''' Detail heights would otherwise shrink again on every report-level BeforePrint.
    ''' </summary>
    Dim setHeigt As Boolean = False

    Private Sub XrLabel1_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel1.BeforePrint
        Dim CurrentRow = GetCurrentRow()
        If CurrentRow IsNot Nothing Then
            ' ObservationColor is read as an ARGB integer, so each row's label gets its own
            ' background colour.
            XrLabel1.BackColor = Drawing.Color.FromArgb(CurrentRow.Row("ObservationColor"))
        End If
    End Sub


    Private Sub XrLabel11_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel11.BeforePrint
        Dim _MColor As Integer = Parameters("Color").Value
        CType(sender, XRLabel).BackColor = Drawing.Color.FromArgb(_MColor)
    End Sub

    ''' <summary>
    ''' This handler runs for each of the four listed controls, and each run sets all four widths.
    ''' </summary>
    Private Sub XrPictureBox1_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel6.BeforePrint, XrLabel5.BeforePrint, XrLabel10.BeforePrint, XrPanel2.BeforePrint
        Dim CurrentRow = GetCurrentRow()
        If CurrentRow IsNot Nothing Then
            Dim ifImage As Boolean = Not CurrentRow.Row("ImageAttachment") Is Nothing AndAlso Not IsDBNull(CurrentRow.Row("ImageAttachment"))
            XrPictureBox1.Visible = ifImage
            ' Without an image, every control grows by 312 units, for example 337.42 to 649.42 and
            ' 414.01 to 726.01, so the text fills the picture's space.
            If Not ifImage Then
                XrLabel10.WidthF = 649.42
                XrLabel5.WidthF = 649.42
                XrLabel6.WidthF = 726.01
                XrPanel2.WidthF = 726.01
            Else
                XrLabel10.WidthF = 337.42
                XrLabel5.WidthF = 337.42
                XrLabel6.WidthF = 414.01
                XrPanel2.WidthF = 414.01
            End If

        End If
    End Sub

    Private Sub XrLabel9_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel9.BeforePrint
        Dim CurrentRow = GetCurrentRow()
        If CurrentRow IsNot Nothing Then
            ' The note label shows only when the image exists and the note is non-null, not DBNull
            ' and non-empty.
            Dim ifShow As Boolean = Not CurrentRow.Row("ImageAttachment") Is Nothing AndAlso Not IsDBNull(CurrentRow.Row("ImageAttachment")) AndAlso
                Not CurrentRow.Row("AttachmentNote") Is Nothing AndAlso Not IsDBNull(CurrentRow.Row("AttachmentNote")) AndAlso CurrentRow.Row("AttachmentNote").ToString.length > 0
            XrLabel9.Visible = ifShow
            If (CurrentRow.Row("AttachmentNote") IsNot Nothing) AndAlso CurrentRow.Row("AttachmentNote").ToString() = "" Then
                XrLabel9.Visible = False
            End If
        End If
    End Sub

    Private Sub XrPictureBox2_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrPictureBox2.BeforePrint
        Dim CurrentRow = GetCurrentRow()
        If CurrentRow IsNot Nothing Then
            Dim ifImage As Boolean = Not CurrentRow.Row("ImageAttachment2") Is Nothing AndAlso Not IsDBNull(CurrentRow.Row("ImageAttachment2"))
            XrPictureBox2.Visible = ifImage
        End If
    End Sub

    Private Sub XrLabel8_BeforePrint(sender As Object, e As CancelEventArgs) Handles XrLabel8.BeforePrint
        Dim CurrentRow = GetCurrentRow()
        If CurrentRow IsNot Nothing Then
            ' The same rule applies to the second image and note, so a caption never appears
            ' without its picture.
            Dim ifShow As Boolean = Not CurrentRow.Row("ImageAttachment2") Is Nothing AndAlso Not IsDBNull(CurrentRow.Row("ImageAttachment2")) AndAlso
                Not CurrentRow.Row("AttachmentNote2") Is Nothing AndAlso Not IsDBNull(CurrentRow.Row("AttachmentNote2")) AndAlso CurrentRow.Row("AttachmentNote2").ToString.length > 0
            XrLabel8.Visible = ifShow
            If CurrentRow.Row("AttachmentNote2") IsNot Nothing AndAlso CurrentRow.Row("AttachmentNote2").ToString() = "" Then
                XrLabel8.Visible = False
            End If
        End If
    End Sub

    Private Sub ObservationsWithImageReport_BeforePrint(sender As Object, e As CancelEventArgs) Handles MyBase.BeforePrint
        If setHeigt = False Then
            setHeigt = True
            ' When Rectified is false, XrPanel2 is hidden and its height is subtracted from both
            ' XrPanel1 and the Detail band, so no blank gap is left.
            If Not Parameters("Rectified").Value Then
                Dim height As Single = XrPanel2.HeightF
                XrPanel1.HeightF -= height
                Detail.HeightF -= height
                XrPanel2.Visible = False
            End If
        End If
    End Sub

    Private Sub Detail_BeforePrint(sender As Object, e As CancelEventArgs) Handles Detail.BeforePrint

    End Sub
End Class
