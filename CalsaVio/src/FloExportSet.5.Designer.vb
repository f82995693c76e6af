Partial Public Class FloExportSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class FloLineItemRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LAT() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.LATColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LAT' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.LATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LwtWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.LwtWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LwtWater' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.LwtWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaxAirflow() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MaxAirflowColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxAirflow' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MaxAirflowColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaxAirflowHot() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MaxAirflowHotColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxAirflowHot' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MaxAirflowHotColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaxdpSignal() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MaxdpSignalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxdpSignal' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MaxdpSignalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MBHWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MBHWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MBHWater' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MBHWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MCA() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MCAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MCA' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MCAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinAirflow() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MinAirflowColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinAirflow' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MinAirflowColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinAirflowHot() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MinAirflowHotColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinAirflowHot' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MinAirflowHotColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MindpSignal() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MindpSignalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MindpSignal' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MindpSignalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinMix() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MinMixColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinMix' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MinMixColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinOperPs() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MinOperPsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinOperPs' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MinOperPsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinOperPt() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MinOperPtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinOperPt' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MinOperPtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinOpPressCold() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MinOpPressColdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinOpPressCold' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MinOpPressColdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinOpPressHot() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MinOpPressHotColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinOpPressHot' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MinOpPressHotColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MOP() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MOPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MOP' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MOPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MotorHP() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MotorHPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MotorHP' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MotorHPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PhaseEDH() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.PhaseEDHColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PhaseEDH' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.PhaseEDHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrimaryEAT() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.PrimaryEATColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrimaryEAT' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.PrimaryEATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedFanLpLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RadiatedFanLpLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedFanLpLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RadiatedFanLpLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedFanLwLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RadiatedFanLwLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedFanLwLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RadiatedFanLwLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedFanNC() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RadiatedFanNCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedFanNC' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RadiatedFanNCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedLpLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RadiatedLpLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedLpLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RadiatedLpLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedLwLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RadiatedLwLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedLwLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RadiatedLwLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedNC() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RadiatedNCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedNC' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RadiatedNCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedPriFanLpLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RadiatedPriFanLpLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedPriFanLpLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RadiatedPriFanLpLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedPriFanLwLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RadiatedPriFanLwLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedPriFanLwLevels' in table 'FloLineItem' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RadiatedPriFanLwLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedPriFanNC() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RadiatedPriFanNCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedPriFanNC' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RadiatedPriFanNCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedPriLpLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RadiatedPriLpLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedPriLpLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RadiatedPriLpLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedPriLwLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RadiatedPriLwLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedPriLwLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RadiatedPriLwLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedPriNC() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RadiatedPriNCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedPriNC' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RadiatedPriNCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReheatAirflow() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ReheatAirflowColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReheatAirflow' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ReheatAirflowColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ReturnEAT() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ReturnEATColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReturnEAT' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ReturnEATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RowsWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RowsWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RowsWater' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RowsWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SelectedLining() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.SelectedLiningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SelectedLining' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.SelectedLiningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SelectedSensor() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.SelectedSensorColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SelectedSensor' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.SelectedSensorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SoundProfile() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.SoundProfileColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SoundProfile' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.SoundProfileColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
