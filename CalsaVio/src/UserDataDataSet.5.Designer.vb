Partial Public Class UserDataDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GRDMasterScheduleDataTable
        Inherits Global.System.Data.TypedTableBase(Of GRDMasterScheduleRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnDeleteFlag As Global.System.Data.DataColumn
        
        Private columnProjectID As Global.System.Data.DataColumn
        
        Private columnProjectNumber As Global.System.Data.DataColumn
        
        Private columnConfigString As Global.System.Data.DataColumn
        
        Private columnConfigVersion As Global.System.Data.DataColumn
        
        Private columnDateAdded As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnFamilyCode As Global.System.Data.DataColumn
        
        Private columnFloModel As Global.System.Data.DataColumn
        
        Private columnImportFlag As Global.System.Data.DataColumn
        
        Private columnLineNumber As Global.System.Data.DataColumn
        
        Private columnLocation As Global.System.Data.DataColumn
        
        Private columnModelCode As Global.System.Data.DataColumn
        
        Private columnModelFamily As Global.System.Data.DataColumn
        
        Private columnProductClass As Global.System.Data.DataColumn
        
        Private columnQuantity As Global.System.Data.DataColumn
        
        Private columnTag As Global.System.Data.DataColumn
        
        Private columnActiveLength As Global.System.Data.DataColumn
        
        Private columnADPICool1 As Global.System.Data.DataColumn
        
        Private columnADPICool2 As Global.System.Data.DataColumn
        
        Private columnADPIHeat1 As Global.System.Data.DataColumn
        
        Private columnADPIHeat2 As Global.System.Data.DataColumn
        
        Private columnAirflow As Global.System.Data.DataColumn
        
        Private columnAirPattern As Global.System.Data.DataColumn
        
        Private columnAttPlenum As Global.System.Data.DataColumn
        
        Private columnCeilHeight As Global.System.Data.DataColumn
        
        Private columnCeilingType As Global.System.Data.DataColumn
        
        Private columnCharLength1 As Global.System.Data.DataColumn
        
        Private columnCharLength2 As Global.System.Data.DataColumn
        
        Private columnCoolingLoad As Global.System.Data.DataColumn
        
        Private columnCorePattern As Global.System.Data.DataColumn
        
        Private columnCoreVelocity As Global.System.Data.DataColumn
        
        Private columnDba As Global.System.Data.DataColumn
        
        Private columnDeflAngleCore As Global.System.Data.DataColumn
        
        Private columnDeflAngleLvr As Global.System.Data.DataColumn
        
        Private columnDrumLvrSize As Global.System.Data.DataColumn
        
        Private columnDuctSize As Global.System.Data.DataColumn
        
        Private columnDuctVelocity As Global.System.Data.DataColumn
        
        Private columnFaceArea As Global.System.Data.DataColumn
        
        Private columnFacePattern As Global.System.Data.DataColumn
        
        Private columnFaceSize As Global.System.Data.DataColumn
        
        Private columnFLOConfig As Global.System.Data.DataColumn
        
        Private columnGenericOptions As Global.System.Data.DataColumn
        
        Private columnHeatingLoad As Global.System.Data.DataColumn
        
        Private columnHeight As Global.System.Data.DataColumn
        
        Private columnInletDiameter As Global.System.Data.DataColumn
        
        Private columnInstallType As Global.System.Data.DataColumn
        
        Private columnJetType As Global.System.Data.DataColumn
        
        Private columnMeshText As Global.System.Data.DataColumn
        
        Private columnModelType As Global.System.Data.DataColumn
        
        Private columnMountHeight As Global.System.Data.DataColumn
        
        Private columnNC As Global.System.Data.DataColumn
        
        Private columnPlenInletSize As Global.System.Data.DataColumn
        
        Private columnPs As Global.System.Data.DataColumn
        
        Private columnPt As Global.System.Data.DataColumn
        
        Private columnPv As Global.System.Data.DataColumn
        
        Private columnRC As Global.System.Data.DataColumn
        
        Private columnSlotsDir1 As Global.System.Data.DataColumn
        
        Private columnSlotsDir2 As Global.System.Data.DataColumn
        
        Private columnSlotNumber As Global.System.Data.DataColumn
        
        Private columnSlotWidth As Global.System.Data.DataColumn
        
        Private columnTempDiff As Global.System.Data.DataColumn
        
        Private columnThrow1All As Global.System.Data.DataColumn
        
        Private columnThrow1H As Global.System.Data.DataColumn
        
        Private columnThrow1L As Global.System.Data.DataColumn
        
        Private columnThrow1M As Global.System.Data.DataColumn
        
        Private columnThrow2All As Global.System.Data.DataColumn
        
        Private columnThrow2H As Global.System.Data.DataColumn
        
        Private columnThrow2L As Global.System.Data.DataColumn
        
        Private columnThrow2M As Global.System.Data.DataColumn
        
        Private columnTLRatio1 As Global.System.Data.DataColumn
        
        Private columnTLRatio2 As Global.System.Data.DataColumn
        
        Private columnUnitApplication As Global.System.Data.DataColumn
        
        Private columnUnitSize As Global.System.Data.DataColumn
        
        Private columnWidth As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SlotsDir1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSlotsDir1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SlotsDir2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnSlotsDir2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SlotNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSlotNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SlotWidthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSlotWidth
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property TempDiffColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTempDiff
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
        Public ReadOnly Property Throw1HColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThrow1H
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Throw1LColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThrow1L
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Throw1MColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThrow1M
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
        Public ReadOnly Property Throw2HColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThrow2H
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Throw2LColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThrow2L
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property Throw2MColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThrow2M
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
        Public ReadOnly Property UnitApplicationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUnitApplication
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property UnitSizeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUnitSize
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property WidthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWidth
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As GRDMasterScheduleRow
            Get
                Return CType(Me.Rows(index),GRDMasterScheduleRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event GRDMasterScheduleRowChanging As GRDMasterScheduleRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event GRDMasterScheduleRowChanged As GRDMasterScheduleRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event GRDMasterScheduleRowDeleting As GRDMasterScheduleRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event GRDMasterScheduleRowDeleted As GRDMasterScheduleRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddGRDMasterScheduleRow(ByVal row As GRDMasterScheduleRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddGRDMasterScheduleRow(ByVal DeleteFlag As Boolean, ByVal ProjectID As Integer, ByVal ProjectNumber As String, ByVal ConfigString As String, ByVal ConfigVersion As Double, ByVal DateAdded As Date, ByVal Description As String, ByVal FamilyCode As String, ByVal FloModel As String, ByVal ImportFlag As Boolean, ByVal LineNumber As Integer, ByVal Location As String, ByVal ModelCode As String, ByVal ModelFamily As String, ByVal ProductClass As String, ByVal Quantity As Integer, ByVal Tag As String, ByVal ActiveLength As String, ByVal ADPICool1 As String, ByVal ADPICool2 As String, ByVal ADPIHeat1 As String, ByVal ADPIHeat2 As String, ByVal Airflow As String, ByVal AirPattern As String, ByVal AttPlenum As String, ByVal CeilHeight As String, ByVal CeilingType As String, ByVal CharLength1 As String, ByVal CharLength2 As String, ByVal CoolingLoad As String, ByVal CorePattern As String, ByVal CoreVelocity As String, ByVal Dba As String, ByVal DeflAngleCore As String, ByVal DeflAngleLvr As String, ByVal DrumLvrSize As String, ByVal DuctSize As String, ByVal DuctVelocity As String, ByVal FaceArea As String, ByVal FacePattern As String, ByVal FaceSize As String, ByVal FLOConfig As String, ByVal GenericOptions As String, ByVal HeatingLoad As String, ByVal Height As String, ByVal InletDiameter As String, ByVal InstallType As String, ByVal JetType As String, ByVal MeshText As String, ByVal ModelType As String, ByVal MountHeight As String, ByVal NC As String, ByVal PlenInletSize As String, ByVal Ps As String, ByVal Pt As String, ByVal Pv As String, ByVal RC As String, ByVal SlotsDir1 As String, ByVal SlotsDir2 As String, ByVal SlotNumber As String, ByVal SlotWidth As String, ByVal TempDiff As String, ByVal Throw1All As String, ByVal Throw1H As String, ByVal Throw1L As String, ByVal Throw1M As String, ByVal Throw2All As String, ByVal Throw2H As String, ByVal Throw2L As String, ByVal Throw2M As String, ByVal TLRatio1 As String, ByVal TLRatio2 As String, ByVal UnitApplication As String, ByVal UnitSize As String, ByVal Width As String) As GRDMasterScheduleRow
            Dim rowGRDMasterScheduleRow As GRDMasterScheduleRow = CType(Me.NewRow,GRDMasterScheduleRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, DeleteFlag, ProjectID, ProjectNumber, ConfigString, ConfigVersion, DateAdded, Description, FamilyCode, FloModel, ImportFlag, LineNumber, Location, ModelCode, ModelFamily, ProductClass, Quantity, Tag, ActiveLength, ADPICool1, ADPICool2, ADPIHeat1, ADPIHeat2, Airflow, AirPattern, AttPlenum, CeilHeight, CeilingType, CharLength1, CharLength2, CoolingLoad, CorePattern, CoreVelocity, Dba, DeflAngleCore, DeflAngleLvr, DrumLvrSize, DuctSize, DuctVelocity, FaceArea, FacePattern, FaceSize, FLOConfig, GenericOptions, HeatingLoad, Height, InletDiameter, InstallType, JetType, MeshText, ModelType, MountHeight, NC, PlenInletSize, Ps, Pt, Pv, RC, SlotsDir1, SlotsDir2, SlotNumber, SlotWidth, TempDiff, Throw1All, Throw1H, Throw1L, Throw1M, Throw2All, Throw2H, Throw2L, Throw2M, TLRatio1, TLRatio2, UnitApplication, UnitSize, Width}
            rowGRDMasterScheduleRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowGRDMasterScheduleRow)
            Return rowGRDMasterScheduleRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function FindByID(ByVal ID As Integer) As GRDMasterScheduleRow
            Return CType(Me.Rows.Find(New Object() {ID}),GRDMasterScheduleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GRDMasterScheduleDataTable = CType(MyBase.Clone,GRDMasterScheduleDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GRDMasterScheduleDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnDeleteFlag = MyBase.Columns("DeleteFlag")
            Me.columnProjectID = MyBase.Columns("ProjectID")
            Me.columnProjectNumber = MyBase.Columns("ProjectNumber")
            Me.columnConfigString = MyBase.Columns("ConfigString")
            Me.columnConfigVersion = MyBase.Columns("ConfigVersion")
            Me.columnDateAdded = MyBase.Columns("DateAdded")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnFamilyCode = MyBase.Columns("FamilyCode")
            Me.columnFloModel = MyBase.Columns("FloModel")
            Me.columnImportFlag = MyBase.Columns("ImportFlag")
            Me.columnLineNumber = MyBase.Columns("LineNumber")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnModelCode = MyBase.Columns("ModelCode")
            Me.columnModelFamily = MyBase.Columns("ModelFamily")
            Me.columnProductClass = MyBase.Columns("ProductClass")
            Me.columnQuantity = MyBase.Columns("Quantity")
            Me.columnTag = MyBase.Columns("Tag")
            Me.columnActiveLength = MyBase.Columns("ActiveLength")
            Me.columnADPICool1 = MyBase.Columns("ADPICool1")
            Me.columnADPICool2 = MyBase.Columns("ADPICool2")
            Me.columnADPIHeat1 = MyBase.Columns("ADPIHeat1")
            Me.columnADPIHeat2 = MyBase.Columns("ADPIHeat2")
            Me.columnAirflow = MyBase.Columns("Airflow")
            Me.columnAirPattern = MyBase.Columns("AirPattern")
            Me.columnAttPlenum = MyBase.Columns("AttPlenum")
            Me.columnCeilHeight = MyBase.Columns("CeilHeight")
            Me.columnCeilingType = MyBase.Columns("CeilingType")
            Me.columnCharLength1 = MyBase.Columns("CharLength1")
            Me.columnCharLength2 = MyBase.Columns("CharLength2")
            Me.columnCoolingLoad = MyBase.Columns("CoolingLoad")
            Me.columnCorePattern = MyBase.Columns("CorePattern")
            Me.columnCoreVelocity = MyBase.Columns("CoreVelocity")
            Me.columnDba = MyBase.Columns("Dba")
            Me.columnDeflAngleCore = MyBase.Columns("DeflAngleCore")
            Me.columnDeflAngleLvr = MyBase.Columns("DeflAngleLvr")
            Me.columnDrumLvrSize = MyBase.Columns("DrumLvrSize")
            Me.columnDuctSize = MyBase.Columns("DuctSize")
            Me.columnDuctVelocity = MyBase.Columns("DuctVelocity")
            Me.columnFaceArea = MyBase.Columns("FaceArea")
            Me.columnFacePattern = MyBase.Columns("FacePattern")
            Me.columnFaceSize = MyBase.Columns("FaceSize")
            Me.columnFLOConfig = MyBase.Columns("FLOConfig")
            Me.columnGenericOptions = MyBase.Columns("GenericOptions")
            Me.columnHeatingLoad = MyBase.Columns("HeatingLoad")
            Me.columnHeight = MyBase.Columns("Height")
            Me.columnInletDiameter = MyBase.Columns("InletDiameter")
            Me.columnInstallType = MyBase.Columns("InstallType")
            Me.columnJetType = MyBase.Columns("JetType")
            Me.columnMeshText = MyBase.Columns("MeshText")
            Me.columnModelType = MyBase.Columns("ModelType")
            Me.columnMountHeight = MyBase.Columns("MountHeight")
            Me.columnNC = MyBase.Columns("NC")
            Me.columnPlenInletSize = MyBase.Columns("PlenInletSize")
            Me.columnPs = MyBase.Columns("Ps")
            Me.columnPt = MyBase.Columns("Pt")
            Me.columnPv = MyBase.Columns("Pv")
            Me.columnRC = MyBase.Columns("RC")
            Me.columnSlotsDir1 = MyBase.Columns("SlotsDir1")
            Me.columnSlotsDir2 = MyBase.Columns("SlotsDir2")
            Me.columnSlotNumber = MyBase.Columns("SlotNumber")
            Me.columnSlotWidth = MyBase.Columns("SlotWidth")
            Me.columnTempDiff = MyBase.Columns("TempDiff")
            Me.columnThrow1All = MyBase.Columns("Throw1All")
            Me.columnThrow1H = MyBase.Columns("Throw1H")
            Me.columnThrow1L = MyBase.Columns("Throw1L")
            Me.columnThrow1M = MyBase.Columns("Throw1M")
            Me.columnThrow2All = MyBase.Columns("Throw2All")
            Me.columnThrow2H = MyBase.Columns("Throw2H")
            Me.columnThrow2L = MyBase.Columns("Throw2L")
            Me.columnThrow2M = MyBase.Columns("Throw2M")
            Me.columnTLRatio1 = MyBase.Columns("TLRatio1")
            Me.columnTLRatio2 = MyBase.Columns("TLRatio2")
            Me.columnUnitApplication = MyBase.Columns("UnitApplication")
            Me.columnUnitSize = MyBase.Columns("UnitSize")
            Me.columnWidth = MyBase.Columns("Width")
        End Sub
        
    End Class
    
End Class
