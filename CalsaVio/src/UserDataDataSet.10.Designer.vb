Option Strict Off
Option Explicit On

Partial Public Class UserDataDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GRDMasterScheduleRow
        Inherits Global.System.Data.DataRow
        
        Private tableGRDMasterSchedule As GRDMasterScheduleDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Location() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.LocationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Location' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.LocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ModelCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.ModelCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ModelCode' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.ModelCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ModelFamily() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.ModelFamilyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ModelFamily' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.ModelFamilyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ProductClass() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.ProductClassColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProductClass' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.ProductClassColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Quantity() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.QuantityColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Quantity' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.QuantityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Tag() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.TagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tag' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.TagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ActiveLength() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.ActiveLengthColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ActiveLength' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.ActiveLengthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPICool1() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.ADPICool1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPICool1' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.ADPICool1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPICool2() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.ADPICool2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPICool2' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.ADPICool2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPIHeat1() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.ADPIHeat1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPIHeat1' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.ADPIHeat1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPIHeat2() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.ADPIHeat2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPIHeat2' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.ADPIHeat2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Airflow() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.AirflowColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Airflow' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.AirflowColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AirPattern() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.AirPatternColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AirPattern' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.AirPatternColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AttPlenum() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.AttPlenumColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AttPlenum' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.AttPlenumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CeilHeight() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.CeilHeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CeilHeight' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.CeilHeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CeilingType() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.CeilingTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CeilingType' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.CeilingTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CharLength1() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.CharLength1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CharLength1' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.CharLength1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CharLength2() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.CharLength2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CharLength2' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.CharLength2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CoolingLoad() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.CoolingLoadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoolingLoad' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.CoolingLoadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CorePattern() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.CorePatternColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CorePattern' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.CorePatternColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CoreVelocity() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.CoreVelocityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoreVelocity' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.CoreVelocityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Dba() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.DbaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dba' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.DbaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DeflAngleCore() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.DeflAngleCoreColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeflAngleCore' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.DeflAngleCoreColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DeflAngleLvr() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.DeflAngleLvrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeflAngleLvr' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.DeflAngleLvrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DrumLvrSize() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.DrumLvrSizeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DrumLvrSize' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.DrumLvrSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DuctSize() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.DuctSizeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DuctSize' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.DuctSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property DuctVelocity() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.DuctVelocityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DuctVelocity' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.DuctVelocityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FaceArea() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.FaceAreaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FaceArea' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.FaceAreaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FacePattern() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.FacePatternColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FacePattern' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.FacePatternColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FaceSize() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.FaceSizeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FaceSize' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.FaceSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FLOConfig() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.FLOConfigColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FLOConfig' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.FLOConfigColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GenericOptions() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.GenericOptionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GenericOptions' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.GenericOptionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property HeatingLoad() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.HeatingLoadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatingLoad' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.HeatingLoadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Height() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.HeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Height' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.HeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InletDiameter() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.InletDiameterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InletDiameter' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.InletDiameterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InstallType() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.InstallTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InstallType' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.InstallTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property JetType() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDMasterSchedule.JetTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JetType' in table 'GRDMasterSchedule' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDMasterSchedule.JetTypeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
