Partial Class CumulativeInrushPanel
    Inherits UserControl

    Friend WithEvents CheckBoxCheck As CheckBox
    Friend WithEvents CheckBoxTransformers As CheckBox
    Friend WithEvents CheckBoxMotors As CheckBox
    Friend WithEvents CheckBoxLighting As CheckBox
    Friend WithEvents CheckBoxOtherLoads As CheckBox
    Friend WithEvents CheckBoxDecay As CheckBox
    Friend WithEvents PictureBoxDecayInfo As PictureBox
    Friend WithEvents ListViewCircuits As ListView
    Friend WithEvents ComboBoxStep As ComboBox
    Friend ListViewSteps As ListView
    Friend LabelResult As Label
    Dim groupKinds As GroupBox
    Dim labelStep As Label

End Class
