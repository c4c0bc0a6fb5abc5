Option Strict Off
Option Explicit On

Partial Public Class BoardScheduleDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DBRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property key() As String
            Get
                Return CType(Me(Me.tableDB.keyColumn),String)
            End Get
            Set
                Me(Me.tableDB.keyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property LoadSetting() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.LoadSettingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LoadSetting' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.LoadSettingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property IBConnected() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.IBConnectedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IBConnected' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.IBConnectedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property IBDivesified() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.IBDivesifiedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IBDivesified' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.IBDivesifiedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Total_kWatt() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.Total_kWattColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Total_kWatt' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.Total_kWattColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Total_kVA() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.Total_kVAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Total_kVA' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.Total_kVAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Total_kVAr() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.Total_kVArColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Total_kVAr' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.Total_kVArColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Voltage() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.VoltageColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Voltage' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.VoltageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property description() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.descriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'description' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.descriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property status() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.statusColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'status' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.statusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property scenario() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.scenarioColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'scenario' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.scenarioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property color() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.colorColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'color' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.colorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property supply_from() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.supply_fromColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'supply_from' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.supply_fromColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property cable() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.cableColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cable' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.cableColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ProtectiveDevices() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.ProtectiveDevicesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProtectiveDevices' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.ProtectiveDevicesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property factors_l1() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.factors_l1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'factors_l1' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.factors_l1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property factors_l2() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.factors_l2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'factors_l2' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.factors_l2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property factors_l3() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.factors_l3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'factors_l3' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.factors_l3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property load_l1() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.load_l1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'load_l1' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.load_l1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property load_l2() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.load_l2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'load_l2' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.load_l2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property load_l3() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.load_l3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'load_l3' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.load_l3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property spare_per() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.spare_perColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'spare_per' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.spare_perColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property incomer() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.incomerColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'incomer' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.incomerColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property served_from() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.served_fromColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'served_from' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.served_fromColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DesignZe() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.DesignZeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DesignZe' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.DesignZeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property EarthingArrangements() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.EarthingArrangementsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EarthingArrangements' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.EarthingArrangementsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DesignIef() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.DesignIefColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DesignIef' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.DesignIefColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DesignIsc() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.DesignIscColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DesignIsc' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.DesignIscColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Frequency() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.FrequencyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Frequency' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.FrequencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DesignVD() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.DesignVDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DesignVD' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.DesignVDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DesignVDatInput() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.DesignVDatInputColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DesignVDatInput' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.DesignVDatInputColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property LimitedNote() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.LimitedNoteColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LimitedNote' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.LimitedNoteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SpareLoad() As String
            Get
                If Me.IsSpareLoadNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDB.SpareLoadColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDB.SpareLoadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property EmptyWays() As String
            Get
                If Me.IsEmptyWaysNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDB.EmptyWaysColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDB.EmptyWaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SpareWays() As String
            Get
                If Me.IsSpareWaysNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDB.SpareWaysColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDB.SpareWaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Switchboard() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableDB.SwitchboardColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Switchboard' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.SwitchboardColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property TotalWays() As String
            Get
                If Me.IsTotalWaysNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDB.TotalWaysColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDB.TotalWaysColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Location() As String
            Get
                If Me.IsLocationNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDB.LocationColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDB.LocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Phase() As String
            Get
                If Me.IsPhaseNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDB.PhaseColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDB.PhaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Mounting() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.MountingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mounting' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.MountingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property IPRating() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.IPRatingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IPRating' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.IPRatingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BoardRating() As String
            Get
                Try 
                    Return CType(Me(Me.tableDB.BoardRatingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BoardRating' in table 'DB' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDB.BoardRatingColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
