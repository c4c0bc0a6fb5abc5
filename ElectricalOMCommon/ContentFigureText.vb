Imports CustomVDFObjects.Schematic
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries

Public Module ContentFigureText

    ''' <summary>
    ''' Attempts to edit the text figure at the given point if it's part of the provided content figure.
    ''' Returns True if an edit was applied or attempted, False if no text was found at the location.
    ''' </summary>
    Public Function EditAt(obj As SchematicContentFigure, point As Point, owner As IWin32Window) As Boolean
        ' Each guard returns False, which callers read the same as no text at that point.
        If obj Is Nothing OrElse obj.Deleted OrElse obj.Document Is Nothing Then Return False

        Dim doc = obj.Document

        Dim textFig As vdFigure = obj.TextAt(point, doc)
        If textFig Is Nothing Then Return False

        ' Extract existing text
        Dim vmt As vdMText = TryCast(textFig, vdMText)
        Dim vdt As vdText = TryCast(textFig, vdText)
        ' Figures that are neither vdMText nor vdText give Nothing here and return False.
        Dim existing As String = If(vmt IsNot Nothing, vmt.TextString, If(vdt IsNot Nothing, vdt.TextString, Nothing))
        If existing Is Nothing Then Return False

        Dim existingOneLine = ContentTextEditor.OneLine(existing)

        ' Show editor dialog
        Dim newTextRaw As String
        Using dlg As New ContentTextEditor(existingOneLine)
            ' Cancel still returns True: the click counts as handled even though nothing changed.
            If dlg.ShowDialog(owner) <> System.Windows.Forms.DialogResult.OK Then Return True
            newTextRaw = dlg.WrittenText
        End Using

        ' Compared with the flattened text, so an unchanged multiline label is not rewritten with
        ' spaces in place of its breaks.
        If newTextRaw = existingOneLine OrElse newTextRaw.Length = 0 Then Return True

        ' Clone this text figure, set new text, and replace inside obj
        Dim nv As vdFigure = TryCast(textFig.Clone(doc), vdFigure)
        If nv Is Nothing Then Return True
        ' Undo is off while the detached clone is changed, so only the replace below is recorded.
        doc.UndoHistory.PushEnable(False)
        Try
            If TypeOf nv Is vdMText Then
                DirectCast(nv, vdMText).TextString = newTextRaw
            Else
                DirectCast(nv, vdText).TextString = newTextRaw
            End If
        Finally
            doc.UndoHistory.PopEnable()
        End Try

        ' Push undo once and perform the targeted replace
        doc.UndoHistory.StoreUndoGroup(True, "Text edit")
        Dim setResult As Boolean
        Try
            setResult = obj.SetContentText(textFig, nv)
        Finally
            doc.UndoHistory.StoreUndoGroup(False, "Text edit")
        End Try

        doc.Redraw(True)
        If setResult Then
            ' Ensure window marked unsaved when applicable
            Try
                ' Errors while marking the window unsaved are swallowed; the edit stays applied.
                Dim main = ElectricalOMCommon.Functions._ActiveMain()
                If main IsNot Nothing Then main.is_save()
            Catch ex As Exception
            End Try
        End If
        Return True
    End Function

End Module
