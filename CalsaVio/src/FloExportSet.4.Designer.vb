Option Strict Off
Option Explicit On

Partial Public Class FloExportSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class FloLineItemRow
        Inherits Global.System.Data.DataRow
        
        Private tableFloLineItem As FloLineItemDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CoilEAT() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.CoilEATColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoilEAT' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.CoilEATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ConnDiaWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ConnDiaWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ConnDiaWater' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ConnDiaWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ConnSideWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ConnSideWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ConnSideWater' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ConnSideWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ControlSide() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ControlSideColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ControlSide' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ControlSideColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ControlType() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ControlTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ControlType' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ControlTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargeFanLpLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DischargeFanLpLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargeFanLpLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DischargeFanLpLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargeFanLwLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DischargeFanLwLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargeFanLwLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DischargeFanLwLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargeFanNC() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DischargeFanNCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargeFanNC' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DischargeFanNCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargeLpLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DischargeLpLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargeLpLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DischargeLpLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargeLwLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DischargeLwLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargeLwLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DischargeLwLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargeNC() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DischargeNCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargeNC' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DischargeNCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargePriLpLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DischargePriLpLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargePriLpLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DischargePriLpLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargePriLwLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DischargePriLwLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargePriLwLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DischargePriLwLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischargePriNC() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DischargePriNCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischargePriNC' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DischargePriNCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischDuctHeight() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DischDuctHeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischDuctHeight' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DischDuctHeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DischDuctWidth() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DischDuctWidthColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DischDuctWidth' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DischDuctWidthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DownStPress() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DownStPressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DownStPress' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DownStPressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EATHotDuct() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.EATHotDuctColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EATHotDuct' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.EATHotDuctColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ECMethod() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ECMethodColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ECMethod' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ECMethodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EwtWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.EwtWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EwtWater' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.EwtWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FaceVelEDH() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.FaceVelEDHColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FaceVelEDH' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.FaceVelEDHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FanAirflow() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.FanAirflowColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FanAirflow' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.FanAirflowColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FanMotorVolts() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.FanMotorVoltsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FanMotorVolts' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.FanMotorVoltsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FilterType() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.FilterTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FilterType' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.FilterTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FLA() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.FLAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FLA' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.FLAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FluidTubeVel() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.FluidTubeVelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FluidTubeVel' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.FluidTubeVelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FluidTypeWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.FluidTypeWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FluidTypeWater' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.FluidTypeWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GenericOptions() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.GenericOptionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GenericOptions' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.GenericOptionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GlycolWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.GlycolWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GlycolWater' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.GlycolWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GpmWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.GpmWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GpmWater' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.GpmWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HeaterType() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.HeaterTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeaterType' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.HeaterTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HotSideDuct() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.HotSideDuctColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HotSideDuct' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.HotSideDuctColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HWCMethod() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.HWCMethodColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HWCMethod' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.HWCMethodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InletSize() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.InletSizeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InletSize' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.InletSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InletSizeCold() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.InletSizeColdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InletSizeCold' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.InletSizeColdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InletSizeHot() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.InletSizeHotColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InletSizeHot' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.InletSizeHotColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InletStPress() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.InletStPressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InletStPress' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.InletStPressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KwEDH() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.KwEDHColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KwEDH' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.KwEDHColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
