Option Strict Off
Option Explicit On

Partial Public Class dsCalcOutput
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GRDOutputDataTable
        Inherits Global.System.Data.TypedTableBase(Of GRDOutputRow)
        
        Private columnAirflow As Global.System.Data.DataColumn
        
        Private columnNeckVelocity As Global.System.Data.DataColumn
        
        Private columnCoreVelocity As Global.System.Data.DataColumn
        
        Private columnPv As Global.System.Data.DataColumn
        
        Private columnPs As Global.System.Data.DataColumn
        
        Private columnPt As Global.System.Data.DataColumn
        
        Private columnThrow1H As Global.System.Data.DataColumn
        
        Private columnThrow1M As Global.System.Data.DataColumn
        
        Private columnThrow1L As Global.System.Data.DataColumn
        
        Private columnThrow2H As Global.System.Data.DataColumn
        
        Private columnThrow2M As Global.System.Data.DataColumn
        
        Private columnThrow2L As Global.System.Data.DataColumn
        
        Private columnThrow3H As Global.System.Data.DataColumn
        
        Private columnThrow3M As Global.System.Data.DataColumn
        
        Private columnThrow3L As Global.System.Data.DataColumn
        
        Private columnThrow4H As Global.System.Data.DataColumn
        
        Private columnThrow4M As Global.System.Data.DataColumn
        
        Private columnThrow4L As Global.System.Data.DataColumn
        
        Private columnNC As Global.System.Data.DataColumn
        
        Private columnRC As Global.System.Data.DataColumn
        
        Private columndBA As Global.System.Data.DataColumn
        
        Private columnOB2 As Global.System.Data.DataColumn
        
        Private columnOB3 As Global.System.Data.DataColumn
        
        Private columnOB4 As Global.System.Data.DataColumn
        
        Private columnOB5 As Global.System.Data.DataColumn
        
        Private columnOB6 As Global.System.Data.DataColumn
        
        Private columnOB7 As Global.System.Data.DataColumn
        
        Private columnADPICool1 As Global.System.Data.DataColumn
        
        Private columnADPICool1Display As Global.System.Data.DataColumn
        
        Private columnADPIHeat1 As Global.System.Data.DataColumn
        
        Private columnADPIHeat1Display As Global.System.Data.DataColumn
        
        Private columnADPIHeat2 As Global.System.Data.DataColumn
        
        Private columnADPIHeat2Display As Global.System.Data.DataColumn
        
        Private columnADPICool2 As Global.System.Data.DataColumn
        
        Private columnADPICool2Display As Global.System.Data.DataColumn
        
        Private columnNCDisplay As Global.System.Data.DataColumn
        
        Private columnPvDisplay As Global.System.Data.DataColumn
        
        Private columnPsDisplay As Global.System.Data.DataColumn
        
        Private columnPtDisplay As Global.System.Data.DataColumn
        
        Private columnTLRatio1 As Global.System.Data.DataColumn
        
        Private columnTLRatio2 As Global.System.Data.DataColumn
        
        Private columnThrow1All As Global.System.Data.DataColumn
        
        Private columnThrow2All As Global.System.Data.DataColumn
        
        Private columnThrow3All As Global.System.Data.DataColumn
        
        Private columnThrow4All As Global.System.Data.DataColumn
        
        Private columnID As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ADPICool2DisplayColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnADPICool2Display
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NCDisplayColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNCDisplay
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property PvDisplayColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPvDisplay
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
        Public ReadOnly Property PtDisplayColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPtDisplay
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TLRatio1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTLRatio1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TLRatio2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnTLRatio2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Throw1AllColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThrow1All
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Throw2AllColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThrow2All
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Throw3AllColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThrow3All
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Throw4AllColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThrow4All
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As GRDOutputRow
            Get
                Return CType(Me.Rows(index),GRDOutputRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event GRDOutputRowChanging As GRDOutputRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event GRDOutputRowChanged As GRDOutputRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event GRDOutputRowDeleting As GRDOutputRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event GRDOutputRowDeleted As GRDOutputRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddGRDOutputRow(ByVal row As GRDOutputRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddGRDOutputRow( _
                    ByVal Airflow As Double,  _
                    ByVal NeckVelocity As String,  _
                    ByVal CoreVelocity As String,  _
                    ByVal Pv As String,  _
                    ByVal Ps As String,  _
                    ByVal Pt As String,  _
                    ByVal Throw1H As String,  _
                    ByVal Throw1M As String,  _
                    ByVal Throw1L As String,  _
                    ByVal Throw2H As String,  _
                    ByVal Throw2M As String,  _
                    ByVal Throw2L As String,  _
                    ByVal Throw3H As String,  _
                    ByVal Throw3M As String,  _
                    ByVal Throw3L As String,  _
                    ByVal Throw4H As String,  _
                    ByVal Throw4M As String,  _
                    ByVal Throw4L As String,  _
                    ByVal NC As String,  _
                    ByVal RC As String,  _
                    ByVal dBA As String,  _
                    ByVal OB2 As String,  _
                    ByVal OB3 As String,  _
                    ByVal OB4 As String,  _
                    ByVal OB5 As String,  _
                    ByVal OB6 As String,  _
                    ByVal OB7 As String,  _
                    ByVal ADPICool1 As String,  _
                    ByVal ADPICool1Display As String,  _
                    ByVal ADPIHeat1 As String,  _
                    ByVal ADPIHeat1Display As String,  _
                    ByVal ADPIHeat2 As String,  _
                    ByVal ADPIHeat2Display As String,  _
                    ByVal ADPICool2 As String,  _
                    ByVal ADPICool2Display As String,  _
                    ByVal NCDisplay As String,  _
                    ByVal PvDisplay As String,  _
                    ByVal PsDisplay As String,  _
                    ByVal PtDisplay As String,  _
                    ByVal TLRatio1 As String,  _
                    ByVal TLRatio2 As String,  _
                    ByVal Throw1All As String,  _
                    ByVal Throw2All As String,  _
                    ByVal Throw3All As String,  _
                    ByVal Throw4All As String) As GRDOutputRow
            Dim rowGRDOutputRow As GRDOutputRow = CType(Me.NewRow,GRDOutputRow)
            Dim columnValuesArray() As Object = New Object() {Airflow, NeckVelocity, CoreVelocity, Pv, Ps, Pt, Throw1H, Throw1M, Throw1L, Throw2H, Throw2M, Throw2L, Throw3H, Throw3M, Throw3L, Throw4H, Throw4M, Throw4L, NC, RC, dBA, OB2, OB3, OB4, OB5, OB6, OB7, ADPICool1, ADPICool1Display, ADPIHeat1, ADPIHeat1Display, ADPIHeat2, ADPIHeat2Display, ADPICool2, ADPICool2Display, NCDisplay, PvDisplay, PsDisplay, PtDisplay, TLRatio1, TLRatio2, Throw1All, Throw2All, Throw3All, Throw4All, Nothing}
            rowGRDOutputRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowGRDOutputRow)
            Return rowGRDOutputRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GRDOutputDataTable = CType(MyBase.Clone,GRDOutputDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GRDOutputDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnAirflow = MyBase.Columns("Airflow")
            Me.columnNeckVelocity = MyBase.Columns("NeckVelocity")
            Me.columnCoreVelocity = MyBase.Columns("CoreVelocity")
            Me.columnPv = MyBase.Columns("Pv")
            Me.columnPs = MyBase.Columns("Ps")
            Me.columnPt = MyBase.Columns("Pt")
            Me.columnThrow1H = MyBase.Columns("Throw1H")
            Me.columnThrow1M = MyBase.Columns("Throw1M")
            Me.columnThrow1L = MyBase.Columns("Throw1L")
            Me.columnThrow2H = MyBase.Columns("Throw2H")
            Me.columnThrow2M = MyBase.Columns("Throw2M")
            Me.columnThrow2L = MyBase.Columns("Throw2L")
            Me.columnThrow3H = MyBase.Columns("Throw3H")
            Me.columnThrow3M = MyBase.Columns("Throw3M")
            Me.columnThrow3L = MyBase.Columns("Throw3L")
            Me.columnThrow4H = MyBase.Columns("Throw4H")
            Me.columnThrow4M = MyBase.Columns("Throw4M")
            Me.columnThrow4L = MyBase.Columns("Throw4L")
            Me.columnNC = MyBase.Columns("NC")
            Me.columnRC = MyBase.Columns("RC")
            Me.columndBA = MyBase.Columns("dBA")
            Me.columnOB2 = MyBase.Columns("OB2")
            Me.columnOB3 = MyBase.Columns("OB3")
            Me.columnOB4 = MyBase.Columns("OB4")
            Me.columnOB5 = MyBase.Columns("OB5")
            Me.columnOB6 = MyBase.Columns("OB6")
            Me.columnOB7 = MyBase.Columns("OB7")
            Me.columnADPICool1 = MyBase.Columns("ADPICool1")
            Me.columnADPICool1Display = MyBase.Columns("ADPICool1Display")
            Me.columnADPIHeat1 = MyBase.Columns("ADPIHeat1")
            Me.columnADPIHeat1Display = MyBase.Columns("ADPIHeat1Display")
            Me.columnADPIHeat2 = MyBase.Columns("ADPIHeat2")
            Me.columnADPIHeat2Display = MyBase.Columns("ADPIHeat2Display")
            Me.columnADPICool2 = MyBase.Columns("ADPICool2")
            Me.columnADPICool2Display = MyBase.Columns("ADPICool2Display")
            Me.columnNCDisplay = MyBase.Columns("NCDisplay")
            Me.columnPvDisplay = MyBase.Columns("PvDisplay")
            Me.columnPsDisplay = MyBase.Columns("PsDisplay")
            Me.columnPtDisplay = MyBase.Columns("PtDisplay")
            Me.columnTLRatio1 = MyBase.Columns("TLRatio1")
            Me.columnTLRatio2 = MyBase.Columns("TLRatio2")
            Me.columnThrow1All = MyBase.Columns("Throw1All")
            Me.columnThrow2All = MyBase.Columns("Throw2All")
            Me.columnThrow3All = MyBase.Columns("Throw3All")
            Me.columnThrow4All = MyBase.Columns("Throw4All")
            Me.columnID = MyBase.Columns("ID")
        End Sub
        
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
            Me.columnThrow1H = New Global.System.Data.DataColumn("Throw1H", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow1H)
            Me.columnThrow1M = New Global.System.Data.DataColumn("Throw1M", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow1M)
            Me.columnThrow1L = New Global.System.Data.DataColumn("Throw1L", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow1L)
            Me.columnThrow2H = New Global.System.Data.DataColumn("Throw2H", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow2H)
            Me.columnThrow2M = New Global.System.Data.DataColumn("Throw2M", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow2M)
            Me.columnThrow2L = New Global.System.Data.DataColumn("Throw2L", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow2L)
            Me.columnThrow3H = New Global.System.Data.DataColumn("Throw3H", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow3H)
            Me.columnThrow3M = New Global.System.Data.DataColumn("Throw3M", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow3M)
            Me.columnThrow3L = New Global.System.Data.DataColumn("Throw3L", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow3L)
            Me.columnThrow4H = New Global.System.Data.DataColumn("Throw4H", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow4H)
            Me.columnThrow4M = New Global.System.Data.DataColumn("Throw4M", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow4M)
            Me.columnThrow4L = New Global.System.Data.DataColumn("Throw4L", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow4L)
            Me.columnNC = New Global.System.Data.DataColumn("NC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNC)
            Me.columnRC = New Global.System.Data.DataColumn("RC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRC)
            Me.columndBA = New Global.System.Data.DataColumn("dBA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndBA)
            Me.columnOB2 = New Global.System.Data.DataColumn("OB2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOB2)
            Me.columnOB3 = New Global.System.Data.DataColumn("OB3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOB3)
            Me.columnOB4 = New Global.System.Data.DataColumn("OB4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOB4)
            Me.columnOB5 = New Global.System.Data.DataColumn("OB5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOB5)
            Me.columnOB6 = New Global.System.Data.DataColumn("OB6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOB6)
            Me.columnOB7 = New Global.System.Data.DataColumn("OB7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOB7)
            Me.columnADPICool1 = New Global.System.Data.DataColumn("ADPICool1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADPICool1)
            Me.columnADPICool1Display = New Global.System.Data.DataColumn("ADPICool1Display", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADPICool1Display)
            Me.columnADPIHeat1 = New Global.System.Data.DataColumn("ADPIHeat1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADPIHeat1)
            Me.columnADPIHeat1Display = New Global.System.Data.DataColumn("ADPIHeat1Display", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADPIHeat1Display)
            Me.columnADPIHeat2 = New Global.System.Data.DataColumn("ADPIHeat2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADPIHeat2)
            Me.columnADPIHeat2Display = New Global.System.Data.DataColumn("ADPIHeat2Display", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADPIHeat2Display)
            Me.columnADPICool2 = New Global.System.Data.DataColumn("ADPICool2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADPICool2)
            Me.columnADPICool2Display = New Global.System.Data.DataColumn("ADPICool2Display", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADPICool2Display)
            Me.columnNCDisplay = New Global.System.Data.DataColumn("NCDisplay", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNCDisplay)
            Me.columnPvDisplay = New Global.System.Data.DataColumn("PvDisplay", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPvDisplay)
            Me.columnPsDisplay = New Global.System.Data.DataColumn("PsDisplay", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPsDisplay)
            Me.columnPtDisplay = New Global.System.Data.DataColumn("PtDisplay", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPtDisplay)
            Me.columnTLRatio1 = New Global.System.Data.DataColumn("TLRatio1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTLRatio1)
            Me.columnTLRatio2 = New Global.System.Data.DataColumn("TLRatio2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTLRatio2)
            Me.columnThrow1All = New Global.System.Data.DataColumn("Throw1All", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow1All)
            Me.columnThrow2All = New Global.System.Data.DataColumn("Throw2All", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow2All)
            Me.columnThrow3All = New Global.System.Data.DataColumn("Throw3All", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow3All)
            Me.columnThrow4All = New Global.System.Data.DataColumn("Throw4All", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrow4All)
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, false))
            Me.columnNeckVelocity.MaxLength = 255
            Me.columnCoreVelocity.MaxLength = 255
            Me.columnPv.MaxLength = 255
            Me.columnPs.MaxLength = 255
            Me.columnPt.MaxLength = 255
            Me.columnThrow1H.MaxLength = 255
            Me.columnThrow1M.MaxLength = 255
            Me.columnThrow1L.MaxLength = 255
            Me.columnNC.MaxLength = 255
            Me.columnRC.MaxLength = 255
            Me.columndBA.MaxLength = 255
            Me.columnOB2.MaxLength = 255
            Me.columnOB3.MaxLength = 255
            Me.columnOB4.MaxLength = 255
            Me.columnOB5.MaxLength = 255
            Me.columnOB6.MaxLength = 255
            Me.columnOB7.MaxLength = 255
            Me.columnADPICool1.MaxLength = 255
            Me.columnThrow1All.MaxLength = 255
            Me.columnThrow2All.MaxLength = 255
            Me.columnThrow3All.MaxLength = 255
            Me.columnThrow4All.MaxLength = 255
            Me.columnID.AutoIncrement = true
            Me.columnID.AutoIncrementSeed = 1
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewGRDOutputRow() As GRDOutputRow
            Return CType(Me.NewRow,GRDOutputRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GRDOutputRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GRDOutputRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.GRDOutputRowChangedEvent) Is Nothing) Then
                RaiseEvent GRDOutputRowChanged(Me, New GRDOutputRowChangeEvent(CType(e.Row,GRDOutputRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.GRDOutputRowChangingEvent) Is Nothing) Then
                RaiseEvent GRDOutputRowChanging(Me, New GRDOutputRowChangeEvent(CType(e.Row,GRDOutputRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.GRDOutputRowDeletedEvent) Is Nothing) Then
                RaiseEvent GRDOutputRowDeleted(Me, New GRDOutputRowChangeEvent(CType(e.Row,GRDOutputRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.GRDOutputRowDeletingEvent) Is Nothing) Then
                RaiseEvent GRDOutputRowDeleting(Me, New GRDOutputRowChangeEvent(CType(e.Row,GRDOutputRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveGRDOutputRow(ByVal row As GRDOutputRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
