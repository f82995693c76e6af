Option Strict Off
Option Explicit On

Partial Public Class UserDataDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TUMasterScheduleRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InletSizeHot() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.InletSizeHotColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InletSizeHot' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.InletSizeHotColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InletStPress() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.InletStPressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InletStPress' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.InletStPressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KwEDH() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.KwEDHColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KwEDH' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.KwEDHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LAT() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.LATColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LAT' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.LATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LwtWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.LwtWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LwtWater' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.LwtWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaxAirflow() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MaxAirflowColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxAirflow' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MaxAirflowColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaxAirflowHot() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MaxAirflowHotColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxAirflowHot' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MaxAirflowHotColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaxdpSignalCold() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MaxdpSignalColdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxdpSignalCold' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MaxdpSignalColdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaxdpSignalHot() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MaxdpSignalHotColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxdpSignalHot' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MaxdpSignalHotColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaxdpSignalTot() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MaxdpSignalTotColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxdpSignalTot' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MaxdpSignalTotColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MBHWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MBHWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MBHWater' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MBHWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MCA() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MCAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MCA' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MCAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinAirflow() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MinAirflowColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinAirflow' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MinAirflowColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinAirflowHot() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MinAirflowHotColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinAirflowHot' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MinAirflowHotColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MindpSignalCold() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MindpSignalColdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MindpSignalCold' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MindpSignalColdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MindpSignalHot() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MindpSignalHotColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MindpSignalHot' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MindpSignalHotColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MindpSignalTot() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MindpSignalTotColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MindpSignalTot' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MindpSignalTotColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinMix() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MinMixColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinMix' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MinMixColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinOperPs() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MinOperPsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinOperPs' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MinOperPsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinOperPt() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MinOperPtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinOperPt' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MinOperPtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinOpPressCold() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MinOpPressColdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinOpPressCold' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MinOpPressColdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MinOpPressHot() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MinOpPressHotColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinOpPressHot' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MinOpPressHotColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MOP() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MOPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MOP' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MOPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MotorHP() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.MotorHPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MotorHP' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.MotorHPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PhaseEDH() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.PhaseEDHColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PhaseEDH' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.PhaseEDHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrimaryEAT() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.PrimaryEATColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrimaryEAT' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.PrimaryEATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PrimaryEATHot() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.PrimaryEATHotColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrimaryEATHot' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.PrimaryEATHotColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedFanLpLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.RadiatedFanLpLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedFanLpLevels' in table 'TUMasterSchedule' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.RadiatedFanLpLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedFanLwLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.RadiatedFanLwLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedFanLwLevels' in table 'TUMasterSchedule' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.RadiatedFanLwLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedFanNC() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.RadiatedFanNCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedFanNC' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.RadiatedFanNCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedLpLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.RadiatedLpLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedLpLevels' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.RadiatedLpLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedLwLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.RadiatedLwLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedLwLevels' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.RadiatedLwLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedNC() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.RadiatedNCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedNC' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.RadiatedNCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedPriFanLpLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.RadiatedPriFanLpLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedPriFanLpLevels' in table 'TUMasterSchedule' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.RadiatedPriFanLpLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedPriFanLwLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.RadiatedPriFanLwLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedPriFanLwLevels' in table 'TUMasterSchedule' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.RadiatedPriFanLwLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RadiatedPriFanNC() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.RadiatedPriFanNCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadiatedPriFanNC' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.RadiatedPriFanNCColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
