' A dialog that edits an element's protective-device and earth-fault identifiers through a
' ProtectiveDeviceID control. The control is initialised from the element on load. On OK, every
' enabled group of fields is copied back into the element, and a DB element gets three more
' groups: incomer protective device, incomer earth fault and isolator. When the element belongs to
' a tree view, all of these writes sit between one begin-undo call and one end-undo call.
Imports ElectricalOMCommon.Tree

Public Class Device_ID
    Public _element As element
    ''' <summary>
    ''' Late-bound: is_save is resolved only at run time.
    ''' </summary>
    Public _main As Object
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click


        ' The same variable is given to the begin-undo and end-undo calls, pairing them.
        Dim FirstUsedId As Integer
        ' When the element has no tree view, t is Nothing and no undo step is recorded.
        Dim t = CType(_element.TreeView, TreeView)
        If t IsNot Nothing Then
            t._RaiseNeedsBeginUndo("Device ID", False, FirstUsedId)
        End If

        ' Disabled groups are skipped, so their element values stay unchanged.
        If ProtectiveDeviceID1.TextBoxPD_ID.Enabled Then
            Me._element.PDIDProp = Me.ProtectiveDeviceID1.TextBoxPD_ID.Text
            Me._element.PDIDUseProp = Me.ProtectiveDeviceID1.CheckBoxUsePD.Checked
            Me._element.PDCustomUseProp = Me.ProtectiveDeviceID1.CheckBoxDescrPD.Checked
            Me._element.PDCustomProp = Me.ProtectiveDeviceID1.TextBoxCustomPD.Text
        End If


        If ProtectiveDeviceID1.TextBoxEF_ID.Enabled Then
            Me._element.EFIDProp = Me.ProtectiveDeviceID1.TextBoxEF_ID.Text
            Me._element.EFIDUseProp = Me.ProtectiveDeviceID1.CheckBoxUseEF.Checked
            Me._element.EFCustomUseProp = Me.ProtectiveDeviceID1.CheckBoxDescrEF.Checked
            Me._element.EFCustomProp = Me.ProtectiveDeviceID1.TextBoxCustomEF.Text
        End If
        ' The cast to db happens only after the type check, so other element types skip the
        ' incomer and isolator groups.
        If _element.TreeNodeType  = TreeNode.EnumTreeNodeType.DB Then
            Dim dbobj As db = _element
            If ProtectiveDeviceID1.TextBoxPDIncomer_ID.Enabled Then
                dbobj.PDInIDProp = Me.ProtectiveDeviceID1.TextBoxPDIncomer_ID.Text
                dbobj.PDInIDUseProp = Me.ProtectiveDeviceID1.CheckBoxUseIncomerPD.Checked
                dbobj.PDInCustomUseProp = Me.ProtectiveDeviceID1.CheckBoxDescrIncomerPD.Checked
                dbobj.PDInCustomProp = Me.ProtectiveDeviceID1.TextBoxCustomIncomerPD.Text
            End If

            If ProtectiveDeviceID1.TextBoxEFIncomer_ID.Enabled Then
                dbobj.EFInIDProp = Me.ProtectiveDeviceID1.textboxefincomer_id.Text
                dbobj.EFInIDUseProp = Me.ProtectiveDeviceID1.CHECKboxuseincomerEF.Checked
                dbobj.EFInCustomUseProp = Me.ProtectiveDeviceID1.CHECKboxDESCRincomerEF.Checked
                dbobj.EFInCustomProp = Me.ProtectiveDeviceID1.textboxcustomincomerEF.Text
            End If
            If ProtectiveDeviceID1.TextBoxIsolator_ID.Enabled Then
                dbobj.ISOLIDProp = Me.ProtectiveDeviceID1.textboxisolator_id.Text
                dbobj.IsolIDUseProp = Me.ProtectiveDeviceID1.CHECKboxuseisol.Checked
                dbobj.IsolCustomUseProp = Me.ProtectiveDeviceID1.CHECKboxDESCRisol.Checked
                dbobj.IsolCustomProp = Me.ProtectiveDeviceID1.textboxcustomisol.Text
            End If
        End If
        ' Closing the undo step after all writes makes the whole edit undo as one step.
        If t IsNot Nothing Then
            t._RaiseNeedsEndUndo(FirstUsedId)
        End If
        If _main IsNot Nothing Then _main.is_save()
        ' Callers of ShowDialog see OK only here; Cancel writes nothing.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Device_ID_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ProtectiveDeviceID1.Init(_element)
        ' The form height is the control height plus four times the button panel height.
        Me.Height = ProtectiveDeviceID1.Height + 4 * TableLayoutPanel1.Height
    End Sub
End Class
