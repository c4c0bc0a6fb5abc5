' Rewrites certificate wording to the 2025 emergency lighting standards, for WinForms control
' trees and DevExpress reports alike. Apply and ApplyReport act only when the certificate reports
' IsEmergencyLighting2025, then pass each caption or label text through Text2025. For an
' EmergencyLighting1_Small marked as an existing installation, Text2025 also substitutes
' existing-site titles and evidence lines.
Imports ElectricalOMCommon

' Maps older standard references to their BS EN 50172:2024 /
' BS 5266-1:2025 equivalents, and adjusts the existing-site wording.
Public Module EmergencyLightingTexts

    ''' <summary>
    ''' Rows of old and new text are applied in row order. The combined 50172/5266-8 reference must
    ''' precede the plain "BS EN 50172: 2004" row. Otherwise that row would first produce "BS EN
    ''' 50172:2024 / BS 5266-8: 2004", and the combined row would never match.
    ''' </summary>
    Private ReadOnly _references As String(,) = New String(,) {
        {"BS EN 50172: 2004 / BS 5266-8: 2004", "BS EN 50172:2024"},
        {"Clause 7.2 of BS EN 50172", "Clause 7.4 of BS EN 50172"},
        {"BS 5266-1: 2016", "BS 5266-1:2025"},
        {"BS 5266-1:2016", "BS 5266-1:2025"},
        {"BS EN 1838: 2013", "BS EN 1838:2024"},
        {"BS EN 1838:2013", "BS EN 1838:2024"},
        {"BS 1838: 2013", "BS EN 1838:2024"},
        {"BS EN 50172: 2004", "BS EN 50172:2024"},
        {"BS EN 50172:2004", "BS EN 50172:2024"},
        {"Annex D, and CIBSE/SLL Guide LG12", "Annex G and CIBSE/SLL Guide LG12"},
        {"Test log book", "Test logbook"}
    }

    Private Function _applies(c As CertificateBase) As Boolean
        Return c IsNot Nothing AndAlso c.IsEmergencyLighting2025
    End Function

    Private Function _is_existing(c As CertificateBase) As Boolean
        Return TypeOf c Is EmergencyLighting1_Small AndAlso DirectCast(c, EmergencyLighting1_Small).IsExistingInstallation
    End Function

    Public Function Text2025(text As String, existing As Boolean) As String
        ' Null or empty text is returned unchanged.
        If String.IsNullOrEmpty(text) Then Return text

        Dim t As String = text
        For i As Integer = 0 To _references.GetLength(0) - 1
            t = t.Replace(_references(i, 0), _references(i, 1))
        Next

        If existing Then
            ' A small-new-installations title is replaced by a whole existing-site title, skipping
            ' the other edits.
            If t.Contains("SMALL NEW INSTALLATIONS") Then
                Return "EMERGENCY LIGHTING EXISTING SITE" & vbCrLf & "COMPLIANCE CERTIFICATE"
            End If
            t = t.Replace("a) Signed declaration.", "a) Signed checklist and report.")
            Dim idx As Integer = t.IndexOf("Appropriate computer print-out of results.", StringComparison.Ordinal)
            ' The Contains check stops a repeated pass from inserting the measurement line twice.
            If idx >= 0 AndAlso Not t.Contains("Measurements of illuminance as detailed in BS 5266-1:2025, Annex D.") Then
                ' LastIndexOf gives -1 when the phrase is on the first line, so lineStart becomes
                ' 0. For example, "  Appropriate computer print-out of results." with no line feed
                ' yields an indent of two spaces. That indent is copied so the inserted line
                ' aligns.
                Dim lineStart As Integer = t.LastIndexOf(vbLf, idx, StringComparison.Ordinal) + 1
                Dim indent As String = t.Substring(lineStart, idx - lineStart)
                Dim afterText As Integer = idx + "Appropriate computer print-out of results.".Length
                t = t.Substring(0, afterText) & vbCrLf & indent &
                    "Measurements of illuminance as detailed in BS 5266-1:2025, Annex D." & t.Substring(afterText)
            End If
        End If

        Return t
    End Function

    Public Sub Apply(ctrl As Control, c As CertificateBase)
        If Not _applies(c) Then Return
        _apply(ctrl, _is_existing(c))
    End Sub

    Public Sub ApplyReport(report As DevExpress.XtraReports.UI.XtraReport, c As CertificateBase)
        If report Is Nothing OrElse Not _applies(c) Then Return
        Dim existing As Boolean = _is_existing(c)
        ' Each label's text is rewritten in place, so the report must be prepared again if the
        ' certificate changes.
        For Each lbl As DevExpress.XtraReports.UI.XRLabel In report.AllControls(Of DevExpress.XtraReports.UI.XRLabel)()
            lbl.Text = Text2025(lbl.Text, existing)
        Next
    End Sub

    Private Sub _apply(ctrl As Control, existing As Boolean)
        ' Walks the tree depth first, rewriting each control before recursing into its children.
        For Each child As Control In ctrl.Controls
            ' CheckEdit is tested first because its visible text lives in Properties.Caption
            ' rather than Text.
            If TypeOf child Is DevExpress.XtraEditors.CheckEdit Then
                Dim chk As DevExpress.XtraEditors.CheckEdit = DirectCast(child, DevExpress.XtraEditors.CheckEdit)
                chk.Properties.Caption = Text2025(chk.Properties.Caption, existing)
            ElseIf TypeOf child Is DevExpress.XtraEditors.LabelControl OrElse
                   TypeOf child Is Label OrElse
                   TypeOf child Is CheckBox OrElse
                   TypeOf child Is DevExpress.XtraEditors.GroupControl Then
                child.Text = Text2025(child.Text, existing)
            ElseIf TypeOf child Is DevExpress.XtraGrid.GridControl Then
                ' Only GridView views have their column headers rewritten; other view types are
                ' skipped.
                For Each view As Object In DirectCast(child, DevExpress.XtraGrid.GridControl).ViewCollection
                    Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(view, DevExpress.XtraGrid.Views.Grid.GridView)
                    If gv Is Nothing Then Continue For
                    For Each col As DevExpress.XtraGrid.Columns.GridColumn In gv.Columns
                        col.Caption = Text2025(col.Caption, existing)
                    Next
                Next
            End If
            _apply(child, existing)
        Next
    End Sub

End Module
