Option Strict Off
Option Explicit On

Partial Public Class UserDataDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SLMasterScheduleRow
        Inherits Global.System.Data.DataRow
        
        Private tableSLMasterSchedule As SLMasterScheduleDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CeilingType() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.CeilingTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CeilingType' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.CeilingTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CorePattern() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.CorePatternColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CorePattern' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.CorePatternColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CoreVelocity() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.CoreVelocityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoreVelocity' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.CoreVelocityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dba() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.DbaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dba' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.DbaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DeflAngleCore() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.DeflAngleCoreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeflAngleCore' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.DeflAngleCoreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DeflAngleLvr() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.DeflAngleLvrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeflAngleLvr' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.DeflAngleLvrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DuctSize() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.DuctSizeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DuctSize' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.DuctSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DuctVelocity() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.DuctVelocityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DuctVelocity' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.DuctVelocityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FaceSize() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.FaceSizeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FaceSize' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.FaceSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FLOConfig() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.FLOConfigColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FLOConfig' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.FLOConfigColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FlowDirection() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.FlowDirectionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FlowDirection' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.FlowDirectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GenericOptions() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.GenericOptionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GenericOptions' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.GenericOptionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Height() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.HeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Height' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.HeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB1() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.ILossOB1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB1' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.ILossOB1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB2() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.ILossOB2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB2' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.ILossOB2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB3() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.ILossOB3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB3' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.ILossOB3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB4() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.ILossOB4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB4' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.ILossOB4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB5() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.ILossOB5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB5' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.ILossOB5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB6() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.ILossOB6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB6' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.ILossOB6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB7() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.ILossOB7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB7' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.ILossOB7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB8() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.ILossOB8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB8' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.ILossOB8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossAll() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.ILossAllColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossAll' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.ILossAllColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InletDiameter() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.InletDiameterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InletDiameter' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.InletDiameterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Length1() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.Length1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Length1' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.Length1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Length2() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.Length2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Length2' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.Length2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ModelType() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.ModelTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ModelType' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.ModelTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MountHeight() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.MountHeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MountHeight' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.MountHeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PlenInletSize() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.PlenInletSizeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlenInletSize' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.PlenInletSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Ps() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.PsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ps' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.PsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Pt() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.PtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Pt' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.PtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Pv() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.PvColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Pv' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.PvColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SelfNoiseOB1() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.SelfNoiseOB1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SelfNoiseOB1' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.SelfNoiseOB1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SelfNoiseOB2() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.SelfNoiseOB2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SelfNoiseOB2' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.SelfNoiseOB2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SelfNoiseOB3() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.SelfNoiseOB3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SelfNoiseOB3' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.SelfNoiseOB3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SelfNoiseOB4() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.SelfNoiseOB4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SelfNoiseOB4' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.SelfNoiseOB4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SelfNoiseOB5() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.SelfNoiseOB5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SelfNoiseOB5' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.SelfNoiseOB5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SelfNoiseOB6() As String
            Get
                Try 
                    Return CType(Me(Me.tableSLMasterSchedule.SelfNoiseOB6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SelfNoiseOB6' in table 'SLMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSLMasterSchedule.SelfNoiseOB6Column) = value
            End Set
        End Property
        
    End Class
    
End Class
