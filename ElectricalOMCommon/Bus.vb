''' <summary>
''' Plain data for one bus: id, tree node, base impedance, voltage angle and nominal voltages.
''' </summary>
Public Class Bus

    Public Property Id As Integer
    Public Property Node As Tree.TreeNode
    Public Property ZBase As Double
    Public Property VoltageAngle As Double
    Public Property NominalVoltage As Double
    Public Property NominalVoltage1Ph As Double

End Class
