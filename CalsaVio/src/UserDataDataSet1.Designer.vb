Partial Public Class UserDataDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TUMasterScheduleDataTable
        Inherits Global.System.Data.TypedTableBase(Of TUMasterScheduleRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RadiatedPriLwLevelsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRadiatedPriLwLevels
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RadiatedPriNCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRadiatedPriNC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ReheatAirflowColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReheatAirflow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RelHumidityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRelHumidity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ReturnEATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReturnEAT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RowsWaterColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRowsWater
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SelectedLiningColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSelectedLining
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SensorColdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSensorCold
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SensorHotColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSensorHot
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SensorTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSensorTotal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SoundProfileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSoundProfile
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SpaceFanSoundLevelsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpaceFanSoundLevels
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SpacePriSoundLevelsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpacePriSoundLevels
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property SpaceSoundLevelsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpaceSoundLevels
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property StepsEDHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStepsEDH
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
        Public ReadOnly Property VoltsEDHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVoltsEDH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property WeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeight
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property WpdWaterColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWpdWater
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Browsable(False)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As TUMasterScheduleRow
            Get
                Return CType(Me.Rows(index),TUMasterScheduleRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event TUMasterScheduleRowChanging As TUMasterScheduleRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event TUMasterScheduleRowChanged As TUMasterScheduleRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event TUMasterScheduleRowDeleting As TUMasterScheduleRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event TUMasterScheduleRowDeleted As TUMasterScheduleRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddTUMasterScheduleRow(ByVal row As TUMasterScheduleRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddTUMasterScheduleRow( _
                    ByVal DeleteFlag As Boolean,  _
                    ByVal ProjectID As Integer,  _
                    ByVal ProjectNumber As String,  _
                    ByVal ConfigString As String,  _
                    ByVal ConfigVersion As Double,  _
                    ByVal DateAdded As Date,  _
                    ByVal Description As String,  _
                    ByVal FamilyCode As String,  _
                    ByVal FloModel As String,  _
                    ByVal ImportFlag As Boolean,  _
                    ByVal LineNumber As Integer,  _
                    ByVal Location As String,  _
                    ByVal ModelCode As String,  _
                    ByVal ModelFamily As String,  _
                    ByVal ProductClass As String,  _
                    ByVal Quantity As Integer,  _
                    ByVal Tag As String,  _
                    ByVal AirFaceVel As String,  _
                    ByVal AmpsEDH As String,  _
                    ByVal ApdWater As String,  _
                    ByVal AssyMinDeltaPs As String,  _
                    ByVal AssyTotalAmps As String,  _
                    ByVal CasingCode As String,  _
                    ByVal CasingHeight As String,  _
                    ByVal CasingLength As String,  _
                    ByVal CasingSize As String,  _
                    ByVal CasingWidth As String,  _
                    ByVal CCMethod As String,  _
                    ByVal CCapacity As String,  _
                    ByVal CCAirFaceVel As String,  _
                    ByVal CCAPD As String,  _
                    ByVal CCConnDia As String,  _
                    ByVal CCConnSide As String,  _
                    ByVal CCEATWB As String,  _
                    ByVal CCEFT As String,  _
                    ByVal CCFluidTubeVel As String,  _
                    ByVal CCFluidType As String,  _
                    ByVal CCLAT As String,  _
                    ByVal CCLFT As String,  _
                    ByVal CCNbrCircuits As String,  _
                    ByVal CCNbrRows As String,  _
                    ByVal CCPctGlycol As String,  _
                    ByVal CCWaterflow As String,  _
                    ByVal CCWPD As String,  _
                    ByVal CircWater As String,  _
                    ByVal CoilEAT As String,  _
                    ByVal ConnDiaWater As String,  _
                    ByVal ConnSideWater As String,  _
                    ByVal ControlSide As String,  _
                    ByVal ControlType As String,  _
                    ByVal Dewpoint As String,  _
                    ByVal DischargeFanLpLevels As String,  _
                    ByVal DischargeFanLwLevels As String,  _
                    ByVal DischargeFanNC As String,  _
                    ByVal DischargeLpLevels As String,  _
                    ByVal DischargeLwLevels As String,  _
                    ByVal DischargeNC As String,  _
                    ByVal DischargePriLpLevels As String,  _
                    ByVal DischargePriLwLevels As String,  _
                    ByVal DischargePriNC As String,  _
                    ByVal DischDuctHeight As String,  _
                    ByVal DischDuctWidth As String,  _
                    ByVal DownStPress As String,  _
                    ByVal ECMethod As String,  _
                    ByVal EwtWater As String,  _
                    ByVal FaceVelEDH As String,  _
                    ByVal FanAirflow As String,  _
                    ByVal FanMotorVolts As String,  _
                    ByVal FilterType As String,  _
                    ByVal FLA As String,  _
                    ByVal FluidTubeVel As String,  _
                    ByVal FluidTypeWater As String,  _
                    ByVal GenericOptions As String,  _
                    ByVal GlycolWater As String,  _
                    ByVal GpmWater As String,  _
                    ByVal HeaterType As String,  _
                    ByVal HotSideDuct As String,  _
                    ByVal HWCMethod As String,  _
                    ByVal InletSize As String,  _
                    ByVal InletSizeCold As String,  _
                    ByVal InletSizeHot As String,  _
                    ByVal InletStPress As String,  _
                    ByVal KwEDH As String,  _
                    ByVal LAT As String,  _
                    ByVal LwtWater As String,  _
                    ByVal MaxAirflow As Integer,  _
                    ByVal MaxAirflowHot As String,  _
                    ByVal MaxdpSignalCold As String,  _
                    ByVal MaxdpSignalHot As String,  _
                    ByVal MaxdpSignalTot As String,  _
                    ByVal MBHWater As String,  _
                    ByVal MCA As String,  _
                    ByVal MinAirflow As Integer,  _
                    ByVal MinAirflowHot As String,  _
                    ByVal MindpSignalCold As String,  _
                    ByVal MindpSignalHot As String,  _
                    ByVal MindpSignalTot As String,  _
                    ByVal MinMix As String,  _
                    ByVal MinOperPs As String,  _
                    ByVal MinOperPt As String,  _
                    ByVal MinOpPressCold As String,  _
                    ByVal MinOpPressHot As String,  _
                    ByVal MOP As String,  _
                    ByVal MotorHP As String,  _
                    ByVal PhaseEDH As String,  _
                    ByVal PrimaryEAT As String,  _
                    ByVal PrimaryEATHot As String,  _
                    ByVal RadiatedFanLpLevels As String,  _
                    ByVal RadiatedFanLwLevels As String,  _
                    ByVal RadiatedFanNC As String,  _
                    ByVal RadiatedLpLevels As String,  _
                    ByVal RadiatedLwLevels As String,  _
                    ByVal RadiatedNC As String,  _
                    ByVal RadiatedPriFanLpLevels As String,  _
                    ByVal RadiatedPriFanLwLevels As String,  _
                    ByVal RadiatedPriFanNC As String,  _
                    ByVal RadiatedPriLpLevels As String,  _
                    ByVal RadiatedPriLwLevels As String,  _
                    ByVal RadiatedPriNC As String,  _
                    ByVal ReheatAirflow As String,  _
                    ByVal RelHumidity As String,  _
                    ByVal ReturnEAT As String,  _
                    ByVal RowsWater As String,  _
                    ByVal SelectedLining As String,  _
                    ByVal SensorCold As String,  _
                    ByVal SensorHot As String,  _
                    ByVal SensorTotal As String,  _
                    ByVal SoundProfile As String,  _
                    ByVal SpaceFanSoundLevels As String,  _
                    ByVal SpacePriSoundLevels As String,  _
                    ByVal SpaceSoundLevels As String,  _
                    ByVal StepsEDH As String,  _
                    ByVal UnitSize As String,  _
                    ByVal VoltsEDH As String,  _
                    ByVal Weight As Integer,  _
                    ByVal WpdWater As String) As TUMasterScheduleRow
            Dim rowTUMasterScheduleRow As TUMasterScheduleRow = CType(Me.NewRow,TUMasterScheduleRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, DeleteFlag, ProjectID, ProjectNumber, ConfigString, ConfigVersion, DateAdded, Description, FamilyCode, FloModel, ImportFlag, LineNumber, Location, ModelCode, ModelFamily, ProductClass, Quantity, Tag, AirFaceVel, AmpsEDH, ApdWater, AssyMinDeltaPs, AssyTotalAmps, CasingCode, CasingHeight, CasingLength, CasingSize, CasingWidth, CCMethod, CCapacity, CCAirFaceVel, CCAPD, CCConnDia, CCConnSide, CCEATWB, CCEFT, CCFluidTubeVel, CCFluidType, CCLAT, CCLFT, CCNbrCircuits, CCNbrRows, CCPctGlycol, CCWaterflow, CCWPD, CircWater, CoilEAT, ConnDiaWater, ConnSideWater, ControlSide, ControlType, Dewpoint, DischargeFanLpLevels, DischargeFanLwLevels, DischargeFanNC, DischargeLpLevels, DischargeLwLevels, DischargeNC, DischargePriLpLevels, DischargePriLwLevels, DischargePriNC, DischDuctHeight, DischDuctWidth, DownStPress, ECMethod, EwtWater, FaceVelEDH, FanAirflow, FanMotorVolts, FilterType, FLA, FluidTubeVel, FluidTypeWater, GenericOptions, GlycolWater, GpmWater, HeaterType, HotSideDuct, HWCMethod, InletSize, InletSizeCold, InletSizeHot, InletStPress, KwEDH, LAT, LwtWater, MaxAirflow, MaxAirflowHot, MaxdpSignalCold, MaxdpSignalHot, MaxdpSignalTot, MBHWater, MCA, MinAirflow, MinAirflowHot, MindpSignalCold, MindpSignalHot, MindpSignalTot, MinMix, MinOperPs, MinOperPt, MinOpPressCold, MinOpPressHot, MOP, MotorHP, PhaseEDH, PrimaryEAT, PrimaryEATHot, RadiatedFanLpLevels, RadiatedFanLwLevels, RadiatedFanNC, RadiatedLpLevels, RadiatedLwLevels, RadiatedNC, RadiatedPriFanLpLevels, RadiatedPriFanLwLevels, RadiatedPriFanNC, RadiatedPriLpLevels, RadiatedPriLwLevels, RadiatedPriNC, ReheatAirflow, RelHumidity, ReturnEAT, RowsWater, SelectedLining, SensorCold, SensorHot, SensorTotal, SoundProfile, SpaceFanSoundLevels, SpacePriSoundLevels, SpaceSoundLevels, StepsEDH, UnitSize, VoltsEDH, Weight, WpdWater}
            rowTUMasterScheduleRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowTUMasterScheduleRow)
            Return rowTUMasterScheduleRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function FindByID(ByVal ID As Integer) As TUMasterScheduleRow
            Return CType(Me.Rows.Find(New Object() {ID}),TUMasterScheduleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TUMasterScheduleDataTable = CType(MyBase.Clone,TUMasterScheduleDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TUMasterScheduleDataTable()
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
            Me.columnAirFaceVel = MyBase.Columns("AirFaceVel")
            Me.columnAmpsEDH = MyBase.Columns("AmpsEDH")
            Me.columnApdWater = MyBase.Columns("ApdWater")
            Me.columnAssyMinDeltaPs = MyBase.Columns("AssyMinDeltaPs")
            Me.columnAssyTotalAmps = MyBase.Columns("AssyTotalAmps")
            Me.columnCasingCode = MyBase.Columns("CasingCode")
            Me.columnCasingHeight = MyBase.Columns("CasingHeight")
            Me.columnCasingLength = MyBase.Columns("CasingLength")
            Me.columnCasingSize = MyBase.Columns("CasingSize")
            Me.columnCasingWidth = MyBase.Columns("CasingWidth")
            Me.columnCCMethod = MyBase.Columns("CCMethod")
            Me.columnCCapacity = MyBase.Columns("CCapacity")
            Me.columnCCAirFaceVel = MyBase.Columns("CCAirFaceVel")
            Me.columnCCAPD = MyBase.Columns("CCAPD")
            Me.columnCCConnDia = MyBase.Columns("CCConnDia")
            Me.columnCCConnSide = MyBase.Columns("CCConnSide")
            Me.columnCCEATWB = MyBase.Columns("CCEATWB")
            Me.columnCCEFT = MyBase.Columns("CCEFT")
            Me.columnCCFluidTubeVel = MyBase.Columns("CCFluidTubeVel")
            Me.columnCCFluidType = MyBase.Columns("CCFluidType")
            Me.columnCCLAT = MyBase.Columns("CCLAT")
            Me.columnCCLFT = MyBase.Columns("CCLFT")
            Me.columnCCNbrCircuits = MyBase.Columns("CCNbrCircuits")
            Me.columnCCNbrRows = MyBase.Columns("CCNbrRows")
            Me.columnCCPctGlycol = MyBase.Columns("CCPctGlycol")
            Me.columnCCWaterflow = MyBase.Columns("CCWaterflow")
            Me.columnCCWPD = MyBase.Columns("CCWPD")
            Me.columnCircWater = MyBase.Columns("CircWater")
            Me.columnCoilEAT = MyBase.Columns("CoilEAT")
            Me.columnConnDiaWater = MyBase.Columns("ConnDiaWater")
            Me.columnConnSideWater = MyBase.Columns("ConnSideWater")
            Me.columnControlSide = MyBase.Columns("ControlSide")
            Me.columnControlType = MyBase.Columns("ControlType")
            Me.columnDewpoint = MyBase.Columns("Dewpoint")
            Me.columnDischargeFanLpLevels = MyBase.Columns("DischargeFanLpLevels")
            Me.columnDischargeFanLwLevels = MyBase.Columns("DischargeFanLwLevels")
            Me.columnDischargeFanNC = MyBase.Columns("DischargeFanNC")
            Me.columnDischargeLpLevels = MyBase.Columns("DischargeLpLevels")
            Me.columnDischargeLwLevels = MyBase.Columns("DischargeLwLevels")
            Me.columnDischargeNC = MyBase.Columns("DischargeNC")
            Me.columnDischargePriLpLevels = MyBase.Columns("DischargePriLpLevels")
            Me.columnDischargePriLwLevels = MyBase.Columns("DischargePriLwLevels")
            Me.columnDischargePriNC = MyBase.Columns("DischargePriNC")
            Me.columnDischDuctHeight = MyBase.Columns("DischDuctHeight")
            Me.columnDischDuctWidth = MyBase.Columns("DischDuctWidth")
            Me.columnDownStPress = MyBase.Columns("DownStPress")
            Me.columnECMethod = MyBase.Columns("ECMethod")
            Me.columnEwtWater = MyBase.Columns("EwtWater")
            Me.columnFaceVelEDH = MyBase.Columns("FaceVelEDH")
            Me.columnFanAirflow = MyBase.Columns("FanAirflow")
            Me.columnFanMotorVolts = MyBase.Columns("FanMotorVolts")
            Me.columnFilterType = MyBase.Columns("FilterType")
            Me.columnFLA = MyBase.Columns("FLA")
            Me.columnFluidTubeVel = MyBase.Columns("FluidTubeVel")
            Me.columnFluidTypeWater = MyBase.Columns("FluidTypeWater")
            Me.columnGenericOptions = MyBase.Columns("GenericOptions")
            Me.columnGlycolWater = MyBase.Columns("GlycolWater")
            Me.columnGpmWater = MyBase.Columns("GpmWater")
            Me.columnHeaterType = MyBase.Columns("HeaterType")
            Me.columnHotSideDuct = MyBase.Columns("HotSideDuct")
            Me.columnHWCMethod = MyBase.Columns("HWCMethod")
            Me.columnInletSize = MyBase.Columns("InletSize")
            Me.columnInletSizeCold = MyBase.Columns("InletSizeCold")
            Me.columnInletSizeHot = MyBase.Columns("InletSizeHot")
            Me.columnInletStPress = MyBase.Columns("InletStPress")
            Me.columnKwEDH = MyBase.Columns("KwEDH")
            Me.columnLAT = MyBase.Columns("LAT")
            Me.columnLwtWater = MyBase.Columns("LwtWater")
            Me.columnMaxAirflow = MyBase.Columns("MaxAirflow")
            Me.columnMaxAirflowHot = MyBase.Columns("MaxAirflowHot")
            Me.columnMaxdpSignalCold = MyBase.Columns("MaxdpSignalCold")
            Me.columnMaxdpSignalHot = MyBase.Columns("MaxdpSignalHot")
            Me.columnMaxdpSignalTot = MyBase.Columns("MaxdpSignalTot")
            Me.columnMBHWater = MyBase.Columns("MBHWater")
            Me.columnMCA = MyBase.Columns("MCA")
            Me.columnMinAirflow = MyBase.Columns("MinAirflow")
            Me.columnMinAirflowHot = MyBase.Columns("MinAirflowHot")
            Me.columnMindpSignalCold = MyBase.Columns("MindpSignalCold")
            Me.columnMindpSignalHot = MyBase.Columns("MindpSignalHot")
            Me.columnMindpSignalTot = MyBase.Columns("MindpSignalTot")
            Me.columnMinMix = MyBase.Columns("MinMix")
            Me.columnMinOperPs = MyBase.Columns("MinOperPs")
            Me.columnMinOperPt = MyBase.Columns("MinOperPt")
            Me.columnMinOpPressCold = MyBase.Columns("MinOpPressCold")
            Me.columnMinOpPressHot = MyBase.Columns("MinOpPressHot")
            Me.columnMOP = MyBase.Columns("MOP")
            Me.columnMotorHP = MyBase.Columns("MotorHP")
            Me.columnPhaseEDH = MyBase.Columns("PhaseEDH")
            Me.columnPrimaryEAT = MyBase.Columns("PrimaryEAT")
            Me.columnPrimaryEATHot = MyBase.Columns("PrimaryEATHot")
            Me.columnRadiatedFanLpLevels = MyBase.Columns("RadiatedFanLpLevels")
            Me.columnRadiatedFanLwLevels = MyBase.Columns("RadiatedFanLwLevels")
            Me.columnRadiatedFanNC = MyBase.Columns("RadiatedFanNC")
            Me.columnRadiatedLpLevels = MyBase.Columns("RadiatedLpLevels")
            Me.columnRadiatedLwLevels = MyBase.Columns("RadiatedLwLevels")
            Me.columnRadiatedNC = MyBase.Columns("RadiatedNC")
            Me.columnRadiatedPriFanLpLevels = MyBase.Columns("RadiatedPriFanLpLevels")
            Me.columnRadiatedPriFanLwLevels = MyBase.Columns("RadiatedPriFanLwLevels")
            Me.columnRadiatedPriFanNC = MyBase.Columns("RadiatedPriFanNC")
            Me.columnRadiatedPriLpLevels = MyBase.Columns("RadiatedPriLpLevels")
            Me.columnRadiatedPriLwLevels = MyBase.Columns("RadiatedPriLwLevels")
            Me.columnRadiatedPriNC = MyBase.Columns("RadiatedPriNC")
            Me.columnReheatAirflow = MyBase.Columns("ReheatAirflow")
            Me.columnRelHumidity = MyBase.Columns("RelHumidity")
            Me.columnReturnEAT = MyBase.Columns("ReturnEAT")
            Me.columnRowsWater = MyBase.Columns("RowsWater")
            Me.columnSelectedLining = MyBase.Columns("SelectedLining")
            Me.columnSensorCold = MyBase.Columns("SensorCold")
            Me.columnSensorHot = MyBase.Columns("SensorHot")
            Me.columnSensorTotal = MyBase.Columns("SensorTotal")
            Me.columnSoundProfile = MyBase.Columns("SoundProfile")
            Me.columnSpaceFanSoundLevels = MyBase.Columns("SpaceFanSoundLevels")
            Me.columnSpacePriSoundLevels = MyBase.Columns("SpacePriSoundLevels")
            Me.columnSpaceSoundLevels = MyBase.Columns("SpaceSoundLevels")
            Me.columnStepsEDH = MyBase.Columns("StepsEDH")
            Me.columnUnitSize = MyBase.Columns("UnitSize")
            Me.columnVoltsEDH = MyBase.Columns("VoltsEDH")
            Me.columnWeight = MyBase.Columns("Weight")
            Me.columnWpdWater = MyBase.Columns("WpdWater")
        End Sub
        
    End Class
    
End Class
