Option Strict Off
Option Explicit On

Partial Public Class dsCalcOutput
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GRDOutputRow
        Inherits Global.System.Data.DataRow
        
        Private tableGRDOutput As GRDOutputDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGRDOutput = CType(Me.Table,GRDOutputDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Airflow() As Double
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.AirflowColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Airflow' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.AirflowColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NeckVelocity() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.NeckVelocityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NeckVelocity' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.NeckVelocityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property CoreVelocity() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.CoreVelocityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoreVelocity' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.CoreVelocityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Pv() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.PvColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Pv' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.PvColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Ps() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.PsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ps' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.PsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Pt() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.PtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Pt' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.PtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw1H() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.Throw1HColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw1H' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.Throw1HColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw1M() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.Throw1MColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw1M' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.Throw1MColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw1L() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.Throw1LColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw1L' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.Throw1LColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw2H() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.Throw2HColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw2H' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.Throw2HColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw2M() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.Throw2MColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw2M' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.Throw2MColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw2L() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.Throw2LColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw2L' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.Throw2LColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw3H() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.Throw3HColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw3H' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.Throw3HColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw3M() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.Throw3MColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw3M' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.Throw3MColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw3L() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.Throw3LColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw3L' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.Throw3LColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw4H() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.Throw4HColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw4H' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.Throw4HColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw4M() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.Throw4MColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw4M' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.Throw4MColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw4L() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.Throw4LColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw4L' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.Throw4LColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NC() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.NCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NC' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.NCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RC() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.RCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RC' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.RCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property dBA() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.dBAColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dBA' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.dBAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OB2() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.OB2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OB2' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.OB2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OB3() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.OB3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OB3' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.OB3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OB4() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.OB4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OB4' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.OB4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OB5() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.OB5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OB5' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.OB5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OB6() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.OB6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OB6' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.OB6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property OB7() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.OB7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OB7' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.OB7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPICool1() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.ADPICool1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPICool1' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.ADPICool1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPICool1Display() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.ADPICool1DisplayColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPICool1Display' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.ADPICool1DisplayColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPIHeat1() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.ADPIHeat1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPIHeat1' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.ADPIHeat1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPIHeat1Display() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.ADPIHeat1DisplayColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPIHeat1Display' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.ADPIHeat1DisplayColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPIHeat2() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.ADPIHeat2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPIHeat2' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.ADPIHeat2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPIHeat2Display() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.ADPIHeat2DisplayColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPIHeat2Display' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.ADPIHeat2DisplayColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPICool2() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.ADPICool2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPICool2' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.ADPICool2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ADPICool2Display() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.ADPICool2DisplayColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ADPICool2Display' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.ADPICool2DisplayColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NCDisplay() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.NCDisplayColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NCDisplay' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.NCDisplayColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PvDisplay() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.PvDisplayColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PvDisplay' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.PvDisplayColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PsDisplay() As String
            Get
                Try 
                    Return CType(Me(Me.tableGRDOutput.PsDisplayColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PsDisplay' in table 'GRDOutput' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGRDOutput.PsDisplayColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
