Imports System.Math
Imports System.Numerics
Imports MathNet
Imports MathNet.Numerics
Imports System.Linq
Imports System.Threading.Tasks
Imports ElectricalOMCommon.Tree.TreeNode

''' <summary>
''' The electrical network: buses, branches and supplies
''' </summary>
''' <remarks></remarks>
Public Class ElectricalNetwork
    '
    Public next_bus_id As Integer

#Region "Properties"

    Private _Buses As New Dictionary(Of Integer, Bus)
    Public Property Buses() As Dictionary(Of Integer, Bus)
        Get
            Return _Buses
        End Get
        Set(value As Dictionary(Of Integer, Bus))
            _Buses = value
        End Set
    End Property

    Private _Branches As New List(Of Branch)
    Public Property Branches() As List(Of Branch)
        Get
            Return _Branches
        End Get
        Set(value As List(Of Branch))
            _Branches = value
        End Set
    End Property


    Private _Supplies As New List(Of supply)
    Public Property Supplies() As List(Of supply)
        ' Initially the supplies are the cables connecting the transformers and the generators
        Get
            Return _Supplies
        End Get
        Set(value As List(Of supply))
            _Supplies = value
        End Set
    End Property



    ' Current path from radials. the node will become electricaly inactive.
    Private _Node_ActiveBranch As New Dictionary(Of Tree.TreeNode, Branch)
    Public Property Node_ActiveBranch() As Dictionary(Of Tree.TreeNode, Branch)
        Get
            Return _Node_ActiveBranch
        End Get
        Set(value As Dictionary(Of Tree.TreeNode, Branch))
            _Node_ActiveBranch = value
        End Set
    End Property


    Public visited_branches As New List(Of String)   ' used to detect loops


#End Region

#Region "Main calculation state preservation"


    ''' <summary>
    ''' for each bus in Me.Buses.Values , the bus.Node.z_parallel values are stored in a dictionary
    ''' </summary>
    Private _main_state As Dictionary(Of Tree.TreeNode, MainMeshState)

    ''' <summary>
    ''' Snapshot of one node's fault values, taken so that a later calculation can overwrite the
    ''' live fields and they can then be put back.
    ''' </summary>
    Private Class MainMeshState
        Public Z As Complex32
        Public ZMin As Complex32
        Public ZEarth As Complex32
        Public Mesh As Boolean
        Public BusId As Integer
    End Class
    ''' <summary>
    ''' Use the _main_state object to save all required z_parallel values of the main branches. the Me.Busses.Values are stored plus the extra
    ''' </summary>
    ''' <param name="extra"></param>
    Public Sub _keep_main_state(extra As IEnumerable(Of Tree.TreeNode))
        ' The dictionary is kept across calls until _restore_main_state clears it. Several keep
        ' calls therefore build one snapshot.
        If _main_state Is Nothing Then _main_state = New Dictionary(Of Tree.TreeNode, MainMeshState)

        Dim Add = Sub(node As Tree.TreeNode)
                      ' The first snapshot of a node wins. A later call never overwrites a node
                      ' that is already stored, so the values saved first are the ones restored.
                      If node IsNot Nothing AndAlso Not _main_state.ContainsKey(node) Then
                          _main_state(node) = New MainMeshState With {
                              .Z = node.z_parallel,
                              .ZMin = node.z_parallel_min,
                              .ZEarth = node.z_parallel_e,
                              .Mesh = node.Mesh,
                              .BusId = node.BusId}
                      End If
                  End Sub

        For Each B As Bus In Buses.Values
            Add(B.Node)
        Next

        ' Extra nodes are stored only if they are not buses. A Nothing list adds nothing.
        If extra IsNot Nothing Then
            For Each n As Tree.TreeNode In extra
                Add(n)
            Next
        End If


    End Sub

    ''' <summary>
    ''' return the _main state to the original state
    ''' </summary>
    Public Sub _restore_main_state()
        ' With no snapshot, nothing is changed.
        If _main_state IsNot Nothing Then
            For Each item In _main_state
                item.Key.z_parallel = item.Value.Z
                item.Key.z_parallel_min = item.Value.ZMin
                item.Key.z_parallel_e = item.Value.ZEarth
                item.Key.Mesh = item.Value.Mesh
                item.Key.BusId = item.Value.BusId
            Next

            ' Clearing the snapshot means the next keep call records fresh values. A second
            ' restore does nothing.
            _main_state = Nothing
        End If
    End Sub

    ''' <summary>
    ''' DEBUG ONLY: appends each supply's contributing motors (cable and contribution
    ''' impedances) to coupling_copy_trace.log in the user temp directory. Compiled out
    ''' entirely from release builds (see the Conditional attribute).
    ''' </summary>
    <Conditional("DEBUG")>
    Public Sub _trace_contributions(context As String)
        ' Every exception is swallowed, so tracing can never stop the calculation.
        Try
            Dim _trace = Sub(message As String)
                             IO.File.AppendAllText(
                                 IO.Path.Combine(IO.Path.GetTempPath(), "coupling_copy_trace.log"),
                                 DateTime.Now.ToString("HH:mm:ss.fff") & " " & message & Environment.NewLine)
                         End Sub

            _trace("Fault contributions (" & context & "): " & Buses.Count & " buses, " & Branches.Count & " branches")
            For Each sup As supply In Supplies
                If sup.MotorsContributing Is Nothing Then Continue For
                For Each mot As element In sup.MotorsContributing
                    Dim cable As Branch = Nothing
                    ' TryGetValue leaves cable as Nothing when the motor has no active branch.
                    ' That case prints "none".
                    Node_ActiveBranch.TryGetValue(mot, cable)
                    Dim contr As Complex = mot.getMotorContrRX
                    Dim board As Tree.TreeNode = mot.Parent
                    _trace("  " & mot.Text & ": ticked=" & mot._UseMotorContribution & " bus=" & mot.BusId & " cable R/X=" & If(cable Is Nothing, "none", cable.R_max.ToString("0.#####") & "/" & cable.X_max.ToString("0.#####")) & " contribution R/X=" & contr.Real.ToString("0.#####") & "/" & contr.Imaginary.ToString("0.#####") & " (x" & mot.MotorStartingCurrentM & ", " & mot.getWatts & " W, pf " & mot.pf & ") |z|=" & mot.z_parallel.Magnitude.ToString("0.#####") & " board |z|=" & If(board Is Nothing, "?", board.z_parallel.Magnitude.ToString("0.#####")))
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

#End Region


    ''' <summary>
    ''' For each bus, finds the impedance seen from that bus with all supplies, closed branches and
    ''' contributions in parallel. Mode 0 writes z_parallel, mode 1 writes z_parallel_min and mode 2
    ''' writes z_parallel_e.
    ''' </summary>
    Public Sub SolveFaultWithCSparse()
        ' admittance matrices - complex because branches have resistance and reactance

        Dim Num_Buses As Integer = Buses.Count

        ' one admittance matrix and one sparse factorisation per mode
        Dim supW As New CSparse.Storage.CoordinateStorage(Of Complex)(Num_Buses, Num_Buses, 1)     ' worst case
        ' There is one storage per mode because the modes are built at the same time. Sharing one
        ' storage would mix stamps from different modes.
        Dim supMin As New CSparse.Storage.CoordinateStorage(Of Complex)(Num_Buses, Num_Buses, 1)   ' minimum current
        Dim supEarth As New CSparse.Storage.CoordinateStorage(Of Complex)(Num_Buses, Num_Buses, 1) ' earth loop

        Dim A As Object
        Dim LU As CSparse.Complex.Factorization.SparseLU
        Dim AMin As Object
        Dim LUMin As CSparse.Complex.Factorization.SparseLU
        Dim AEarth As Object
        Dim LUEarth As CSparse.Complex.Factorization.SparseLU

        ' The min and earthloop impedances have to be calculated ONLY if required        

        Dim InitVector As New List(Of Integer)  ' the modes to solve : 0 to 2

        ' Worst case (mode 0) is always solved. Minimum current and earth loop are added only when
        ' their flags are set; otherwise their node fields keep their previous values.
        If GlobalData.AdvancedCalcsMin = True AndAlso GlobalData.AdvancedCalcsEarth = True Then
            InitVector.AddRange({0, 1, 2}) ' we will be using all three matrices
        Else
            If GlobalData.AdvancedCalcsMin = True Then
                InitVector.AddRange({0, 1}) 'Worst case and minimum current impedance
            Else
                If GlobalData.AdvancedCalcsEarth = True Then
                    InitVector.AddRange({0, 2}) 'Worst case and earthloop impedance
                Else
                    InitVector.AddRange({0}) 'Worst case only
                End If
            End If
        End If


        ' Each mode writes only its own storage, its own factorisation and its own node field.
        ' This keeps the parallel modes from writing to the same data.
        Parallel.ForEach(InitVector, Sub(_par)


                                         If _par = 0 Then
                                             ' This will be stored BOTH in the worst case AND in the original state

                                             For Each itm As supply In Me.Supplies

                                                 Dim _ZC As Complex
                                                 _ZC = New Complex(itm.getRMax, itm.getXMax)
                                                 ' A supply is stamped as an admittance from its bus
                                                 ' to the reference, on the diagonal only.
                                                 ' Complex.Reciprocal of zero gives zero, so a
                                                 ' zero-impedance supply adds no admittance.
                                                 supW.At(itm.BusId, itm.BusId, Complex.Reciprocal(_ZC))

                                                 '==================== Add Contributing path from PH motors ============================
                                                 If itm.MotorsContributing IsNot Nothing Then
                                                     For Each mot As element In itm.MotorsContributing
                                                         ' Motor contributions are added in worst case only.
                                                         ' An unticked motor is skipped even when it is
                                                         ' listed.
                                                         If mot._UseMotorContribution = True Then
                                                             Dim cr As New Complex(mot.getMotorContrRX.Real, mot.getMotorContrRX.Imaginary)
                                                             supW.At(mot.BusId, mot.BusId, Complex.Reciprocal(cr))
                                                         End If
                                                     Next
                                                 End If


                                                 ' ==========================Add Contributing los path from PH UPS ========================
                                                 If itm.UPSs_Tx_Rect IsNot Nothing Then
                                                     For Each UPS As db In itm.UPSs_Tx_Rect

                                                         Dim cr As Double
                                                         Dim VCalc As Double
                                                         cr = UPS._TransformerIpf
                                                         VCalc = UPS.VoltsPhase

                                                         ' For a transformer or rectifier UPS, the
                                                         ' transformer's phase voltage is used instead of the
                                                         ' bus phase voltage.
                                                         If UPS.IsTransformerAC = True OrElse UPS.IsRectifier = True Then
                                                             VCalc = UPS.TransformerVoltsPhase
                                                         End If

                                                         ' The UPS is modelled as a purely resistive source
                                                         ' of V / (I * 1000). For example, 230 and 2 give 230
                                                         ' / 2000 = 0.115, which is an admittance of about
                                                         ' 8.70.
                                                         cr = VCalc / (cr * 1000)

                                                         Dim _cr As New Complex(cr, 0)
                                                         supW.At(UPS.BusId, UPS.BusId, Complex.Reciprocal(_cr))


                                                     Next
                                                 End If


                                             Next


                                         ElseIf _par = 1 Then
                                             ' we also need to calculate the minimum impedance

                                             For Each itm As supply In Me.Supplies

                                                 Dim _ZC As Complex
                                                 _ZC = New Complex(itm.getRMin, itm.getXMin)
                                                 ' Minimum current mode uses the supply's minimum R
                                                 ' and X and adds no motor contributions. UPS
                                                 ' contributions are still included.
                                                 supMin.At(itm.BusId, itm.BusId, Complex.Reciprocal(_ZC))


                                                 ' ==========================Add Contributing los path from PH UPS ========================
                                                 If itm.UPSs_Tx_Rect IsNot Nothing Then
                                                     For Each UPS As db In itm.UPSs_Tx_Rect

                                                         Dim cr As Double
                                                         Dim VCalc As Double
                                                         cr = UPS._TransformerIpf
                                                         VCalc = UPS.VoltsPhase

                                                         If UPS.IsTransformerAC = True OrElse UPS.IsRectifier = True Then
                                                             VCalc = UPS.TransformerVoltsPhase
                                                         End If

                                                         cr = VCalc / (cr * 1000)

                                                         Dim _cr As New Complex(cr, 0)
                                                         supMin.At(UPS.BusId, UPS.BusId, Complex.Reciprocal(_cr))


                                                     Next
                                                 End If
                                             Next


                                         ElseIf _par = 2 Then

                                             ' APPLY : also check if there is UPS connected - IF any, apply losses as short circuit values

                                             For Each itm As supply In Me.Supplies

                                                 Dim _ZC As Complex
                                                 _ZC = New Complex(itm.getRe, itm.getXe)
                                                 ' Earth loop mode uses the supply's earth R and X,
                                                 ' plus the same UPS contributions.
                                                 supEarth.At(itm.BusId, itm.BusId, Complex.Reciprocal(_ZC))

                                                 ' ==========================Add Contributing los path from PH UPS ========================
                                                 If itm.UPSs_Tx_Rect IsNot Nothing Then
                                                     For Each UPS As db In itm.UPSs_Tx_Rect

                                                         Dim cr As Double
                                                         Dim VCalc As Double
                                                         cr = UPS._TransformerIpf
                                                         VCalc = UPS.VoltsPhase

                                                         If UPS.IsTransformerAC = True OrElse UPS.IsRectifier = True Then
                                                             VCalc = UPS.TransformerVoltsPhase
                                                         End If

                                                         cr = VCalc / (cr * 1000)

                                                         Dim _cr As New Complex(cr, 0)
                                                         supEarth.At(UPS.BusId, UPS.BusId, Complex.Reciprocal(_cr))

                                                     Next
                                                 End If
                                             Next

                                         End If


                                         ' CABLES _main
                                         For Each itm As Branch In Me.Branches

                                             ' An open branch adds nothing, so it splits the
                                             ' network at that point.
                                             If itm.IsClosed = True Then


                                                 ' NB : the code here does not change between the modes, except for the branch impedance


                                                 If _par = 0 Then
                                                     ' Standard two-terminal stamp: +Y on both diagonals
                                                     ' and -Y on both off-diagonals. Several stamps on
                                                     ' the same cell add together once compressed, so a
                                                     ' bus's diagonal holds the sum of everything
                                                     ' connected to it.
                                                     Dim _ZC As Complex = Complex.Reciprocal(New Complex(itm.R_max, itm.X_max))  'branch admittance
                                                     supW.At(itm.FromBus, itm.FromBus, _ZC)
                                                     supW.At(itm.ToBus, itm.ToBus, _ZC)
                                                     supW.At(itm.FromBus, itm.ToBus, -_ZC)
                                                     supW.At(itm.ToBus, itm.FromBus, -_ZC)


                                                 ElseIf _par = 1 Then
                                                     Dim _ZC As Complex = Complex.Reciprocal(New Complex(itm.R_min, itm.X_min))  'branch admittance
                                                     supMin.At(itm.FromBus, itm.FromBus, _ZC)
                                                     supMin.At(itm.ToBus, itm.ToBus, _ZC)
                                                     supMin.At(itm.FromBus, itm.ToBus, -_ZC)
                                                     supMin.At(itm.ToBus, itm.FromBus, -_ZC)

                                                 ElseIf _par = 2 Then

                                                     Dim _ZC As Complex = Complex.Reciprocal(New Complex(itm.R_e, itm.X_e))  'branch admittance
                                                     supEarth.At(itm.FromBus, itm.FromBus, _ZC)
                                                     supEarth.At(itm.ToBus, itm.ToBus, _ZC)
                                                     supEarth.At(itm.FromBus, itm.ToBus, -_ZC)
                                                     supEarth.At(itm.ToBus, itm.FromBus, -_ZC)


                                                 End If

                                             End If
                                         Next


                                         '------------------------------------------------------------------------------------------------------------------
                                         ' ZPARALLEL Calcuation : each one helds values in its proper storage coordinate
                                         '=================================================================================================================

                                         ' at this point all matrix are full. we can invert node by node

                                         ' get the CompressedMatrix A of the data above

                                         If _par = 0 Then
                                             ' All stamps must be in supW before this point. The
                                             ' compressed matrix is built once from them.
                                             A = CSparse.Storage.CompressedColumnStorage(Of Complex).OfIndexed(supW, False)
                                             Try
                                                 ' If factorisation throws, Exit Sub leaves only this
                                                 ' mode's lambda. The other modes still finish, and
                                                 ' this mode's node values stay as they were.
                                                 LU = CSparse.Complex.Factorization.SparseLU.Create(A, CSparse.ColumnOrdering.MinimumDegreeAtPlusA, 0.1)
                                             Catch ex As Exception

                                                 Exit Sub

                                             End Try
                                         ElseIf _par = 1 Then
                                             AMin = CSparse.Storage.CompressedColumnStorage(Of Complex).OfIndexed(supMin, False)
                                             Try
                                                 LUMin = CSparse.Complex.Factorization.SparseLU.Create(AMin, CSparse.ColumnOrdering.MinimumDegreeAtPlusA, 0.1)
                                             Catch ex As Exception
                                                 Exit Sub
                                             End Try

                                         ElseIf _par = 2 Then
                                             AEarth = CSparse.Storage.CompressedColumnStorage(Of Complex).OfIndexed(supEarth, False)
                                             Try
                                                 LUEarth = CSparse.Complex.Factorization.SparseLU.Create(AEarth, CSparse.ColumnOrdering.MinimumDegreeAtPlusA, 0.1)
                                             Catch ex As Exception
                                                 Exit Sub
                                             End Try
                                         End If

                                         ' Bus positions 0 to Count-1 are also the matrix rows.
                                         ' Buses is read by key here, so the keys must be exactly
                                         ' 0 to Count-1.
                                         For mknw As Integer = 0 To Num_Buses - 1


                                             Dim mkn As Tree.TreeNode = Buses(mknw).Node

                                             ' only calculate when the node analysed is a mesh path point or radial entry point
                                             If mkn.MeshOrRadialEntryPointCheck = True Then

                                                 ' RHS vector
                                                 Dim rhs(Num_Buses - 1) As Complex
                                                 ' A unit current injected at bus k alone gives a
                                                 ' solution whose k-th entry is the k-th diagonal of
                                                 ' the inverse admittance matrix. That entry is the
                                                 ' impedance seen from bus k.
                                                 rhs(mknw) = New Complex(1, 0)


                                                 'unknowns vector
                                                 Dim solution(Num_Buses - 1) As Complex

                                                 If _par = 0 Then
                                                     ' 0 - the worst case impedance matrix

                                                     LU.Solve(rhs, solution)

                                                     ' Narrowed to Complex32, so only about 7 significant
                                                     ' digits are kept on the node.
                                                     mkn.z_parallel = New Complex32(solution(mknw).Real, solution(mknw).Imaginary)

                                                 ElseIf _par = 1 Then
                                                     ' 1 - The minimum current impedance matrix

                                                     LUMin.Solve(rhs, solution)
                                                     mkn.z_parallel_min = New Complex32(solution(mknw).Real, solution(mknw).Imaginary)

                                                 ElseIf _par = 2 Then
                                                     ' 2 - the earthloop impedance matrix

                                                     LUEarth.Solve(rhs, solution)
                                                     mkn.z_parallel_e = New Complex32(solution(mknw).Real, solution(mknw).Imaginary)

                                                 End If


                                             End If

                                         Next


                                     End Sub)


        '==========================================================================================================

        Return
    End Sub

    Public Enum EnumCaclMode
        Sizing
        Simulation
    End Enum

    ''' <summary>
    ''' Solves the electrical network for Loadflow
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SolveLoadCSparse(mode As EnumCaclMode)

        Dim Ibase As Object

        ' admittance matrix
        Dim Num_Buses As Integer = Buses.Count

        ' 4 matrix rows per bus : L1, L2, L3 and N
        '      ======================================================================================
        Dim nDim As Integer = Num_Buses * 4
        ' Four rows per bus, indexed bus * 4 + phase. Phases 0 to 2 are L1 to L3 and phase 3 is N,
        ' so bus 2's neutral is row 11.
        Dim matWYLOAD As New CSparse.Storage.CoordinateStorage(Of Complex)(nDim, nDim, 1)  'Y matrix coordinate storage

        ' I Vector   
        ' =======================================================================================================

        Dim N As Integer = nDim - 1

        Dim CurrentVectorLoad(N) As Complex   '  A 1D vector of currents          : to be solved for voltages 

        ' Only active db buses with active FC children inject load current. Every other bus has
        ' zero injection, apart from the supply rows set below.
        For Each B As Bus In Buses.Values
            Dim E As element
            ' create current vector only if there is load
            E = TryCast(B.Node, db)
            If E IsNot Nothing AndAlso E.IsActive = True Then
                For Each Lt As element In E.Nodes
                    If Lt.IsActive = True Then
                        If Lt.TreeNodeType = EnumTreeNodeType.FC Then

                            Dim phV As Double
                            If E.type = db.EnumType.SinglePhase Then
                                ' Scaling value for this bus voltage. For example, 400 gives 1e6 /
                                ' (400 * 1.732) = 1443.4.
                                phV = (1000000 / (B.NominalVoltage1Ph))
                            Else
                                phV = (1000000 / (B.NominalVoltage * Sqrt(3)))
                            End If
                            Dim Amps As Double = Lt.getAmpsLoadFlow(B) / phV  ' amps per elecrical element

                            ' also normalize the amps to the basevoltage per phase

                            If Lt.IsPhPh = True Then
                                ' _PhPh 1 is L1 to L2, 2 is L2 to L3, and any other value is L3 to
                                ' L1.
                                If Lt._PhPh = 1 Then
                                    StampLoad(CurrentVectorLoad, B.Id, Amps, Lt.pf, 0, 1)
                                ElseIf Lt._PhPh = 2 Then
                                    StampLoad(CurrentVectorLoad, B.Id, Amps, Lt.pf, 1, 2)
                                Else
                                    StampLoad(CurrentVectorLoad, B.Id, Amps, Lt.pf, 2, 0)
                                End If

                            ElseIf Lt.type = Tree.TreeNode.EnumTreeNodeType.LP Then
                                ' all three phases, no neutral return
                                For ph As Integer = 0 To 2
                                    ' Each phase gets the same current with no return row. Stamps
                                    ' at 0, -120 and -240 degrees sum to zero, so nothing needs to
                                    ' flow in the neutral.
                                    StampLoad(CurrentVectorLoad, B.Id, Amps, Lt.pf, ph, -1)
                                Next
                            Else
                                ' one phase to neutral
                                If Lt.IsL1 = True Then
                                    StampLoad(CurrentVectorLoad, B.Id, Amps, Lt.pf, 0, 3)
                                ElseIf Lt.IsL2 = True Then
                                    StampLoad(CurrentVectorLoad, B.Id, Amps, Lt.pf, 1, 3)
                                Else
                                    StampLoad(CurrentVectorLoad, B.Id, Amps, Lt.pf, 2, 3)
                                End If

                            End If

                        End If
                    End If
                Next
            End If
        Next

        '========================================================================================================


        ' branches are admitance matrixes
        For Each itm As Branch In Branches
            If itm.IsClosed = False Then Continue For
            Dim b1 As Bus = Buses(itm.FromBus)
            Dim b2 As Bus = Buses(itm.ToBus)


            ' We break the branches in PHASES, each is admittance:  0 to 2 : L1 to L3   3 : N
            Dim Ypf As Complex = Complex.Reciprocal(New Complex(itm.R1 / b2.ZBase, itm.X1 / b2.ZBase))  'branch admitance
            ' Impedances are divided by the to-bus ZBase, so both ends of the branch are scaled on
            ' that bus's base.
            Dim YN As Complex = Complex.Reciprocal(New Complex(itm.RN / b2.ZBase, itm.XN / b2.ZBase))  'branch admitance

            ' Each conductor is stamped only into its own phase's rows. There is no coupling
            ' between phases or between a phase and the neutral.
            For ph As Integer = 0 To 3

                Dim Ybr = If(ph < 3, Ypf, YN)

                Dim iFrom = itm.FromBus * 4 + ph
                Dim iTo = itm.ToBus * 4 + ph

                matWYLOAD.At(iFrom, iFrom, Ybr)
                matWYLOAD.At(iTo, iTo, Ybr)
                matWYLOAD.At(iFrom, iTo, -Ybr)
                matWYLOAD.At(iTo, iFrom, -Ybr)
            Next

        Next

        ' supplies: the neutral is tied to earth with admitance = 1e6
        For Each sup In Supplies
            ' The supply neutral is tied to the reference through a large admittance with no
            ' injected current, which holds it near zero volts.
            Dim iSupport As Integer = sup.BusId * 4 + 3
            matWYLOAD.At(iSupport, iSupport, New Complex(1000000.0, 0))
            CurrentVectorLoad(iSupport) = New Complex(0, 0)

            For ph As Integer = 0 To 2
                ' Support sources, with a POSITIVE and high admitance - And given by supplier
                Dim iSupport_ph As Integer = sup.BusId * 4 + ph

                ' Norton source: a very large admittance with an injected current of Yhi * V
                ' forces that row's voltage close to V, whatever the loads draw. Phase 1 gets 1e10
                ' at -120 degrees, which gives a voltage of about 1 at -120 degrees.
                Dim Yhi As Double = 1.0E+10
                matWYLOAD.At(iSupport_ph, iSupport_ph, New Complex(Yhi, 0.0))

                Dim phaseOff As Integer
                Select Case ph
                    Case 0 : phaseOff = 0
                    Case 1 : phaseOff = -120
                    Case Else : phaseOff = -240
                End Select
                ' Degrees are converted to radians. For example, -120 degrees gives -2.094.
                Dim ang1 = phaseOff * PI / 180.0
                CurrentVectorLoad(iSupport_ph) = Complex.FromPolarCoordinates(1.0, ang1) * Yhi

            Next
        Next

        '_____________________________________________________________________________

        ' sparse factorisation of Y.
        ' Solves Y X = I for X.
        ' this algorithm does a sparse LU factorization (lower upper triangular decomposition) of the Y matrix  - All by CSparse.Net
        ' It will decompose the matrix storage to a sparsematrix. CSparse.Net will do all the work on zeros stripping. makes it pretty simple!
        '-------------------------------

        ' sparse Nodal admitance matrix

        Dim LU_luNode = CSparse.Complex.Factorization.SparseLU.Create(CSparse.Storage.CompressedColumnStorage(Of Complex).OfIndexed(matWYLOAD, False), CSparse.ColumnOrdering.MinimumDegreeAtPlusA, 0.1)
        ' Same layout as the matrix: X(bus * 4 + phase) is that conductor's voltage, scaled to the
        ' per-phase base.
        Dim X(N) As Complex         ' solution vector : the bus voltages per phase
        LU_luNode.Solve(CurrentVectorLoad, X)

        '---------------------------------------------------
        '---------------------------------------------------
        ' do the opposite in finding branch currents given voltages......
        For Each itm As Branch In Branches
            Dim b1 As Bus = Buses(itm.FromBus)
            Dim b2 As Bus = Buses(itm.ToBus)

            ' LL
            Dim VbaseLL = 1000000.0 / (b2.NominalVoltage * Sqrt(3))

            '============================================================================================

            ' branches are admitance matrixes
            ' We break the branches in PHASES, each is admittance:  0 to 2 : L1 to L3   3 : N
            Dim Ypf As Complex = Complex.Reciprocal(New Complex(itm.R1 / b2.ZBase, itm.X1 / b2.ZBase))  'branch admitance
            Dim YN As Complex = Complex.Reciprocal(New Complex(itm.RN / b2.ZBase, itm.XN / b2.ZBase))  'branch admitance

            Dim I_pf = Ypf
            Dim I_N = YN


            Dim I_phases(3) As Complex
            Dim Pfs(3) As Double
            For ph As Integer = 0 To 3
                Dim I_admt = If(ph < 3, I_pf, I_N)

                Dim iFrom = itm.FromBus * 4 + ph
                Dim iTo = itm.ToBus * 4 + ph

                ' Branch current is the voltage difference across the conductor times its
                ' admittance, scaled back from the per-unit base. A positive value means current
                ' flows from FromBus to ToBus.
                Dim I_ph = (X(iFrom) - X(iTo)) * I_admt * VbaseLL

                I_phases(ph) = I_ph
                Dim phiB = X(itm.ToBus * 4 + ph).Phase
                Dim phiA = I_phases(ph).Phase
                ' Power factor is the cosine of the angle between the to-end voltage and the
                ' current. Cos is even, so leading and lagging loads give the same value, and
                ' angle wrap-around does not matter.
                Pfs(ph) = Cos(phiB - phiA)     ' pf across phasor angle differences

            Next


            ' Only magnitudes are stored, so the current direction is lost.
            itm.CurrentL1 = I_phases(0).Magnitude
            itm.CurrentL2 = I_phases(1).Magnitude
            itm.CurrentL3 = I_phases(2).Magnitude
            itm.CurrentN = I_phases(3).Magnitude

            itm.PfL1 = Pfs(0)
            itm.PfL2 = Pfs(1)
            itm.PfL3 = Pfs(2)
            itm.PfN = Pfs(3)


            '---------------------------------------------------
        Next


    End Sub

    ''' <summary>
    ''' Stamps a load current into the current vector. Phases 0 to 2 are L1 to L3, 3 is the neutral, -1 means no return path.
    ''' </summary>
    Public Sub StampLoad(ByRef b As Complex(), busId As Integer, amps As Double, pf As Double, fromPhase As Integer, toPhase As Integer)
        ' Builds a current of the given size that lags the reference voltage angle by acos(pf). It
        ' draws that current from fromPhase and returns it into toPhase.
        Dim angle As Double = 0
        If toPhase = -1 OrElse toPhase = 3 Then
            ' phase to neutral
            Dim phaseAngle As Integer
            Select Case fromPhase
                Case 0 : phaseAngle = 0
                Case 1 : phaseAngle = -120
                Case Else : phaseAngle = -240
            End Select
            ' For -1 the angle is still the phase-to-neutral angle. Only the return stamp is left
            ' out.
            angle = phaseAngle
        Else
            ' phase to phase
            If fromPhase = 0 And toPhase = 1 Then
                ' Line voltage angles relative to L1 to N: L1 to L2 is at +30, L2 to L3 at -90 and
                ' L3 to L1 at 150. Any other phase pair keeps 0.
                angle = 30
            End If
            If fromPhase = 1 And toPhase = 2 Then
                angle = -90
            End If
            If fromPhase = 2 And toPhase = 0 Then
                angle = 150
            End If
        End If

        ' pf must be in -1 to 1, or Acos returns NaN and the whole stamp becomes NaN. For example,
        ' pf 0.8 gives 36.87 degrees, so an L1 to N load is at -36.87 degrees.
        Dim phi As Double = Acos(pf)
        Dim theta As Double = angle * PI / 180.0 - phi
        Dim I As Complex = Complex.FromPolarCoordinates(amps, theta)

        Dim iFrom As Integer = busId * 4 + fromPhase
        ' The load takes current out of the from row. Subtracting keeps the sign matching the
        ' supply injections, which are positive.
        b(iFrom) -= I
        If toPhase <> -1 Then
            Dim iTo As Integer = busId * 4 + toPhase
            b(iTo) += I
        End If
    End Sub


End Class
