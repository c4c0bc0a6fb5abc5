' Keeps module-wide state for importing a power-distribution design into the ElectricalOM model,
' plus two board helpers. MakeDBCompacted switches an existing board's layout to compacted mode
' and hides circuits that are flagged as not shown. createDB_From_Main builds a new switchboard db
' from an XElement's BoardName.
Imports ElectricalOMCommon

Partial Module PDimportFunctions

    Public PDActiveSourceVoltsPhase As Double = 230

    Private SOURCEs As Dictionary(Of String, XElement)

    Private PDImportPages As Boolean
    Private PDImportCompacted As Boolean


    Private PDCables As Integer
    Private PDSwtchBoards As Integer
    Private PDDBs As Integer
    Private PDCUs As Integer
    Private PDTapOffs As Integer
    Private PDBTSSections As Integer
    Private PDBTSCentreFeedes As Integer
    Private PDBTSEndFeedes As Integer
    Private PDBTSTeeFeedes As Integer
    Private PDSources As Integer
    Private PDUPSs As Integer
    Private PDATSs As Integer
    Private PDJBs As Integer
    Private PDLCs As Integer
    Private PDLoads As Integer
    Private PDSPDs As Integer
    Private PDMotors As Integer
    Private PDLightingColumns As Integer
    Private PDLights As Integer
    Private PDPFCs As Integer
    Private InTxs As Integer

    Public PDDesignAllowGlobal As Boolean
    Public PDDesignAllowGlobal_type As String
    Public PDDesignAllowGlobal_value As Double

    Private EOMElements As Dictionary(Of String, ElectricalOMCommon.element)

    Public LC_Lamp As Dictionary(Of db, ElectricalOMCommon.element)

    Public UserDefDiversDbs As List(Of db)
    Public tblH2DiversDbs As List(Of db)

    ''' <summary>
    ''' Acts only when db is not a switchboard, or when allow_switchboard is True. Bus bar trunking
    ''' sections and systems, motor starters, and any db with no Tag are left unchanged.
    ''' </summary>
    Sub MakeDBCompacted(db As db, Optional allow_switchboard As Boolean = False)
        If Not db.isSwitchboard OrElse allow_switchboard Then
            If Not db.BusBarTrunkingSection AndAlso Not db.BusBarTrunkingSystem AndAlso Not db.IsMotorStarter Then
                If db.Tag IsNot Nothing Then
                    ' Tag must hold a LayoutOM, otherwise CType throws an InvalidCastException.
                    Dim layout = CType(db.Tag, PelmeRa.Primitives.LayoutOM)
                    layout.CompactedMode = True

                    ' Flagged circuits are hidden first, and Regrow runs once after the loop, so
                    ' the layout is rebuilt with them already invisible.
                    For Each position_information In layout._position_information(False)
                        If position_information._circuit IsNot Nothing AndAlso CBool(PelmeRa.Elements.Functions._circuit_not_shown(position_information._circuit, True)) Then
                            position_information._circuit._make_invisible()
                        End If
                    Next
                    layout.Regrow()
                End If
            End If
        End If
    End Sub

#Region "New Functions"
    ''' <summary>
    ''' x must contain a BoardName element, otherwise .Value is read on Nothing and throws. The name
    ''' gets a fresh GUID suffix, while Text mirrors the board name.
    ''' </summary>
    Function createDB_From_Main(x As XElement) As db
        createDB_From_Main = New db
        createDB_From_Main.UseLimited = True
        createDB_From_Main.VoltDropSetting = 1
        createDB_From_Main.Name = "DB_" & getGUID(False)
        createDB_From_Main._isSwitchBoard = True
        createDB_From_Main._PlanPrefix = x.Element("BoardName").Value
        createDB_From_Main.Text = createDB_From_Main._PlanPrefix
        createDB_From_Main.PremisesSettings.PremisesType = ElectricalOMCommon.PremisesSettings.EnumPremisesType.Other
    End Function

#End Region

End Module
