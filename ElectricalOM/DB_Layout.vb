' On load, builds a copy of the active supply's tree of db nodes and places it in a fresh tree
' that is handed to the schematics control.
Imports ElectricalOMCommon
Public Class DB_Layout

    Friend main As main

    Private Sub DB_Layout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim app_tree As New ElectricalOMCommon.Tree.TreeView
        Dim property_grid As New PropertyGrid

        ' The control receives the new tree while it is still empty and is filled only afterwards.
        SchematicsControl1.InitializeSchema(Me.main, New ToolStripComboBox, app_tree, property_grid, Me.main._symbols_library_control, False, "")

        Dim _supply As New supply
        _supply._mirror(Me.main.ActiveSupply)
        app_tree.Nodes.Add(_supply)

        ' Each direct child of the active supply must be a db, as the loop casts every one.
        For Each _db As db In Me.main.ActiveSupply.Nodes
            Dim db_copy As New db
            db_copy._mirror(_db)
            _supply.Nodes.Add(db_copy)
            addDbNodes(_db, db_copy)

        Next

    End Sub

    Private Sub addDbNodes(from_db As db, to_db As db)
        For Each _node As System.Windows.Forms.TreeNode In from_db.Nodes
            ' Only db nodes are copied; any other node and its subtree are left out.
            If TypeOf _node Is db Then
                Dim db_copy As New db
                db_copy._mirror(_node)
                to_db.Nodes.Add(db_copy)
                addDbNodes(_node, db_copy)
            End If
        Next
    End Sub

End Class
