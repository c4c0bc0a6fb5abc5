''' <summary>
''' Holds one branch between two tree nodes: its endpoints, several sets of R and X values, an
''' open/closed flag (closed by default), and per-phase and neutral currents and power factors. The
''' bus numbers are read through the nodes, so FromNode and ToNode must be set before FromBus, ToBus
''' or visited_stamp is read.
''' </summary>
Public Class Branch
    ''' <summary>
    ''' Keyed by direction, so a branch from bus 4 to bus 7 gives "4-7", while the reversed branch
    ''' gives "7-4".
    ''' </summary>
    Public ReadOnly Property visited_stamp As String
        Get
            Return FromBus & "-" & ToBus
        End Get
    End Property

    Public Property FromNode As Tree.TreeNode
    Public ReadOnly Property FromBus As Integer
        Get
            Return FromNode.BusId
        End Get
    End Property

    Public Property ToNode As Tree.TreeNode
    Public ReadOnly Property ToBus As Integer
        Get
            Return ToNode.BusId
        End Get
    End Property

    Public ID As Integer

    Public Property R_max As Double
    Public Property X_max As Double 'pu
    Public Property R_min As Double
    Public Property X_min As Double 'pu
    Public Property R_e As Double
    Public Property X_e As Double 'pu
    Public Property IsClosed As Boolean = True

    Public Property R1 As Double
    Public Property X1 As Double 'pu
    Public Property RN As Double
    Public Property XN As Double 'pu

    Public CurrentL1 As Double
    Public CurrentL2 As Double
    Public CurrentL3 As Double
    Public CurrentN As Double
    Public PfL1 As Double
    Public PfL2 As Double
    Public PfL3 As Double
    Public PfN As Double
End Class
