Option Strict Off
Option Explicit On

Partial Public Class dsCalcOutput
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SLOutputDataTable
        Inherits Global.System.Data.TypedTableBase(Of SLOutputRow)
        
        Private columnAirflow As Global.System.Data.DataColumn
        
        Private columnNeckVelocity As Global.System.Data.DataColumn
        
        Private columnCoreVelocity As Global.System.Data.DataColumn
        
        Private columnPv As Global.System.Data.DataColumn
        
        Private columnPs As Global.System.Data.DataColumn
        
        Private columnPt As Global.System.Data.DataColumn
        
        Private columnPvDisplay As Global.System.Data.DataColumn
        
        Private columnPsDisplay As Global.System.Data.DataColumn
        
        Private columnPtDisplay As Global.System.Data.DataColumn
        
        Private columnIL_OB1 As Global.System.Data.DataColumn
        
        Private columnIL_OB2 As Global.System.Data.DataColumn
        
        Private columnIL_OB3 As Global.System.Data.DataColumn
        
        Private columnIL_OB4 As Global.System.Data.DataColumn
        
        Private columnIL_OB5 As Global.System.Data.DataColumn
        
        Private columnIL_OB6 As Global.System.Data.DataColumn
        
        Private columnIL_OB7 As Global.System.Data.DataColumn
        
        Private columnIL_OB8 As Global.System.Data.DataColumn
        
        Private columnSelfNoise_OB1 As Global.System.Data.DataColumn
        
        Private columnSelfNoise_OB2 As Global.System.Data.DataColumn
        
        Private columnSelfNoise_OB3 As Global.System.Data.DataColumn
        
        Private columnSelfNoise_OB4 As Global.System.Data.DataColumn
        
        Private columnSelfNoise_OB5 As Global.System.Data.DataColumn
        
        Private columnSelfNoise_OB6 As Global.System.Data.DataColumn
        
        Private columnSelfNoise_OB7 As Global.System.Data.DataColumn
        
        Private columnSelfNoise_OB8 As Global.System.Data.DataColumn
        
        Private columnIL_All As Global.System.Data.DataColumn
        
        Private columnSelfNoise_All As Global.System.Data.DataColumn
        
        Private columnCapacity As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnAirflow = New Global.System.Data.DataColumn("Airflow", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAirflow)
            Me.columnNeckVelocity = New Global.System.Data.DataColumn("NeckVelocity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNeckVelocity)
            Me.columnCoreVelocity = New Global.System.Data.DataColumn("CoreVelocity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCoreVelocity)
            Me.columnPv = New Global.System.Data.DataColumn("Pv", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPv)
            Me.columnPs = New Global.System.Data.DataColumn("Ps", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPs)
            Me.columnPt = New Global.System.Data.DataColumn("Pt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPt)
            Me.columnPvDisplay = New Global.System.Data.DataColumn("PvDisplay", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPvDisplay)
            Me.columnPsDisplay = New Global.System.Data.DataColumn("PsDisplay", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPsDisplay)
            Me.columnPtDisplay = New Global.System.Data.DataColumn("PtDisplay", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPtDisplay)
            Me.columnIL_OB1 = New Global.System.Data.DataColumn("IL_OB1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIL_OB1)
            Me.columnIL_OB2 = New Global.System.Data.DataColumn("IL_OB2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIL_OB2)
            Me.columnIL_OB3 = New Global.System.Data.DataColumn("IL_OB3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIL_OB3)
            Me.columnIL_OB4 = New Global.System.Data.DataColumn("IL_OB4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIL_OB4)
            Me.columnIL_OB5 = New Global.System.Data.DataColumn("IL_OB5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIL_OB5)
            Me.columnIL_OB6 = New Global.System.Data.DataColumn("IL_OB6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIL_OB6)
            Me.columnIL_OB7 = New Global.System.Data.DataColumn("IL_OB7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIL_OB7)
            Me.columnIL_OB8 = New Global.System.Data.DataColumn("IL_OB8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIL_OB8)
            Me.columnSelfNoise_OB1 = New Global.System.Data.DataColumn("SelfNoise_OB1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoise_OB1)
            Me.columnSelfNoise_OB2 = New Global.System.Data.DataColumn("SelfNoise_OB2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoise_OB2)
            Me.columnSelfNoise_OB3 = New Global.System.Data.DataColumn("SelfNoise_OB3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoise_OB3)
            Me.columnSelfNoise_OB4 = New Global.System.Data.DataColumn("SelfNoise_OB4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoise_OB4)
            Me.columnSelfNoise_OB5 = New Global.System.Data.DataColumn("SelfNoise_OB5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoise_OB5)
            Me.columnSelfNoise_OB6 = New Global.System.Data.DataColumn("SelfNoise_OB6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoise_OB6)
            Me.columnSelfNoise_OB7 = New Global.System.Data.DataColumn("SelfNoise_OB7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoise_OB7)
            Me.columnSelfNoise_OB8 = New Global.System.Data.DataColumn("SelfNoise_OB8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoise_OB8)
            Me.columnIL_All = New Global.System.Data.DataColumn("IL_All", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIL_All)
            Me.columnSelfNoise_All = New Global.System.Data.DataColumn("SelfNoise_All", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelfNoise_All)
            Me.columnCapacity = New Global.System.Data.DataColumn("Capacity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCapacity)
            Me.columnNeckVelocity.MaxLength = 255
            Me.columnCoreVelocity.MaxLength = 255
            Me.columnPv.MaxLength = 255
            Me.columnPs.MaxLength = 255
            Me.columnPt.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewSLOutputRow() As SLOutputRow
            Return CType(Me.NewRow,SLOutputRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SLOutputRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SLOutputRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.SLOutputRowChangedEvent) Is Nothing) Then
                RaiseEvent SLOutputRowChanged(Me, New SLOutputRowChangeEvent(CType(e.Row,SLOutputRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.SLOutputRowChangingEvent) Is Nothing) Then
                RaiseEvent SLOutputRowChanging(Me, New SLOutputRowChangeEvent(CType(e.Row,SLOutputRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.SLOutputRowDeletedEvent) Is Nothing) Then
                RaiseEvent SLOutputRowDeleted(Me, New SLOutputRowChangeEvent(CType(e.Row,SLOutputRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.SLOutputRowDeletingEvent) Is Nothing) Then
                RaiseEvent SLOutputRowDeleting(Me, New SLOutputRowChangeEvent(CType(e.Row,SLOutputRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveSLOutputRow(ByVal row As SLOutputRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsCalcOutput = New dsCalcOutput()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "SLOutputDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class MinInsertionLossDataTable
        Inherits Global.System.Data.TypedTableBase(Of MinInsertionLossRow)
        
        Private columnPs As Global.System.Data.DataColumn
        
        Private columnPsDisplay As Global.System.Data.DataColumn
        
        Private columnIL_OB1 As Global.System.Data.DataColumn
        
        Private columnIL_OB2 As Global.System.Data.DataColumn
        
        Private columnIL_OB3 As Global.System.Data.DataColumn
        
        Private columnIL_OB4 As Global.System.Data.DataColumn
        
        Private columnIL_OB5 As Global.System.Data.DataColumn
        
        Private columnIL_OB6 As Global.System.Data.DataColumn
        
        Private columnIL_OB7 As Global.System.Data.DataColumn
        
        Private columnIL_OB8 As Global.System.Data.DataColumn
        
        Private columnCapacity As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "MinInsertionLoss"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property PsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPs
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property PsDisplayColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPsDisplay
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IL_OB1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIL_OB1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IL_OB2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIL_OB2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IL_OB3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIL_OB3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IL_OB4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIL_OB4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IL_OB5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIL_OB5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IL_OB6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIL_OB6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IL_OB7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIL_OB7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IL_OB8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnIL_OB8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CapacityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCapacity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As MinInsertionLossRow
            Get
                Return CType(Me.Rows(index),MinInsertionLossRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event MinInsertionLossRowChanging As MinInsertionLossRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event MinInsertionLossRowChanged As MinInsertionLossRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event MinInsertionLossRowDeleting As MinInsertionLossRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event MinInsertionLossRowDeleted As MinInsertionLossRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddMinInsertionLossRow(ByVal row As MinInsertionLossRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddMinInsertionLossRow(ByVal Ps As String, ByVal PsDisplay As String, ByVal IL_OB1 As String, ByVal IL_OB2 As String, ByVal IL_OB3 As String, ByVal IL_OB4 As String, ByVal IL_OB5 As String, ByVal IL_OB6 As String, ByVal IL_OB7 As String, ByVal IL_OB8 As String, ByVal Capacity As String) As MinInsertionLossRow
            Dim rowMinInsertionLossRow As MinInsertionLossRow = CType(Me.NewRow,MinInsertionLossRow)
            Dim columnValuesArray() As Object = New Object() {Ps, PsDisplay, IL_OB1, IL_OB2, IL_OB3, IL_OB4, IL_OB5, IL_OB6, IL_OB7, IL_OB8, Capacity}
            rowMinInsertionLossRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMinInsertionLossRow)
            Return rowMinInsertionLossRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MinInsertionLossDataTable = CType(MyBase.Clone,MinInsertionLossDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MinInsertionLossDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnPs = MyBase.Columns("Ps")
            Me.columnPsDisplay = MyBase.Columns("PsDisplay")
            Me.columnIL_OB1 = MyBase.Columns("IL_OB1")
            Me.columnIL_OB2 = MyBase.Columns("IL_OB2")
            Me.columnIL_OB3 = MyBase.Columns("IL_OB3")
            Me.columnIL_OB4 = MyBase.Columns("IL_OB4")
            Me.columnIL_OB5 = MyBase.Columns("IL_OB5")
            Me.columnIL_OB6 = MyBase.Columns("IL_OB6")
            Me.columnIL_OB7 = MyBase.Columns("IL_OB7")
            Me.columnIL_OB8 = MyBase.Columns("IL_OB8")
            Me.columnCapacity = MyBase.Columns("Capacity")
        End Sub
        
    End Class
    
End Class
