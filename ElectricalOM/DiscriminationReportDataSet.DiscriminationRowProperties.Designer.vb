Partial Public Class DiscriminationReportDataSet
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class DiscriminationRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UpstreamManufacturer() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.UpstreamManufacturerColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UpstreamManufacturer' in table 'Discrimination' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.UpstreamManufacturerColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DownstreamManufacturer() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.DownstreamManufacturerColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DownstreamManufacturer' in table 'Discrimination' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.DownstreamManufacturerColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ResultTextOvercurrent() As String
            Get
                If Me.IsResultTextOvercurrentNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDiscrimination.ResultTextOvercurrentColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDiscrimination.ResultTextOvercurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ResultTextEarthFault() As String
            Get
                If Me.IsResultTextEarthFaultNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDiscrimination.ResultTextEarthFaultColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDiscrimination.ResultTextEarthFaultColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ResultIconEathFault() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.ResultIconEathFaultColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultIconEathFault' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.ResultIconEathFaultColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ResultTextEnergy() As String
            Get
                If Me.IsResultTextEnergyNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDiscrimination.ResultTextEnergyColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDiscrimination.ResultTextEnergyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ResultIconEnergy() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.ResultIconEnergyColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultIconEnergy' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.ResultIconEnergyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UpstreamType() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.UpstreamTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UpstreamType' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.UpstreamTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DownstreamType() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.DownstreamTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DownstreamType' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.DownstreamTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UpstreamFamely() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.UpstreamFamelyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UpstreamFamely' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.UpstreamFamelyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DownstreamFamely() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.DownstreamFamelyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DownstreamFamely' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.DownstreamFamelyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UpstreamRating() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.UpstreamRatingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UpstreamRating' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.UpstreamRatingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DownstreamRating() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.DownstreamRatingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DownstreamRating' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.DownstreamRatingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UpstreamSettings() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.UpstreamSettingsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UpstreamSettings' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.UpstreamSettingsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DownstreamSettings() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.DownstreamSettingsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DownstreamSettings' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.DownstreamSettingsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Curve() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.CurveColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Curve' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.CurveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SingleLine() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.SingleLineColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SingleLine' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.SingleLineColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UpstreamCircuit() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.UpstreamCircuitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UpstreamCircuit' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.UpstreamCircuitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DownstreamCircuit() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.DownstreamCircuitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DownstreamCircuit' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.DownstreamCircuitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Title() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.TitleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Title' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.TitleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Ib() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.IbColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ib' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.IbColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MaxIsc() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.MaxIscColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxIsc' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.MaxIscColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MinIsc() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.MinIscColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinIsc' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.MinIscColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Ief() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.IefColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ief' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.IefColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UpstreamRCD() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.UpstreamRCDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UpstreamRCD' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.UpstreamRCDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DownstreamRCD() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.DownstreamRCDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DownstreamRCD' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.DownstreamRCDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DownstreamDeviceSimple() As String
            Get
                If Me.IsDownstreamDeviceSimpleNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDiscrimination.DownstreamDeviceSimpleColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDiscrimination.DownstreamDeviceSimpleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property UpstreamDeviceSimple() As String
            Get
                If Me.IsUpstreamDeviceSimpleNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDiscrimination.UpstreamDeviceSimpleColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDiscrimination.UpstreamDeviceSimpleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property OvercurrentSimple() As String
            Get
                If Me.IsOvercurrentSimpleNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDiscrimination.OvercurrentSimpleColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDiscrimination.OvercurrentSimpleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property EnergySimple() As String
            Get
                If Me.IsEnergySimpleNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDiscrimination.EnergySimpleColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDiscrimination.EnergySimpleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property EarthSimple() As String
            Get
                If Me.IsEarthSimpleNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDiscrimination.EarthSimpleColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDiscrimination.EarthSimpleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property IscNote() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.IscNoteColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IscNote' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.IscNoteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DeviceIDUp() As String
            Get
                If Me.IsDeviceIDUpNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDiscrimination.DeviceIDUpColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDiscrimination.DeviceIDUpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DeviceIDDown() As String
            Get
                If Me.IsDeviceIDDownNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDiscrimination.DeviceIDDownColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDiscrimination.DeviceIDDownColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property GrandingMarginMin() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.GrandingMarginMinColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GrandingMarginMin' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.GrandingMarginMinColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property GrandingMargin() As String
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.GrandingMarginColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GrandingMargin' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.GrandingMarginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RedMargin() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableDiscrimination.RedMarginColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RedMargin' in table 'Discrimination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableDiscrimination.RedMarginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ZSI() As String
            Get
                If Me.IsZSINull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableDiscrimination.ZSIColumn),String)
                End If
            End Get
            Set
                Me(Me.tableDiscrimination.ZSIColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsUpstreamManufacturerNull() As Boolean
            Return Me.IsNull(Me.tableDiscrimination.UpstreamManufacturerColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetUpstreamManufacturerNull()
            Me(Me.tableDiscrimination.UpstreamManufacturerColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsDownstreamManufacturerNull() As Boolean
            Return Me.IsNull(Me.tableDiscrimination.DownstreamManufacturerColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetDownstreamManufacturerNull()
            Me(Me.tableDiscrimination.DownstreamManufacturerColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsResultTextOvercurrentNull() As Boolean
            Return Me.IsNull(Me.tableDiscrimination.ResultTextOvercurrentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetResultTextOvercurrentNull()
            Me(Me.tableDiscrimination.ResultTextOvercurrentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsResultTextEarthFaultNull() As Boolean
            Return Me.IsNull(Me.tableDiscrimination.ResultTextEarthFaultColumn)
        End Function
        
    End Class
    
End Class
