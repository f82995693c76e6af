Partial Public Class UserDataDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TUMasterScheduleRow
        Inherits Global.System.Data.DataRow
        
        Private tableTUMasterSchedule As TUMasterScheduleDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CCWPD() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.CCWPDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCWPD' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.CCWPDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CircWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.CircWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CircWater' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.CircWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CoilEAT() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.CoilEATColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoilEAT' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.CoilEATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ConnDiaWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.ConnDiaWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ConnDiaWater' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.ConnDiaWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ConnSideWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.ConnSideWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ConnSideWater' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.ConnSideWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ControlSide() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.ControlSideColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ControlSide' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.ControlSideColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ControlType() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.ControlTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ControlType' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.ControlTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dewpoint() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.DewpointColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dewpoint' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.DewpointColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargeFanLpLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.DischargeFanLpLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargeFanLpLevels' in table 'TUMasterSchedule' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.DischargeFanLpLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargeFanLwLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.DischargeFanLwLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargeFanLwLevels' in table 'TUMasterSchedule' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.DischargeFanLwLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargeFanNC() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.DischargeFanNCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargeFanNC' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.DischargeFanNCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargeLpLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.DischargeLpLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargeLpLevels' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.DischargeLpLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargeLwLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.DischargeLwLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargeLwLevels' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.DischargeLwLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargeNC() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.DischargeNCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargeNC' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.DischargeNCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargePriLpLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.DischargePriLpLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargePriLpLevels' in table 'TUMasterSchedule' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.DischargePriLpLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargePriLwLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.DischargePriLwLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargePriLwLevels' in table 'TUMasterSchedule' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.DischargePriLwLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargePriNC() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.DischargePriNCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargePriNC' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.DischargePriNCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischDuctHeight() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.DischDuctHeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischDuctHeight' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.DischDuctHeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischDuctWidth() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.DischDuctWidthColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischDuctWidth' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.DischDuctWidthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DownStPress() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.DownStPressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DownStPress' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.DownStPressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ECMethod() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.ECMethodColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ECMethod' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.ECMethodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EwtWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.EwtWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EwtWater' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.EwtWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FaceVelEDH() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.FaceVelEDHColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FaceVelEDH' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.FaceVelEDHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FanAirflow() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.FanAirflowColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FanAirflow' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.FanAirflowColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FanMotorVolts() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.FanMotorVoltsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FanMotorVolts' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.FanMotorVoltsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FilterType() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.FilterTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FilterType' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.FilterTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FLA() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.FLAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FLA' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.FLAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FluidTubeVel() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.FluidTubeVelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FluidTubeVel' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.FluidTubeVelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FluidTypeWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.FluidTypeWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FluidTypeWater' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.FluidTypeWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GenericOptions() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.GenericOptionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GenericOptions' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.GenericOptionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GlycolWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.GlycolWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GlycolWater' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.GlycolWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GpmWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.GpmWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GpmWater' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.GpmWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HeaterType() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.HeaterTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeaterType' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.HeaterTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HotSideDuct() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.HotSideDuctColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HotSideDuct' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.HotSideDuctColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HWCMethod() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.HWCMethodColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HWCMethod' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.HWCMethodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InletSize() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.InletSizeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InletSize' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.InletSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InletSizeCold() As String
            Get
                Try 
                    Return CType(Me(Me.tableTUMasterSchedule.InletSizeColdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InletSizeCold' in table 'TUMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTUMasterSchedule.InletSizeColdColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
