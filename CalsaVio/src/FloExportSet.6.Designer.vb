Option Strict Off
Option Explicit On

Partial Public Class FloExportSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class FloLineItemRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SpaceFanSoundLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.SpaceFanSoundLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SpaceFanSoundLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.SpaceFanSoundLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SpacePriSoundLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.SpacePriSoundLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SpacePriSoundLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.SpacePriSoundLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SpaceSoundLevels() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.SpaceSoundLevelsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SpaceSoundLevels' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.SpaceSoundLevelsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property StepsEDH() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.StepsEDHColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StepsEDH' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.StepsEDHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UnitSize() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.UnitSizeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UnitSize' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.UnitSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VoltsEDH() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.VoltsEDHColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VoltsEDH' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.VoltsEDHColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Weight() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.WeightColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Weight' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.WeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WpdWater() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.WpdWaterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WpdWater' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.WpdWaterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ActiveLength() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ActiveLengthColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ActiveLength' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ActiveLengthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPICool1() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ADPICool1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPICool1' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ADPICool1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPICool2() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ADPICool2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPICool2' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ADPICool2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPIHeat1() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ADPIHeat1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPIHeat1' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ADPIHeat1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPIHeat2() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ADPIHeat2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPIHeat2' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ADPIHeat2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Airflow() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.AirflowColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Airflow' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.AirflowColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AirPattern() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.AirPatternColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AirPattern' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.AirPatternColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CeilHeight() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.CeilHeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CeilHeight' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.CeilHeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CeilingType() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.CeilingTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CeilingType' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.CeilingTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CharLength1() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.CharLength1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CharLength1' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.CharLength1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CharLength2() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.CharLength2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CharLength2' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.CharLength2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CoolingLoad() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.CoolingLoadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolingLoad' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.CoolingLoadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CorePattern() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.CorePatternColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CorePattern' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.CorePatternColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CoreVelocity() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.CoreVelocityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoreVelocity' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.CoreVelocityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dba() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DbaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dba' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DbaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DeflAngleCore() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DeflAngleCoreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeflAngleCore' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DeflAngleCoreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DeflAngleLvr() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DeflAngleLvrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeflAngleLvr' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DeflAngleLvrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DeflType() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DeflTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeflType' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DeflTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DrumLvrSize() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DrumLvrSizeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DrumLvrSize' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DrumLvrSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DuctVelocity() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DuctVelocityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DuctVelocity' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DuctVelocityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DuctSize() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.DuctSizeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DuctSize' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.DuctSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ExtraConfigParam() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ExtraConfigParamColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExtraConfigParam' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ExtraConfigParamColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FaceArea() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.FaceAreaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FaceArea' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.FaceAreaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FacePattern() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.FacePatternColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FacePattern' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.FacePatternColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FaceSize() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.FaceSizeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FaceSize' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.FaceSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FLOConfig() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.FLOConfigColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FLOConfig' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.FLOConfigColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HasOBDamper() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.HasOBDamperColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasOBDamper' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.HasOBDamperColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HasPrDeflector() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.HasPrDeflectorColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasPrDeflector' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.HasPrDeflectorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HasTRV() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.HasTRVColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasTRV' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.HasTRVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HeatingLoad() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.HeatingLoadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatingLoad' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.HeatingLoadColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
