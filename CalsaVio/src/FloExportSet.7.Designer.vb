Option Strict Off
Option Explicit On

Partial Public Class FloExportSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class FloLineItemRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Height() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.HeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Height' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.HeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InletDiameter() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.InletDiameterColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InletDiameter' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.InletDiameterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property InstallType() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.InstallTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InstallType' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.InstallTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LvrSpacing() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.LvrSpacingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LvrSpacing' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.LvrSpacingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MountHeight() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.MountHeightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MountHeight' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.MountHeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NC() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.NCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NC' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.NCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property PlenInletSize() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.PlenInletSizeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlenInletSize' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.PlenInletSizeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Ps_field() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.Ps_fieldColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ps_field' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.Ps_fieldColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Pt_field() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.Pt_fieldColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Pt_field' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.Pt_fieldColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Pv_field() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.Pv_fieldColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Pv_field' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.Pv_fieldColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RC() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.RCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RC' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.RCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SlotsDir1() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.SlotsDir1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SlotsDir1' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.SlotsDir1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SlotsDir2() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.SlotsDir2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SlotsDir2' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.SlotsDir2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SlotNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.SlotNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SlotNumber' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.SlotNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property SlotWidth() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.SlotWidthColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SlotWidth' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.SlotWidthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw1All() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.Throw1AllColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw1All' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.Throw1AllColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw1H() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.Throw1HColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw1H' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.Throw1HColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw1L() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.Throw1LColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw1L' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.Throw1LColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw1M() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.Throw1MColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw1M' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.Throw1MColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw2All() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.Throw2AllColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw2All' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.Throw2AllColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw2H() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.Throw2HColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw2H' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.Throw2HColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw2L() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.Throw2LColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw2L' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.Throw2LColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Throw2M() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.Throw2MColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Throw2M' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.Throw2MColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TLRatio1() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.TLRatio1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TLRatio1' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.TLRatio1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TLRatio2() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.TLRatio2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TLRatio2' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.TLRatio2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property UnitApplication() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.UnitApplicationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UnitApplication' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.UnitApplicationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Width() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.WidthColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Width' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.WidthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Capacity() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.CapacityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Capacity' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.CapacityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property FlowDirection() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.FlowDirectionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FlowDirection' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.FlowDirectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossAll() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ILossAllColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossAll' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ILossAllColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB1() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ILossOB1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB1' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ILossOB1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB2() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ILossOB2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB2' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ILossOB2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB3() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ILossOB3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB3' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ILossOB3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB4() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ILossOB4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB4' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ILossOB4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB5() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ILossOB5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB5' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ILossOB5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB6() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ILossOB6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB6' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ILossOB6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB7() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ILossOB7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB7' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ILossOB7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ILossOB8() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.ILossOB8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ILossOB8' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.ILossOB8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Length1() As String
            Get
                Try 
                    Return CType(Me(Me.tableFloLineItem.Length1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Length1' in table 'FloLineItem' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFloLineItem.Length1Column) = value
            End Set
        End Property
        
    End Class
    
End Class
