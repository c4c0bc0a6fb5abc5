Partial Module PDimportFunctions

    Partial Public Class PDEntity

        ''' <summary>The kinds of item of a design-package project, as read from EntityTypeEnum.</summary>
        Public Enum PDEntiryType
            source
            cable
            busbar
            db
            jb
            lcolumn
            cu
            swb
            ups
            InTx
            ats
            motor
            motor_starter
            load
            LightingLoad
            spd
            bendfeeder
            bTjoin
            bcentrefeeder
            tapoff
            pfc
        End Enum

        ''' <summary>
        ''' The phase an item is on: L1, L2 or L3 for a single-phase item, None for a three-phase item
        ''' ("ABC"), L1L2L3 for a three-phase board way, NA where the item gives no phase.
        ''' </summary>
        Public Enum PDPhase
            None
            L1
            L2
            L3
            L1L2L3
            NA
        End Enum

        ''' <summary>The item's element in the project file.</summary>
        Public Property x As XElement
            Get
                Return _x
            End Get
            Set(value As XElement)
                _x = value
            End Set
        End Property

        Public Property Id As String
            Get
                Return _Id
            End Get
            Set(value As String)
                _Id = value
            End Set
        End Property

        ''' <summary>The items this one feeds.</summary>
        Public Property DestinationLinks As List(Of PDEntity)
            Get
                Return _DestinationLinks
            End Get
            Set(value As List(Of PDEntity))
                _DestinationLinks = value
            End Set
        End Property

        ''' <summary>The items that feed this one.</summary>
        Public Property Source As List(Of PDEntity)
            Get
                Return _Source
            End Get
            Set(value As List(Of PDEntity))
                _Source = value
            End Set
        End Property

        ''' <summary>The phase from the item's Phase element (m_Phase "A", "B", "C" or "ABC").</summary>
        Public ReadOnly Property Phase As PDPhase
            Get
                If _x Is Nothing OrElse _x.Element("Phase") Is Nothing Then Return PDPhase.NA
                Select Case _x.Element("Phase").Value
                    Case "ABC"
                        Return PDPhase.None
                    Case "A"
                        Return PDPhase.L1
                    Case "B"
                        Return PDPhase.L2
                    Case "C"
                        Return PDPhase.L3
                    Case Else
                        Return PDPhase.NA
                End Select
            End Get
        End Property

        ''' <summary>A board: distribution board, consumer unit or switchboard.</summary>
        Public ReadOnly Property IsDB As Boolean
            Get
                Return EntityType = PDEntiryType.db OrElse EntityType = PDEntiryType.cu OrElse EntityType = PDEntiryType.swb
            End Get
        End Property

        ''' <summary>A panel behind a tap-off or tee join: a board.</summary>
        Public ReadOnly Property IsPanel As Boolean
            Get
                Return IsDB
            End Get
        End Property

        Public ReadOnly Property IsCable As Boolean
            Get
                Return EntityType = PDEntiryType.cable
            End Get
        End Property

        ''' <summary>A busbar trunking item: section, feeder, tee join or tap-off.</summary>
        Public ReadOnly Property IsBts As Boolean
            Get
                Return EntityType = PDEntiryType.busbar OrElse EntityType = PDEntiryType.bendfeeder OrElse EntityType = PDEntiryType.bcentrefeeder OrElse
                    EntityType = PDEntiryType.bTjoin OrElse EntityType = PDEntiryType.tapoff
            End Get
        End Property

        ''' <summary>A final circuit: a motor or a load.</summary>
        Public ReadOnly Property IsFinalCircuit As Boolean
            Get
                Return EntityType = PDEntiryType.motor OrElse EntityType = PDEntiryType.load
            End Get
        End Property

        Public ReadOnly Property IsLightingLoad As Boolean
            Get
                Return EntityType = PDEntiryType.LightingLoad
            End Get
        End Property

        Public ReadOnly Property IsSPD As Boolean
            Get
                Return EntityType = PDEntiryType.spd
            End Get
        End Property

        ''' <summary>A board way read from the package: its number and the phase it is on.</summary>
        Public Class WayInfo
            Public ReadOnly Way As Integer
            Public ReadOnly Phase As PDPhase

            Public Sub New(way As Integer, phase As PDPhase)
                Me.Way = way
                Me.Phase = phase
            End Sub
        End Class
    End Class
End Module
