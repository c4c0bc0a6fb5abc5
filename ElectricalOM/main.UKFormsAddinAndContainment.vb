' Builds the UK Forms page of the main form and exposes containment-system data with undo support.
' When UKFormsStandAlone is set, the UKForms control replaces TabControl2 in its parent; otherwise
' it is hosted in a new tab. Both property setters store the old value as an undo item before
' assigning, and change nothing unless flag_load is true.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner
#Region "Declarations"

    Public Sub SetUKFormAddin()
        TabUKForms = New TabPage()
        ' The tag is the count before adding plus one, so with three existing pages it is 4.
        TabUKForms.Tag = TabControl2.TabPages.Count + 1
        TabUKForms.Text = "UK Forms"
        UKForms = New WelneZo.UKForms
        UKForms._main = Me
        If UKFormsStandAlone Then
            UKForms.TestDBConnection()
            ' In stand-alone mode TabUKForms is created and configured but never placed on screen.
            TabControl2.Parent.Controls.Add(UKForms)
            TabControl2.Parent.Controls.Remove(TabControl2)
        Else
            TabUKForms.ImageIndex = 10
            TabControl2.TabPages.Add(TabUKForms)
            TabUKForms.Controls.Add(UKForms)
        End If


        If GEMCOnly Then
            TabUKForms.Enabled = False
        End If

        UKForms.Dock = DockStyle.Fill
        TabUKForms.Dock = DockStyle.Fill

        AddHandler TabUKForms.Enter, AddressOf UKFormsEnter


    End Sub

#End Region

#Region "Load"


#End Region

#Region "UndoRedo"

#End Region


    Public Property ContainmentSystems As List(Of ContainmentSystem)
        Get
            Return ProjectData.ContainmentSystems

        End Get
        Set(value As List(Of ContainmentSystem))
            If flag_load Then
                ' The current list is captured before replacement so undo can restore it.
                Me.AddUndoItem(New Tree.ProperyUndoAction(Me, NameOf(Me.ContainmentSystems), ProjectData.ContainmentSystems))
                ProjectData.ContainmentSystems = value
            End If

        End Set
    End Property
    Public Property ContainmentSystemsSelectedNodeID As String
        Get
            Return _ContainmentSystemsSelectedNodeID
        End Get
        Set(value As String)
            If flag_load Then
                ' An unchanged ID adds no undo entry, so reselecting the same node leaves the
                ' history alone.
                If value <> _ContainmentSystemsSelectedNodeID Then
                    Me.AddUndoItem(New Tree.ProperyUndoAction(Me, NameOf(Me.ContainmentSystemsSelectedNodeID), _ContainmentSystemsSelectedNodeID))
                    _ContainmentSystemsSelectedNodeID = value
                End If
            End If

        End Set
    End Property

End Class
