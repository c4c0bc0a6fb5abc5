Partial Class OptionsNew
    Inherits System.Windows.Forms.Form

    Friend WithEvents NumericUpDownArcWorkingDistanceLV As NumericUpDownNoScroll
    Friend WithEvents Label24 As Label
    Friend WithEvents TextBoxFileName As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PictureBoxUseCC As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBoxUseCC As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBoxUseCt As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBoxUseCt As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxCoreReg As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBoxSimOverload As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBoxUseSimOverload As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonApplyTempLimit As System.Windows.Forms.Button
    Public WithEvents CheckBoxUseFireForEarthFaults As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTreeMultiSources As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTreeMultiSelections As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLabelCPCArmour As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelCPCNonArmour As System.Windows.Forms.LinkLabel
    Public WithEvents CheckBoxCPCSeparateSizeDefaultArmour As CheckBox
    Public WithEvents CheckBoxCPCSeparateSizeDefaultNonArmour As CheckBox
    Friend WithEvents ProjectInfoControl1 As ProjectInfoControl
    Friend WithEvents ButtonRefreshSmall3ph As System.Windows.Forms.Button
    Friend WithEvents CheckBoxSmall3ph As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonRefreshHideQuantity As System.Windows.Forms.Button
    Friend WithEvents CheckBoxHideQuantity As System.Windows.Forms.CheckBox
    Friend WithEvents LabelEmptyWayText As System.Windows.Forms.Label
    Public WithEvents TextBoxEmptyWayText As System.Windows.Forms.TextBox
    Friend WithEvents LabelIndiaNEC As System.Windows.Forms.Label
    Friend WithEvents Label21 As Label
    Friend WithEvents ComboBoxArcLabelStyle As ComboBox
    Friend WithEvents LabelArcDisconnectionDevice As Label
    Friend WithEvents ComboBoxArcDisconnectionDevice As ComboBox
    Friend WithEvents PictureBoxArcDisconnectionDeviceInfo As PictureBox
    Friend WithEvents CheckBoxIN_INT As CheckBox
    Friend WithEvents Button13 As Button
    Friend WithEvents CheckBoxSpecialText As CheckBox
    Friend WithEvents PictureBoxSpecialText As PictureBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents PictureBox10 As PictureBox
    Public WithEvents RadioButtonUseMaxIscEnd As RadioButton
    Public WithEvents CheckBoxUnknownnetErrors As CheckBox
    Friend WithEvents CheckBoxHarmIb As CheckBox
    Friend WithEvents PictureBox11 As PictureBox
    Friend WithEvents CheckBoxAutoSaveAll As CheckBox
End Class
