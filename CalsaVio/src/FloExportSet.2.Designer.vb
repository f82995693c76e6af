Partial Public Class FloExportSet
    Inherits Global.System.Data.DataSet
    
    Partial Class FloLineItemDataTable
        Inherits Global.System.Data.TypedTableBase(Of FloLineItemRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddFloLineItemRow( _
                    ByVal SLID As Integer,  _
                    ByVal ConfigNum As String,  _
                    ByVal ConfigVersion As Double,  _
                    ByVal DateAdded As String,  _
                    ByVal Description As String,  _
                    ByVal FamilyCode As String,  _
                    ByVal FloModel As String,  _
                    ByVal ImportFlag As Boolean,  _
                    ByVal LineNumber As Integer,  _
                    ByVal Location As String,  _
                    ByVal ModelCode As String,  _
                    ByVal ModelFamily As String,  _
                    ByVal ProductClass As String,  _
                    ByVal Qty As Integer,  _
                    ByVal SpecQty As Integer,  _
                    ByVal Tag As String,  _
                    ByVal AirFaceVel As String,  _
                    ByVal AmpsEDH As String,  _
                    ByVal ApdWater As String,  _
                    ByVal AssyMinDeltaPs As String,  _
                    ByVal CasingCode As String,  _
                    ByVal CasingHeight As Integer,  _
                    ByVal CasingLength As Integer,  _
                    ByVal CasingSize As String,  _
                    ByVal CasingWidth As Integer,  _
                    ByVal CircWater As String,  _
                    ByVal CoilEAT As String,  _
                    ByVal ConnDiaWater As String,  _
                    ByVal ConnSideWater As String,  _
                    ByVal ControlSide As String,  _
                    ByVal ControlType As String,  _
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
                    ByVal EATHotDuct As String,  _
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
                    ByVal MaxdpSignal As String,  _
                    ByVal MBHWater As String,  _
                    ByVal MCA As String,  _
                    ByVal MinAirflow As Integer,  _
                    ByVal MinAirflowHot As String,  _
                    ByVal MindpSignal As String,  _
                    ByVal MinMix As String,  _
                    ByVal MinOperPs As String,  _
                    ByVal MinOperPt As String,  _
                    ByVal MinOpPressCold As String,  _
                    ByVal MinOpPressHot As String,  _
                    ByVal MOP As String,  _
                    ByVal MotorHP As String,  _
                    ByVal PhaseEDH As String,  _
                    ByVal PrimaryEAT As String,  _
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
                    ByVal ReturnEAT As String,  _
                    ByVal RowsWater As String,  _
                    ByVal SelectedLining As String,  _
                    ByVal SelectedSensor As String,  _
                    ByVal SoundProfile As String,  _
                    ByVal SpaceFanSoundLevels As String,  _
                    ByVal SpacePriSoundLevels As String,  _
                    ByVal SpaceSoundLevels As String,  _
                    ByVal StepsEDH As String,  _
                    ByVal UnitSize As String,  _
                    ByVal VoltsEDH As String,  _
                    ByVal Weight As Integer,  _
                    ByVal WpdWater As String,  _
                    ByVal ActiveLength As String,  _
                    ByVal ADPICool1 As String,  _
                    ByVal ADPICool2 As String,  _
                    ByVal ADPIHeat1 As String,  _
                    ByVal ADPIHeat2 As String,  _
                    ByVal Airflow As String,  _
                    ByVal AirPattern As String,  _
                    ByVal CeilHeight As String,  _
                    ByVal CeilingType As String,  _
                    ByVal CharLength1 As String,  _
                    ByVal CharLength2 As String,  _
                    ByVal CoolingLoad As String,  _
                    ByVal CorePattern As String,  _
                    ByVal CoreVelocity As String,  _
                    ByVal Dba As String,  _
                    ByVal DeflAngleCore As String,  _
                    ByVal DeflAngleLvr As String,  _
                    ByVal DeflType As String,  _
                    ByVal DrumLvrSize As String,  _
                    ByVal DuctVelocity As String,  _
                    ByVal DuctSize As String,  _
                    ByVal ExtraConfigParam As String,  _
                    ByVal FaceArea As String,  _
                    ByVal FacePattern As String,  _
                    ByVal FaceSize As String,  _
                    ByVal FLOConfig As String,  _
                    ByVal HasOBDamper As Boolean,  _
                    ByVal HasPrDeflector As Boolean,  _
                    ByVal HasTRV As Boolean,  _
                    ByVal HeatingLoad As String,  _
                    ByVal Height As String,  _
                    ByVal InletDiameter As String,  _
                    ByVal InstallType As String,  _
                    ByVal LvrSpacing As String,  _
                    ByVal MountHeight As String,  _
                    ByVal NC As String,  _
                    ByVal PlenInletSize As String,  _
                    ByVal Ps_field As String,  _
                    ByVal Pt_field As String,  _
                    ByVal Pv_field As String,  _
                    ByVal RC As String,  _
                    ByVal SlotsDir1 As String,  _
                    ByVal SlotsDir2 As String,  _
                    ByVal SlotNumber As String,  _
                    ByVal SlotWidth As String,  _
                    ByVal Throw1All As String,  _
                    ByVal Throw1H As String,  _
                    ByVal Throw1L As String,  _
                    ByVal Throw1M As String,  _
                    ByVal Throw2All As String,  _
                    ByVal Throw2H As String,  _
                    ByVal Throw2L As String,  _
                    ByVal Throw2M As String,  _
                    ByVal TLRatio1 As String,  _
                    ByVal TLRatio2 As String,  _
                    ByVal UnitApplication As String,  _
                    ByVal Width As String,  _
                    ByVal Capacity As String,  _
                    ByVal FlowDirection As String,  _
                    ByVal ILossAll As String,  _
                    ByVal ILossOB1 As String,  _
                    ByVal ILossOB2 As String,  _
                    ByVal ILossOB3 As String,  _
                    ByVal ILossOB4 As String,  _
                    ByVal ILossOB5 As String,  _
                    ByVal ILossOB6 As String,  _
                    ByVal ILossOB7 As String,  _
                    ByVal ILossOB8 As String,  _
                    ByVal Length1 As String,  _
                    ByVal Length2 As String,  _
                    ByVal SelfNoiseAll As String,  _
                    ByVal SelfNoiseOB1 As String,  _
                    ByVal SelfNoiseOB2 As String,  _
                    ByVal SelfNoiseOB3 As String,  _
                    ByVal SelfNoiseOB4 As String,  _
                    ByVal SelfNoiseOB5 As String,  _
                    ByVal SelfNoiseOB6 As String,  _
                    ByVal SelfNoiseOB7 As String,  _
                    ByVal SelfNoiseOB8 As String,  _
                    ByVal UnitQty As String) As FloLineItemRow
            Dim rowFloLineItemRow As FloLineItemRow = CType(Me.NewRow,FloLineItemRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, SLID, ConfigNum, ConfigVersion, DateAdded, Description, FamilyCode, FloModel, ImportFlag, LineNumber, Location, ModelCode, ModelFamily, ProductClass, Qty, SpecQty, Tag, AirFaceVel, AmpsEDH, ApdWater, AssyMinDeltaPs, CasingCode, CasingHeight, CasingLength, CasingSize, CasingWidth, CircWater, CoilEAT, ConnDiaWater, ConnSideWater, ControlSide, ControlType, DischargeFanLpLevels, DischargeFanLwLevels, DischargeFanNC, DischargeLpLevels, DischargeLwLevels, DischargeNC, DischargePriLpLevels, DischargePriLwLevels, DischargePriNC, DischDuctHeight, DischDuctWidth, DownStPress, EATHotDuct, ECMethod, EwtWater, FaceVelEDH, FanAirflow, FanMotorVolts, FilterType, FLA, FluidTubeVel, FluidTypeWater, GenericOptions, GlycolWater, GpmWater, HeaterType, HotSideDuct, HWCMethod, InletSize, InletSizeCold, InletSizeHot, InletStPress, KwEDH, LAT, LwtWater, MaxAirflow, MaxAirflowHot, MaxdpSignal, MBHWater, MCA, MinAirflow, MinAirflowHot, MindpSignal, MinMix, MinOperPs, MinOperPt, MinOpPressCold, MinOpPressHot, MOP, MotorHP, PhaseEDH, PrimaryEAT, RadiatedFanLpLevels, RadiatedFanLwLevels, RadiatedFanNC, RadiatedLpLevels, RadiatedLwLevels, RadiatedNC, RadiatedPriFanLpLevels, RadiatedPriFanLwLevels, RadiatedPriFanNC, RadiatedPriLpLevels, RadiatedPriLwLevels, RadiatedPriNC, ReheatAirflow, ReturnEAT, RowsWater, SelectedLining, SelectedSensor, SoundProfile, SpaceFanSoundLevels, SpacePriSoundLevels, SpaceSoundLevels, StepsEDH, UnitSize, VoltsEDH, Weight, WpdWater, ActiveLength, ADPICool1, ADPICool2, ADPIHeat1, ADPIHeat2, Airflow, AirPattern, CeilHeight, CeilingType, CharLength1, CharLength2, CoolingLoad, CorePattern, CoreVelocity, Dba, DeflAngleCore, DeflAngleLvr, DeflType, DrumLvrSize, DuctVelocity, DuctSize, ExtraConfigParam, FaceArea, FacePattern, FaceSize, FLOConfig, HasOBDamper, HasPrDeflector, HasTRV, HeatingLoad, Height, InletDiameter, InstallType, LvrSpacing, MountHeight, NC, PlenInletSize, Ps_field, Pt_field, Pv_field, RC, SlotsDir1, SlotsDir2, SlotNumber, SlotWidth, Throw1All, Throw1H, Throw1L, Throw1M, Throw2All, Throw2H, Throw2L, Throw2M, TLRatio1, TLRatio2, UnitApplication, Width, Capacity, FlowDirection, ILossAll, ILossOB1, ILossOB2, ILossOB3, ILossOB4, ILossOB5, ILossOB6, ILossOB7, ILossOB8, Length1, Length2, SelfNoiseAll, SelfNoiseOB1, SelfNoiseOB2, SelfNoiseOB3, SelfNoiseOB4, SelfNoiseOB5, SelfNoiseOB6, SelfNoiseOB7, SelfNoiseOB8, UnitQty}
            rowFloLineItemRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowFloLineItemRow)
            Return rowFloLineItemRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As FloLineItemDataTable = CType(MyBase.Clone,FloLineItemDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New FloLineItemDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnId = MyBase.Columns("Id")
            Me.columnSLID = MyBase.Columns("SLID")
            Me.columnConfigNum = MyBase.Columns("ConfigNum")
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
            Me.columnQty = MyBase.Columns("Qty")
            Me.columnSpecQty = MyBase.Columns("SpecQty")
            Me.columnTag = MyBase.Columns("Tag")
            Me.columnAirFaceVel = MyBase.Columns("AirFaceVel")
            Me.columnAmpsEDH = MyBase.Columns("AmpsEDH")
            Me.columnApdWater = MyBase.Columns("ApdWater")
            Me.columnAssyMinDeltaPs = MyBase.Columns("AssyMinDeltaPs")
            Me.columnCasingCode = MyBase.Columns("CasingCode")
            Me.columnCasingHeight = MyBase.Columns("CasingHeight")
            Me.columnCasingLength = MyBase.Columns("CasingLength")
            Me.columnCasingSize = MyBase.Columns("CasingSize")
            Me.columnCasingWidth = MyBase.Columns("CasingWidth")
            Me.columnCircWater = MyBase.Columns("CircWater")
            Me.columnCoilEAT = MyBase.Columns("CoilEAT")
            Me.columnConnDiaWater = MyBase.Columns("ConnDiaWater")
            Me.columnConnSideWater = MyBase.Columns("ConnSideWater")
            Me.columnControlSide = MyBase.Columns("ControlSide")
            Me.columnControlType = MyBase.Columns("ControlType")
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
            Me.columnEATHotDuct = MyBase.Columns("EATHotDuct")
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
            Me.columnMaxdpSignal = MyBase.Columns("MaxdpSignal")
            Me.columnMBHWater = MyBase.Columns("MBHWater")
            Me.columnMCA = MyBase.Columns("MCA")
            Me.columnMinAirflow = MyBase.Columns("MinAirflow")
            Me.columnMinAirflowHot = MyBase.Columns("MinAirflowHot")
            Me.columnMindpSignal = MyBase.Columns("MindpSignal")
            Me.columnMinMix = MyBase.Columns("MinMix")
            Me.columnMinOperPs = MyBase.Columns("MinOperPs")
            Me.columnMinOperPt = MyBase.Columns("MinOperPt")
            Me.columnMinOpPressCold = MyBase.Columns("MinOpPressCold")
            Me.columnMinOpPressHot = MyBase.Columns("MinOpPressHot")
            Me.columnMOP = MyBase.Columns("MOP")
            Me.columnMotorHP = MyBase.Columns("MotorHP")
            Me.columnPhaseEDH = MyBase.Columns("PhaseEDH")
            Me.columnPrimaryEAT = MyBase.Columns("PrimaryEAT")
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
            Me.columnReturnEAT = MyBase.Columns("ReturnEAT")
            Me.columnRowsWater = MyBase.Columns("RowsWater")
            Me.columnSelectedLining = MyBase.Columns("SelectedLining")
            Me.columnSelectedSensor = MyBase.Columns("SelectedSensor")
            Me.columnSoundProfile = MyBase.Columns("SoundProfile")
            Me.columnSpaceFanSoundLevels = MyBase.Columns("SpaceFanSoundLevels")
            Me.columnSpacePriSoundLevels = MyBase.Columns("SpacePriSoundLevels")
            Me.columnSpaceSoundLevels = MyBase.Columns("SpaceSoundLevels")
            Me.columnStepsEDH = MyBase.Columns("StepsEDH")
            Me.columnUnitSize = MyBase.Columns("UnitSize")
            Me.columnVoltsEDH = MyBase.Columns("VoltsEDH")
            Me.columnWeight = MyBase.Columns("Weight")
            Me.columnWpdWater = MyBase.Columns("WpdWater")
            Me.columnActiveLength = MyBase.Columns("ActiveLength")
            Me.columnADPICool1 = MyBase.Columns("ADPICool1")
            Me.columnADPICool2 = MyBase.Columns("ADPICool2")
            Me.columnADPIHeat1 = MyBase.Columns("ADPIHeat1")
            Me.columnADPIHeat2 = MyBase.Columns("ADPIHeat2")
            Me.columnAirflow = MyBase.Columns("Airflow")
            Me.columnAirPattern = MyBase.Columns("AirPattern")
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
            Me.columnDeflType = MyBase.Columns("DeflType")
            Me.columnDrumLvrSize = MyBase.Columns("DrumLvrSize")
            Me.columnDuctVelocity = MyBase.Columns("DuctVelocity")
            Me.columnDuctSize = MyBase.Columns("DuctSize")
            Me.columnExtraConfigParam = MyBase.Columns("ExtraConfigParam")
            Me.columnFaceArea = MyBase.Columns("FaceArea")
            Me.columnFacePattern = MyBase.Columns("FacePattern")
            Me.columnFaceSize = MyBase.Columns("FaceSize")
            Me.columnFLOConfig = MyBase.Columns("FLOConfig")
            Me.columnHasOBDamper = MyBase.Columns("HasOBDamper")
            Me.columnHasPrDeflector = MyBase.Columns("HasPrDeflector")
            Me.columnHasTRV = MyBase.Columns("HasTRV")
            Me.columnHeatingLoad = MyBase.Columns("HeatingLoad")
            Me.columnHeight = MyBase.Columns("Height")
            Me.columnInletDiameter = MyBase.Columns("InletDiameter")
            Me.columnInstallType = MyBase.Columns("InstallType")
            Me.columnLvrSpacing = MyBase.Columns("LvrSpacing")
            Me.columnMountHeight = MyBase.Columns("MountHeight")
            Me.columnNC = MyBase.Columns("NC")
            Me.columnPlenInletSize = MyBase.Columns("PlenInletSize")
            Me.columnPs_field = MyBase.Columns("Ps_field")
            Me.columnPt_field = MyBase.Columns("Pt_field")
            Me.columnPv_field = MyBase.Columns("Pv_field")
            Me.columnRC = MyBase.Columns("RC")
            Me.columnSlotsDir1 = MyBase.Columns("SlotsDir1")
            Me.columnSlotsDir2 = MyBase.Columns("SlotsDir2")
            Me.columnSlotNumber = MyBase.Columns("SlotNumber")
            Me.columnSlotWidth = MyBase.Columns("SlotWidth")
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
            Me.columnWidth = MyBase.Columns("Width")
            Me.columnCapacity = MyBase.Columns("Capacity")
            Me.columnFlowDirection = MyBase.Columns("FlowDirection")
            Me.columnILossAll = MyBase.Columns("ILossAll")
            Me.columnILossOB1 = MyBase.Columns("ILossOB1")
            Me.columnILossOB2 = MyBase.Columns("ILossOB2")
            Me.columnILossOB3 = MyBase.Columns("ILossOB3")
            Me.columnILossOB4 = MyBase.Columns("ILossOB4")
            Me.columnILossOB5 = MyBase.Columns("ILossOB5")
            Me.columnILossOB6 = MyBase.Columns("ILossOB6")
            Me.columnILossOB7 = MyBase.Columns("ILossOB7")
            Me.columnILossOB8 = MyBase.Columns("ILossOB8")
            Me.columnLength1 = MyBase.Columns("Length1")
            Me.columnLength2 = MyBase.Columns("Length2")
            Me.columnSelfNoiseAll = MyBase.Columns("SelfNoiseAll")
            Me.columnSelfNoiseOB1 = MyBase.Columns("SelfNoiseOB1")
            Me.columnSelfNoiseOB2 = MyBase.Columns("SelfNoiseOB2")
            Me.columnSelfNoiseOB3 = MyBase.Columns("SelfNoiseOB3")
            Me.columnSelfNoiseOB4 = MyBase.Columns("SelfNoiseOB4")
            Me.columnSelfNoiseOB5 = MyBase.Columns("SelfNoiseOB5")
            Me.columnSelfNoiseOB6 = MyBase.Columns("SelfNoiseOB6")
            Me.columnSelfNoiseOB7 = MyBase.Columns("SelfNoiseOB7")
            Me.columnSelfNoiseOB8 = MyBase.Columns("SelfNoiseOB8")
            Me.columnUnitQty = MyBase.Columns("UnitQty")
        End Sub
        
    End Class
    
End Class
