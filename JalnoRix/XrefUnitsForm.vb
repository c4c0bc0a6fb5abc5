' A modal dialog, built entirely in code, compares an xref drawing's units with the project's (mm
' or m) and records what the user wants done. The constructor works out three flags from the units
' and scale it is given: whether the header and the size evidence disagree, whether a scale is
' known, and whether that scale is 1. These flags choose the summary text, colour and icon, the
' recommendation text and the buttons shown. Every button writes its enum value to Choice and
' closes with DialogResult.OK, and the caller then reads Choice.
Imports MiviTro.Professional.vdObjects.vdDocument

Friend Class XrefUnitsForm
    Inherits Form

    ''' <summary>
    ''' Values that the buttons write into Choice. Keep is also what the lone OK button writes when
    ''' no change is offered.
    ''' </summary>
    Friend Enum XrefUnitsChoice
        Keep
        ConvertProject
        ScaleXref
        DefaultProperties
        Cancel
    End Enum

    ''' <summary>
    ''' Starts as Keep, so closing the window without a button leaves Keep in place, with a
    ''' DialogResult other than OK.
    ''' </summary>
    Friend Choice As XrefUnitsChoice = XrefUnitsChoice.Keep

    Private Shared ReadOnly WarningText As Color = Color.FromArgb(166, 77, 0)
    Private Shared ReadOnly WarningBack As Color = Color.FromArgb(255, 243, 224)
    Private Shared ReadOnly OkText As Color = Color.FromArgb(0, 110, 50)
    Private Shared ReadOnly OkBack As Color = Color.FromArgb(232, 245, 233)

    ''' <summary>
    ''' Gives the length of one drawing unit in metres. Any unit not listed, including an unset one,
    ''' gives 0.0, so a ratio built from this value must test for zero before dividing.
    ''' </summary>
    Friend Shared Function MetresPerUnit(u As InsUnitsEnum) As Double
        Select Case u
            Case InsUnitsEnum.Millimeters : Return 0.001
            Case InsUnitsEnum.Centimeters : Return 0.01
            Case InsUnitsEnum.Decimeters : Return 0.1
            Case InsUnitsEnum.Meters : Return 1.0
            Case InsUnitsEnum.Inches : Return 0.0254
            Case InsUnitsEnum.Feet : Return 0.3048
            Case Else : Return 0.0
        End Select
    End Function

    ''' <summary>
    ''' Short labels for the six known units; any other value falls back to its lowercased enum
    ''' name.
    ''' </summary>
    Friend Shared Function UnitText(u As InsUnitsEnum) As String
        Select Case u
            Case InsUnitsEnum.Millimeters : Return "mm"
            Case InsUnitsEnum.Centimeters : Return "cm"
            Case InsUnitsEnum.Decimeters : Return "dm"
            Case InsUnitsEnum.Meters : Return "m"
            Case InsUnitsEnum.Inches : Return "inches"
            Case InsUnitsEnum.Feet : Return "feet"
            Case Else : Return u.ToString().ToLower()
        End Select
    End Function

    ''' <summary>
    ''' fileUnits is the unit the drawing's size suggests and headerUnits the unit stored in the
    ''' file. scaleToProject is the factor that brings the xref into project units; zero or less
    ''' means it is unknown. sizeEvidence is shown beside the size-derived unit.
    ''' </summary>
    Friend Sub New(fileName As String, fileUnits As InsUnitsEnum, projectMm As Boolean, scaleToProject As Double, headerUnits As InsUnitsEnum, sizeEvidence As String)
        Text = "Xref drawing units"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        AutoScaleMode = AutoScaleMode.Dpi
        AutoScaleDimensions = New SizeF(96.0F, 96.0F)
        Font = New Font("Segoe UI", 9.0F)
        ' Sized to the text
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        BackColor = SystemColors.Window

        Dim projectUnitText As String = If(projectMm, "mm", "m")
        Dim headerText As String = If(headerUnits = InsUnitsEnum.Unspecified, "not set in the file", UnitText(headerUnits))
        ' A mismatch is reported only when the size-derived unit differs from the header unit. If
        ' fileUnits holds the enum's zero value, there is no size evidence to contrast, so no
        ' mismatch is reported.
        Dim haveMismatch As Boolean = (fileUnits <> headerUnits AndAlso CUInt(fileUnits) <> 0UI)
        Dim mismatchNote As String = ""
        If haveMismatch Then
            If headerUnits = InsUnitsEnum.Unspecified Then
                mismatchNote = "The file does not say its drawing unit; its size reads as " & UnitText(fileUnits) & ". "
            Else
                mismatchNote = "The file says " & UnitText(headerUnits) & ", but its size reads as " & UnitText(fileUnits) & ". "
            End If
        End If

        Dim hasScale As Boolean = scaleToProject > 0#
        ' The 0.000001 tolerance makes a ratio computed as 0.9999999 count as the same unit.
        Dim sameUnit As Boolean = hasScale AndAlso Math.Abs(scaleToProject - 1.0#) < 0.000001
        ' One-action switch only when the project is mm/m and the units are genuinely different
        Dim canProjectConvert As Boolean = hasScale AndAlso Not sameUnit AndAlso (fileUnits = InsUnitsEnum.Millimeters OrElse fileUnits = InsUnitsEnum.Meters)

        ' Everything goes into one stack so the help text re-wraps to whatever the form width is
        Dim body As New TableLayoutPanel() With {
            .ColumnCount = 1,
            .AutoSize = True,
            .AutoSizeMode = AutoSizeMode.GrowAndShrink,
            .Padding = New Padding(16, 14, 16, 12),
            .BackColor = SystemColors.Window
        }
        Me.Controls.Add(body)

        ' The conclusion first, as a colour-coded strip with the matching icon
        Dim summaryRow As New TableLayoutPanel() With {
            .ColumnCount = 2,
            .AutoSize = True,
            .AutoSizeMode = AutoSizeMode.GrowAndShrink,
            .Padding = New Padding(10, 8, 10, 8),
            .Margin = New Padding(0, 0, 0, 12),
            .MinimumSize = New Size(560, 0)
        }
        Dim summaryText As String
        Dim summaryColor As Color
        Dim summaryIcon As Icon
        ' Three outcomes: a known scale other than 1 gives a warning, a scale of 1 gives a
        ' confirmation, and no scale gives a caution.
        If hasScale AndAlso Not sameUnit Then
            summaryIcon = SystemIcons.Warning
            ' A scale below 1 means the xref must shrink, so it is too big. For example, 0.001
            ' gives 1/0.001 = "1000 times too big" and 1000 gives "1000 times too small".
            Dim ratioText As String = If(scaleToProject < 1.0#, Math.Round(1.0# / scaleToProject, 4) & " times too big", Math.Round(scaleToProject, 4) & " times too small")
            summaryText = If(haveMismatch, mismatchNote & "This project is in " & projectUnitText & ".", "Different drawing units: the file is in " & UnitText(fileUnits) & " and this project in " & projectUnitText & ".") & " The xref is " & ratioText & "."
            summaryRow.BackColor = WarningBack : summaryColor = WarningText
        ElseIf sameUnit Then
            summaryIcon = SystemIcons.Information
            summaryText = If(haveMismatch, mismatchNote & "The xref is at its real size in this " & projectUnitText & " project.", "Same drawing unit: the xref is at its real size.")
            summaryRow.BackColor = OkBack : summaryColor = OkText
        Else
            ' Units unknown (no evidence, neither in the header nor in the size): honest caution
            summaryIcon = SystemIcons.Question
            summaryText = "The file does not say its drawing unit. Check its size; use Scale xref if it is not drawn in " & projectUnitText & "."
            summaryRow.BackColor = WarningBack : summaryColor = WarningText
        End If

        Dim summaryPic As New PictureBox() With {.Image = summaryIcon.ToBitmap(), .SizeMode = PictureBoxSizeMode.Zoom, .Size = New Size(32, 32), .Margin = New Padding(0, 0, 10, 0)}
        ' The 488 cap makes the text wrap. Icon 32 plus margin 10, label 488 and padding 20 add up
        ' to 550, which keeps the strip at its 560 minimum width.
        Dim summaryLabel As New Label() With {.Text = summaryText, .AutoSize = True, .MaximumSize = New Size(488, 0), .ForeColor = summaryColor, .Font = New Font(Font, FontStyle.Bold), .Anchor = AnchorStyles.Left, .Margin = New Padding(0, 6, 0, 0)}
        summaryRow.Controls.Add(summaryPic, 0, 0)
        summaryRow.Controls.Add(summaryLabel, 1, 0)
        body.Controls.Add(summaryRow)

        ' The drawing units behind that conclusion, as a label / values grid
        Dim infoGrid As New TableLayoutPanel() With {
            .ColumnCount = 2,
            .AutoSize = True,
            .AutoSizeMode = AutoSizeMode.GrowAndShrink,
            .Margin = New Padding(4, 0, 0, 10)
        }
        ' Each call adds a name label and a value label. The two-column table fills left to right
        ' and adds a new row as needed, so each call makes one grid row.
        Dim rowAction As Action(Of String, String) =
            Sub(name, value)
                infoGrid.Controls.Add(New Label() With {.Text = name, .AutoSize = True, .ForeColor = SystemColors.GrayText, .Margin = New Padding(0, 3, 16, 3)})
                infoGrid.Controls.Add(New Label() With {.Text = value, .AutoSize = True, .MaximumSize = New Size(390, 0), .Font = New Font(Font, FontStyle.Bold), .Margin = New Padding(0, 3, 0, 3)})
            End Sub
        rowAction("File", System.IO.Path.GetFileName(fileName))
        rowAction("Drawing unit of the file", headerText)
        ' The size-derived unit and its evidence are shown only when they contradict the header.
        If haveMismatch Then rowAction("Its size reads as", UnitText(fileUnits) & " (" & sizeEvidence & ")")
        rowAction("Drawing unit of this project", projectUnitText)
        body.Controls.Add(infoGrid)

        ' Advice appears only when a real conversion is in play. The convert line is added only
        ' when the file unit is mm or m.
        If hasScale AndAlso Not sameUnit Then
            Dim recommendation As String = ""
            If canProjectConvert Then
                recommendation = "Convert project to " & UnitText(fileUnits) & ": the whole CAD plan changes to " & UnitText(fileUnits) & " and the xref comes in at its real size." & vbCrLf
            End If
            ' The factor is rounded to 6 decimals for display; for example, 0.001 shows as
            ' "x0.001".
            recommendation = recommendation & "Scale xref to " & projectUnitText & ": only this xref is scaled (x" & Math.Round(scaleToProject, 6) & "); the project stays in " & projectUnitText & "." & vbCrLf & "Both can be undone."
            body.Controls.Add(New Label() With {.Text = recommendation, .AutoSize = True, .MaximumSize = New Size(560, 0), .ForeColor = SystemColors.GrayText, .Margin = New Padding(4, 0, 0, 12)})
        End If

        ' Buttons, kept apart from the text so they stay where the eye expects them
        Dim buttonRow As New TableLayoutPanel() With {.ColumnCount = 2, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .MinimumSize = New Size(560, 0), .Margin = New Padding(0, 4, 0, 0)}
        ' The first column fits the defaults button. The second takes all remaining width, so the
        ' data buttons can anchor to the right edge.
        buttonRow.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        buttonRow.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F))
        ' The choice travels in the button's Tag, and the handler reads it back from the sender,
        ' so one handler serves every button.
        Dim makeButton As Func(Of String, XrefUnitsChoice, Button) =
            Function(t, c)
                Dim btn As New Button()
                btn.Text = t
                btn.AutoSize = True
                btn.MinimumSize = New Size(84, 28)
                btn.Padding = New Padding(8, 0, 8, 0)
                btn.Margin = New Padding(6, 0, 0, 0)
                btn.Tag = c
                btn.UseVisualStyleBackColor = True
                AddHandler btn.Click,
                    Sub(s, e)
                        Choice = CType(CType(s, Button).Tag, XrefUnitsChoice)
                        DialogResult = DialogResult.OK
                        Close()
                    End Sub
                Return btn
            End Function
        ' Infrequent: class defaults, far from the data choice
        Dim defaultsBtn As Button = makeButton("Default properties...", XrefUnitsChoice.DefaultProperties)
        defaultsBtn.Margin = New Padding(0)
        buttonRow.Controls.Add(defaultsBtn, 0, 0)
        ' The data choice, end aligned
        Dim dataButtons As New FlowLayoutPanel() With {.FlowDirection = FlowDirection.RightToLeft, .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Anchor = AnchorStyles.Right, .Margin = New Padding(24, 0, 0, 0), .WrapContents = False}
        If hasScale AndAlso Not sameUnit Then
            Dim keepBtn2 As Button = makeButton("Keep", XrefUnitsChoice.Keep)
            dataButtons.Controls.Add(keepBtn2)
            ' Esc clicks Keep, so dismissing the dialog with Esc still writes Keep.
            CancelButton = keepBtn2
            Dim scaleBtn As Button = makeButton("Scale xref to " & projectUnitText, XrefUnitsChoice.ScaleXref)
            dataButtons.Controls.Add(scaleBtn)
            ' Enter picks Scale unless a project conversion is offered, in which case the
            ' assignment below makes Convert the default.
            AcceptButton = scaleBtn
            If canProjectConvert Then
                Dim convertBtn As Button = makeButton("Convert project to " & UnitText(fileUnits), XrefUnitsChoice.ConvertProject)
                convertBtn.Font = New Font(Font, FontStyle.Bold)
                dataButtons.Controls.Add(convertBtn)
                AcceptButton = convertBtn
            End If
        Else
            ' When no conversion is warranted, a single OK button writes Keep and answers both
            ' Enter and Esc.
            Dim okBtn As Button = makeButton("OK", XrefUnitsChoice.Keep)
            dataButtons.Controls.Add(okBtn)
            AcceptButton = okBtn
            CancelButton = okBtn
        End If
        buttonRow.Controls.Add(dataButtons, 1, 0)
        body.Controls.Add(buttonRow)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        ' The owner's icon is copied only when the dialog is shown with an owner.
        If Owner IsNot Nothing Then Icon = Owner.Icon
        MyBase.OnLoad(e)
        ' AcceptButton is typed as IButtonControl, so it is checked and cast before it gets focus.
        ' Selecting it after base loading puts the default action under the keyboard.
        If TypeOf AcceptButton Is Button Then CType(AcceptButton, Button).Select()
    End Sub
End Class
