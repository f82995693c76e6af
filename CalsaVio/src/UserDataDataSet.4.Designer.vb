Option Strict Off
Option Explicit On

Partial Public Class UserDataDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TUMasterScheduleDataTable
        Inherits Global.System.Data.TypedTableBase(Of TUMasterScheduleRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnDeleteFlag = New Global.System.Data.DataColumn("DeleteFlag", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeleteFlag)
            Me.columnProjectID = New Global.System.Data.DataColumn("ProjectID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectID)
            Me.columnProjectNumber = New Global.System.Data.DataColumn("ProjectNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectNumber)
            Me.columnConfigString = New Global.System.Data.DataColumn("ConfigString", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConfigString)
            Me.columnConfigVersion = New Global.System.Data.DataColumn("ConfigVersion", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConfigVersion)
            Me.columnDateAdded = New Global.System.Data.DataColumn("DateAdded", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDateAdded)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnFamilyCode = New Global.System.Data.DataColumn("FamilyCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFamilyCode)
            Me.columnFloModel = New Global.System.Data.DataColumn("FloModel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFloModel)
            Me.columnImportFlag = New Global.System.Data.DataColumn("ImportFlag", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImportFlag)
            Me.columnLineNumber = New Global.System.Data.DataColumn("LineNumber", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLineNumber)
            Me.columnLocation = New Global.System.Data.DataColumn("Location", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocation)
            Me.columnModelCode = New Global.System.Data.DataColumn("ModelCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModelCode)
            Me.columnModelFamily = New Global.System.Data.DataColumn("ModelFamily", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModelFamily)
            Me.columnProductClass = New Global.System.Data.DataColumn("ProductClass", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProductClass)
            Me.columnQuantity = New Global.System.Data.DataColumn("Quantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQuantity)
            Me.columnTag = New Global.System.Data.DataColumn("Tag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTag)
            Me.columnAirFaceVel = New Global.System.Data.DataColumn("AirFaceVel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAirFaceVel)
            Me.columnAmpsEDH = New Global.System.Data.DataColumn("AmpsEDH", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmpsEDH)
            Me.columnApdWater = New Global.System.Data.DataColumn("ApdWater", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnApdWater)
            Me.columnAssyMinDeltaPs = New Global.System.Data.DataColumn("AssyMinDeltaPs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAssyMinDeltaPs)
            Me.columnAssyTotalAmps = New Global.System.Data.DataColumn("AssyTotalAmps", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAssyTotalAmps)
            Me.columnCasingCode = New Global.System.Data.DataColumn("CasingCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCasingCode)
            Me.columnCasingHeight = New Global.System.Data.DataColumn("CasingHeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCasingHeight)
            Me.columnCasingLength = New Global.System.Data.DataColumn("CasingLength", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCasingLength)
            Me.columnCasingSize = New Global.System.Data.DataColumn("CasingSize", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCasingSize)
            Me.columnCasingWidth = New Global.System.Data.DataColumn("CasingWidth", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCasingWidth)
            Me.columnCCMethod = New Global.System.Data.DataColumn("CCMethod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCMethod)
            Me.columnCCapacity = New Global.System.Data.DataColumn("CCapacity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCapacity)
            Me.columnCCAirFaceVel = New Global.System.Data.DataColumn("CCAirFaceVel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCAirFaceVel)
            Me.columnCCAPD = New Global.System.Data.DataColumn("CCAPD", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCAPD)
            Me.columnCCConnDia = New Global.System.Data.DataColumn("CCConnDia", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCConnDia)
            Me.columnCCConnSide = New Global.System.Data.DataColumn("CCConnSide", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCConnSide)
            Me.columnCCEATWB = New Global.System.Data.DataColumn("CCEATWB", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCEATWB)
            Me.columnCCEFT = New Global.System.Data.DataColumn("CCEFT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCEFT)
            Me.columnCCFluidTubeVel = New Global.System.Data.DataColumn("CCFluidTubeVel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCFluidTubeVel)
            Me.columnCCFluidType = New Global.System.Data.DataColumn("CCFluidType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCFluidType)
            Me.columnCCLAT = New Global.System.Data.DataColumn("CCLAT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCLAT)
            Me.columnCCLFT = New Global.System.Data.DataColumn("CCLFT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCLFT)
            Me.columnCCNbrCircuits = New Global.System.Data.DataColumn("CCNbrCircuits", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCNbrCircuits)
            Me.columnCCNbrRows = New Global.System.Data.DataColumn("CCNbrRows", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCNbrRows)
            Me.columnCCPctGlycol = New Global.System.Data.DataColumn("CCPctGlycol", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCPctGlycol)
            Me.columnCCWaterflow = New Global.System.Data.DataColumn("CCWaterflow", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCWaterflow)
            Me.columnCCWPD = New Global.System.Data.DataColumn("CCWPD", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCWPD)
            Me.columnCircWater = New Global.System.Data.DataColumn("CircWater", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCircWater)
            Me.columnCoilEAT = New Global.System.Data.DataColumn("CoilEAT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCoilEAT)
            Me.columnConnDiaWater = New Global.System.Data.DataColumn("ConnDiaWater", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConnDiaWater)
            Me.columnConnSideWater = New Global.System.Data.DataColumn("ConnSideWater", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConnSideWater)
            Me.columnControlSide = New Global.System.Data.DataColumn("ControlSide", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnControlSide)
            Me.columnControlType = New Global.System.Data.DataColumn("ControlType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnControlType)
            Me.columnDewpoint = New Global.System.Data.DataColumn("Dewpoint", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDewpoint)
            Me.columnDischargeFanLpLevels = New Global.System.Data.DataColumn("DischargeFanLpLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDischargeFanLpLevels)
            Me.columnDischargeFanLwLevels = New Global.System.Data.DataColumn("DischargeFanLwLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDischargeFanLwLevels)
            Me.columnDischargeFanNC = New Global.System.Data.DataColumn("DischargeFanNC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDischargeFanNC)
            Me.columnDischargeLpLevels = New Global.System.Data.DataColumn("DischargeLpLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDischargeLpLevels)
            Me.columnDischargeLwLevels = New Global.System.Data.DataColumn("DischargeLwLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDischargeLwLevels)
            Me.columnDischargeNC = New Global.System.Data.DataColumn("DischargeNC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDischargeNC)
            Me.columnDischargePriLpLevels = New Global.System.Data.DataColumn("DischargePriLpLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDischargePriLpLevels)
            Me.columnDischargePriLwLevels = New Global.System.Data.DataColumn("DischargePriLwLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDischargePriLwLevels)
            Me.columnDischargePriNC = New Global.System.Data.DataColumn("DischargePriNC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDischargePriNC)
            Me.columnDischDuctHeight = New Global.System.Data.DataColumn("DischDuctHeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDischDuctHeight)
            Me.columnDischDuctWidth = New Global.System.Data.DataColumn("DischDuctWidth", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDischDuctWidth)
            Me.columnDownStPress = New Global.System.Data.DataColumn("DownStPress", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDownStPress)
            Me.columnECMethod = New Global.System.Data.DataColumn("ECMethod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnECMethod)
            Me.columnEwtWater = New Global.System.Data.DataColumn("EwtWater", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEwtWater)
            Me.columnFaceVelEDH = New Global.System.Data.DataColumn("FaceVelEDH", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFaceVelEDH)
            Me.columnFanAirflow = New Global.System.Data.DataColumn("FanAirflow", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFanAirflow)
            Me.columnFanMotorVolts = New Global.System.Data.DataColumn("FanMotorVolts", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFanMotorVolts)
            Me.columnFilterType = New Global.System.Data.DataColumn("FilterType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilterType)
            Me.columnFLA = New Global.System.Data.DataColumn("FLA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFLA)
            Me.columnFluidTubeVel = New Global.System.Data.DataColumn("FluidTubeVel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFluidTubeVel)
            Me.columnFluidTypeWater = New Global.System.Data.DataColumn("FluidTypeWater", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFluidTypeWater)
            Me.columnGenericOptions = New Global.System.Data.DataColumn("GenericOptions", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGenericOptions)
            Me.columnGlycolWater = New Global.System.Data.DataColumn("GlycolWater", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGlycolWater)
            Me.columnGpmWater = New Global.System.Data.DataColumn("GpmWater", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGpmWater)
            Me.columnHeaterType = New Global.System.Data.DataColumn("HeaterType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHeaterType)
            Me.columnHotSideDuct = New Global.System.Data.DataColumn("HotSideDuct", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHotSideDuct)
            Me.columnHWCMethod = New Global.System.Data.DataColumn("HWCMethod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHWCMethod)
            Me.columnInletSize = New Global.System.Data.DataColumn("InletSize", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInletSize)
            Me.columnInletSizeCold = New Global.System.Data.DataColumn("InletSizeCold", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInletSizeCold)
            Me.columnInletSizeHot = New Global.System.Data.DataColumn("InletSizeHot", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInletSizeHot)
            Me.columnInletStPress = New Global.System.Data.DataColumn("InletStPress", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInletStPress)
            Me.columnKwEDH = New Global.System.Data.DataColumn("KwEDH", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKwEDH)
            Me.columnLAT = New Global.System.Data.DataColumn("LAT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLAT)
            Me.columnLwtWater = New Global.System.Data.DataColumn("LwtWater", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLwtWater)
            Me.columnMaxAirflow = New Global.System.Data.DataColumn("MaxAirflow", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaxAirflow)
            Me.columnMaxAirflowHot = New Global.System.Data.DataColumn("MaxAirflowHot", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaxAirflowHot)
            Me.columnMaxdpSignalCold = New Global.System.Data.DataColumn("MaxdpSignalCold", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaxdpSignalCold)
            Me.columnMaxdpSignalHot = New Global.System.Data.DataColumn("MaxdpSignalHot", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaxdpSignalHot)
            Me.columnMaxdpSignalTot = New Global.System.Data.DataColumn("MaxdpSignalTot", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaxdpSignalTot)
            Me.columnMBHWater = New Global.System.Data.DataColumn("MBHWater", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMBHWater)
            Me.columnMCA = New Global.System.Data.DataColumn("MCA", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMCA)
            Me.columnMinAirflow = New Global.System.Data.DataColumn("MinAirflow", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMinAirflow)
            Me.columnMinAirflowHot = New Global.System.Data.DataColumn("MinAirflowHot", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMinAirflowHot)
            Me.columnMindpSignalCold = New Global.System.Data.DataColumn("MindpSignalCold", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMindpSignalCold)
            Me.columnMindpSignalHot = New Global.System.Data.DataColumn("MindpSignalHot", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMindpSignalHot)
            Me.columnMindpSignalTot = New Global.System.Data.DataColumn("MindpSignalTot", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMindpSignalTot)
            Me.columnMinMix = New Global.System.Data.DataColumn("MinMix", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMinMix)
            Me.columnMinOperPs = New Global.System.Data.DataColumn("MinOperPs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMinOperPs)
            Me.columnMinOperPt = New Global.System.Data.DataColumn("MinOperPt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMinOperPt)
            Me.columnMinOpPressCold = New Global.System.Data.DataColumn("MinOpPressCold", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMinOpPressCold)
            Me.columnMinOpPressHot = New Global.System.Data.DataColumn("MinOpPressHot", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMinOpPressHot)
            Me.columnMOP = New Global.System.Data.DataColumn("MOP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMOP)
            Me.columnMotorHP = New Global.System.Data.DataColumn("MotorHP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMotorHP)
            Me.columnPhaseEDH = New Global.System.Data.DataColumn("PhaseEDH", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPhaseEDH)
            Me.columnPrimaryEAT = New Global.System.Data.DataColumn("PrimaryEAT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrimaryEAT)
            Me.columnPrimaryEATHot = New Global.System.Data.DataColumn("PrimaryEATHot", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrimaryEATHot)
            Me.columnRadiatedFanLpLevels = New Global.System.Data.DataColumn("RadiatedFanLpLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiatedFanLpLevels)
            Me.columnRadiatedFanLwLevels = New Global.System.Data.DataColumn("RadiatedFanLwLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiatedFanLwLevels)
            Me.columnRadiatedFanNC = New Global.System.Data.DataColumn("RadiatedFanNC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiatedFanNC)
            Me.columnRadiatedLpLevels = New Global.System.Data.DataColumn("RadiatedLpLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiatedLpLevels)
            Me.columnRadiatedLwLevels = New Global.System.Data.DataColumn("RadiatedLwLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiatedLwLevels)
            Me.columnRadiatedNC = New Global.System.Data.DataColumn("RadiatedNC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiatedNC)
            Me.columnRadiatedPriFanLpLevels = New Global.System.Data.DataColumn("RadiatedPriFanLpLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiatedPriFanLpLevels)
            Me.columnRadiatedPriFanLwLevels = New Global.System.Data.DataColumn("RadiatedPriFanLwLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiatedPriFanLwLevels)
            Me.columnRadiatedPriFanNC = New Global.System.Data.DataColumn("RadiatedPriFanNC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiatedPriFanNC)
            Me.columnRadiatedPriLpLevels = New Global.System.Data.DataColumn("RadiatedPriLpLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiatedPriLpLevels)
            Me.columnRadiatedPriLwLevels = New Global.System.Data.DataColumn("RadiatedPriLwLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiatedPriLwLevels)
            Me.columnRadiatedPriNC = New Global.System.Data.DataColumn("RadiatedPriNC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiatedPriNC)
            Me.columnReheatAirflow = New Global.System.Data.DataColumn("ReheatAirflow", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReheatAirflow)
            Me.columnRelHumidity = New Global.System.Data.DataColumn("RelHumidity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRelHumidity)
            Me.columnReturnEAT = New Global.System.Data.DataColumn("ReturnEAT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReturnEAT)
            Me.columnRowsWater = New Global.System.Data.DataColumn("RowsWater", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRowsWater)
            Me.columnSelectedLining = New Global.System.Data.DataColumn("SelectedLining", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelectedLining)
            Me.columnSensorCold = New Global.System.Data.DataColumn("SensorCold", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSensorCold)
            Me.columnSensorHot = New Global.System.Data.DataColumn("SensorHot", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSensorHot)
            Me.columnSensorTotal = New Global.System.Data.DataColumn("SensorTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSensorTotal)
            Me.columnSoundProfile = New Global.System.Data.DataColumn("SoundProfile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSoundProfile)
            Me.columnSpaceFanSoundLevels = New Global.System.Data.DataColumn("SpaceFanSoundLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpaceFanSoundLevels)
            Me.columnSpacePriSoundLevels = New Global.System.Data.DataColumn("SpacePriSoundLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpacePriSoundLevels)
            Me.columnSpaceSoundLevels = New Global.System.Data.DataColumn("SpaceSoundLevels", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpaceSoundLevels)
            Me.columnStepsEDH = New Global.System.Data.DataColumn("StepsEDH", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStepsEDH)
            Me.columnUnitSize = New Global.System.Data.DataColumn("UnitSize", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnitSize)
            Me.columnVoltsEDH = New Global.System.Data.DataColumn("VoltsEDH", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVoltsEDH)
            Me.columnWeight = New Global.System.Data.DataColumn("Weight", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWeight)
            Me.columnWpdWater = New Global.System.Data.DataColumn("WpdWater", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWpdWater)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AutoIncrementSeed = 1
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnProjectNumber.MaxLength = 255
            Me.columnConfigString.MaxLength = 255
            Me.columnDescription.MaxLength = 255
            Me.columnFamilyCode.MaxLength = 255
            Me.columnFloModel.MaxLength = 255
            Me.columnLocation.MaxLength = 255
            Me.columnModelCode.MaxLength = 255
            Me.columnModelFamily.MaxLength = 255
            Me.columnProductClass.MaxLength = 255
            Me.columnTag.MaxLength = 255
            Me.columnAirFaceVel.MaxLength = 255
            Me.columnAmpsEDH.MaxLength = 255
            Me.columnApdWater.MaxLength = 255
            Me.columnAssyMinDeltaPs.MaxLength = 255
            Me.columnAssyTotalAmps.MaxLength = 25
            Me.columnCasingCode.MaxLength = 25
            Me.columnCasingHeight.MaxLength = 25
            Me.columnCasingLength.MaxLength = 25
            Me.columnCasingSize.MaxLength = 255
            Me.columnCasingWidth.MaxLength = 25
            Me.columnCCMethod.MaxLength = 50
            Me.columnCCapacity.MaxLength = 25
            Me.columnCCAirFaceVel.MaxLength = 25
            Me.columnCCAPD.MaxLength = 25
            Me.columnCCConnDia.MaxLength = 25
            Me.columnCCConnSide.MaxLength = 25
            Me.columnCCEATWB.MaxLength = 25
            Me.columnCCEFT.MaxLength = 25
            Me.columnCCFluidTubeVel.MaxLength = 25
            Me.columnCCFluidType.MaxLength = 25
            Me.columnCCLAT.MaxLength = 25
            Me.columnCCLFT.MaxLength = 25
            Me.columnCCNbrCircuits.MaxLength = 25
            Me.columnCCNbrRows.MaxLength = 25
            Me.columnCCPctGlycol.MaxLength = 25
            Me.columnCCWaterflow.MaxLength = 25
            Me.columnCCWPD.MaxLength = 25
            Me.columnCircWater.MaxLength = 255
            Me.columnCoilEAT.MaxLength = 255
            Me.columnConnDiaWater.MaxLength = 255
            Me.columnConnSideWater.MaxLength = 255
            Me.columnControlSide.MaxLength = 255
            Me.columnControlType.MaxLength = 255
            Me.columnDewpoint.MaxLength = 25
            Me.columnDischargeFanLpLevels.MaxLength = 255
            Me.columnDischargeFanLwLevels.MaxLength = 255
            Me.columnDischargeFanNC.MaxLength = 255
            Me.columnDischargeLpLevels.MaxLength = 255
            Me.columnDischargeLwLevels.MaxLength = 255
            Me.columnDischargeNC.MaxLength = 255
            Me.columnDischargePriLpLevels.MaxLength = 255
            Me.columnDischargePriLwLevels.MaxLength = 255
            Me.columnDischargePriNC.MaxLength = 255
            Me.columnDischDuctHeight.MaxLength = 255
            Me.columnDischDuctWidth.MaxLength = 255
            Me.columnDownStPress.MaxLength = 255
            Me.columnECMethod.MaxLength = 255
            Me.columnEwtWater.MaxLength = 255
            Me.columnFaceVelEDH.MaxLength = 255
            Me.columnFanAirflow.MaxLength = 255
            Me.columnFanMotorVolts.MaxLength = 255
            Me.columnFilterType.MaxLength = 255
            Me.columnFLA.MaxLength = 255
            Me.columnFluidTubeVel.MaxLength = 255
            Me.columnFluidTypeWater.MaxLength = 255
            Me.columnGenericOptions.MaxLength = 536870910
            Me.columnGlycolWater.MaxLength = 255
            Me.columnGpmWater.MaxLength = 255
            Me.columnHeaterType.MaxLength = 255
            Me.columnHotSideDuct.MaxLength = 255
            Me.columnHWCMethod.MaxLength = 255
            Me.columnInletSize.MaxLength = 255
            Me.columnInletSizeCold.MaxLength = 255
            Me.columnInletSizeHot.MaxLength = 255
            Me.columnInletStPress.MaxLength = 255
            Me.columnKwEDH.MaxLength = 255
            Me.columnLAT.MaxLength = 255
            Me.columnLwtWater.MaxLength = 255
            Me.columnMaxAirflowHot.MaxLength = 255
            Me.columnMaxdpSignalCold.MaxLength = 255
            Me.columnMaxdpSignalHot.MaxLength = 255
            Me.columnMaxdpSignalTot.MaxLength = 255
            Me.columnMBHWater.MaxLength = 255
            Me.columnMCA.MaxLength = 255
            Me.columnMinAirflowHot.MaxLength = 255
            Me.columnMindpSignalCold.MaxLength = 255
            Me.columnMindpSignalHot.MaxLength = 255
            Me.columnMindpSignalTot.MaxLength = 255
            Me.columnMinMix.MaxLength = 255
            Me.columnMinOperPs.MaxLength = 255
            Me.columnMinOperPt.MaxLength = 255
            Me.columnMinOpPressCold.MaxLength = 255
            Me.columnMinOpPressHot.MaxLength = 255
            Me.columnMOP.MaxLength = 255
            Me.columnMotorHP.MaxLength = 255
            Me.columnPhaseEDH.MaxLength = 255
            Me.columnPrimaryEAT.MaxLength = 255
            Me.columnPrimaryEATHot.MaxLength = 255
            Me.columnRadiatedFanLpLevels.MaxLength = 255
            Me.columnRadiatedFanLwLevels.MaxLength = 255
            Me.columnRadiatedFanNC.MaxLength = 255
            Me.columnRadiatedLpLevels.MaxLength = 255
            Me.columnRadiatedLwLevels.MaxLength = 255
            Me.columnRadiatedNC.MaxLength = 255
            Me.columnRadiatedPriFanLpLevels.MaxLength = 255
            Me.columnRadiatedPriFanLwLevels.MaxLength = 255
            Me.columnRadiatedPriFanNC.MaxLength = 255
            Me.columnRadiatedPriLpLevels.MaxLength = 255
            Me.columnRadiatedPriLwLevels.MaxLength = 255
            Me.columnRadiatedPriNC.MaxLength = 255
            Me.columnReheatAirflow.MaxLength = 255
            Me.columnRelHumidity.MaxLength = 25
            Me.columnReturnEAT.MaxLength = 255
            Me.columnRowsWater.MaxLength = 255
            Me.columnSelectedLining.MaxLength = 255
            Me.columnSensorCold.MaxLength = 100
            Me.columnSensorHot.MaxLength = 100
            Me.columnSensorTotal.MaxLength = 100
            Me.columnSoundProfile.MaxLength = 255
            Me.columnSpaceFanSoundLevels.MaxLength = 255
            Me.columnSpacePriSoundLevels.MaxLength = 255
            Me.columnSpaceSoundLevels.MaxLength = 255
            Me.columnStepsEDH.MaxLength = 255
            Me.columnUnitSize.MaxLength = 255
            Me.columnVoltsEDH.MaxLength = 255
            Me.columnWpdWater.MaxLength = 255
        End Sub
        
    End Class
    
End Class
