' Lets the user copy circuit databases from another open MDI project window into this one. On load
' it gathers the other MDI children and lists their titles. It offers this window's MultiThreadDbs
' as targets and adds one grid row per database of the first other window. On OK, each row with a
' chosen target gets new_main.copy_db's result inserted at the front of that target's Nodes.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports ElectricalOMCommon

Public Class ImportFromProject
    Friend new_main

    Dim mains As New List(Of Object)

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        'Do the import and then close
        For Each row As DataGridViewRow In DataGridViewBoards.Rows

            ' Rows still holding the "-" placeholder are skipped, so only rows given a target are
            ' imported.
            If TypeOf row.Cells(1).Value Is CircuitDatabase Then
                Dim db As CircuitDatabase = row.Cells(1).Value
                Dim copyname As CircuitDatabase = new_main.copy_db(row.Cells(0).Value, True, True)
                db.Nodes.Insert(0, copyname)
            End If
        Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub ImportFromProject_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mains.Clear()

        ' mains is kept in the same order as ComboBox1.Items, so an index picks the matching
        ' window.
        For Each frm As Object In new_main.parent.MdiChildren
            If frm IsNot new_main Then
                ComboBox1.Items.Add(frm.text)
                mains.Add(frm)
            End If
        Next

        ' With no other project open there is nothing to import from.
        If mains.Count = 0 Then
            MessageBox.Show("Please open a project first")
            Close()
            Exit Sub
        End If

        ComboBox1.SelectedIndex = 0

        ActiveDb.Items.Add("-")

        For Each db As CircuitDatabase In new_main.MultiThreadDbs
            ActiveDb.Items.Add(db)
        Next

        ' The grid is filled from mains(0), matching SelectedIndex 0 above.
        For Each db As CircuitDatabase In mains(0).MultiThreadDbs
            DataGridViewBoards.Rows.Add(db, "-", Nothing)
        Next

    End Sub
End Class
