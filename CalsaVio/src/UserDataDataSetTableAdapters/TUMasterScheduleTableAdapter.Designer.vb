Option Strict Off
Option Explicit On

Namespace UserDataDataSetTableAdapters
    
    Partial Public Class TUMasterScheduleTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overloads Overridable Function Insert(ByVal DeleteFlag As Boolean, ByVal ProjectID As Global.System.Nullable(Of Integer), ByVal ProjectNumber As String, ByVal ConfigString As String, ByVal ConfigVersion As Global.System.Nullable(Of Double), ByVal DateAdded As Global.System.Nullable(Of Date), ByVal Description As String, ByVal FamilyCode As String, ByVal FloModel As String, ByVal ImportFlag As Boolean, ByVal LineNumber As Global.System.Nullable(Of Integer), ByVal Location As String, ByVal ModelCode As String, ByVal ModelFamily As String, ByVal ProductClass As String, ByVal Quantity As Global.System.Nullable(Of Integer), ByVal Tag As String, ByVal AirFaceVel As String, ByVal AmpsEDH As String, ByVal ApdWater As String, ByVal AssyMinDeltaPs As String, ByVal AssyTotalAmps As String, ByVal CasingCode As String, ByVal CasingHeight As String, ByVal CasingLength As String, ByVal CasingSize As String, ByVal CasingWidth As String, ByVal CCMethod As String, ByVal CCapacity As String, ByVal CCAirFaceVel As String, ByVal CCAPD As String, ByVal CCConnDia As String, ByVal CCConnSide As String, ByVal CCEATWB As String, ByVal CCEFT As String, ByVal CCFluidTubeVel As String, ByVal CCFluidType As String, ByVal CCLAT As String, ByVal CCLFT As String, ByVal CCNbrCircuits As String, ByVal CCNbrRows As String, ByVal CCPctGlycol As String, ByVal CCWaterflow As String, ByVal CCWPD As String, ByVal CircWater As String, ByVal CoilEAT As String, ByVal ConnDiaWater As String, ByVal ConnSideWater As String, ByVal ControlSide As String, ByVal ControlType As String, ByVal Dewpoint As String, ByVal DischargeFanLpLevels As String, ByVal DischargeFanLwLevels As String, ByVal DischargeFanNC As String, ByVal DischargeLpLevels As String, ByVal DischargeLwLevels As String, ByVal DischargeNC As String, ByVal DischargePriLpLevels As String, ByVal DischargePriLwLevels As String, ByVal DischargePriNC As String, ByVal DischDuctHeight As String, ByVal DischDuctWidth As String, ByVal DownStPress As String, ByVal ECMethod As String, ByVal EwtWater As String, ByVal FaceVelEDH As String, ByVal FanAirflow As String, ByVal FanMotorVolts As String, ByVal FilterType As String, ByVal FLA As String, ByVal FluidTubeVel As String, ByVal FluidTypeWater As String, ByVal GenericOptions As String, ByVal GlycolWater As String, ByVal GpmWater As String, ByVal HeaterType As String, ByVal HotSideDuct As String, ByVal HWCMethod As String, ByVal InletSize As String, ByVal InletSizeCold As String, ByVal InletSizeHot As String, ByVal InletStPress As String, ByVal KwEDH As String, ByVal LAT As String, ByVal LwtWater As String, ByVal MaxAirflow As Global.System.Nullable(Of Integer), ByVal MaxAirflowHot As String, ByVal MaxdpSignalCold As String, ByVal MaxdpSignalHot As String, ByVal MaxdpSignalTot As String, ByVal MBHWater As String, ByVal MCA As String, ByVal MinAirflow As Global.System.Nullable(Of Integer), ByVal MinAirflowHot As String, ByVal MindpSignalCold As String, ByVal MindpSignalHot As String, ByVal MindpSignalTot As String, ByVal MinMix As String, ByVal MinOperPs As String, ByVal MinOperPt As String, ByVal MinOpPressCold As String, ByVal MinOpPressHot As String, ByVal MOP As String, ByVal MotorHP As String, ByVal PhaseEDH As String, ByVal PrimaryEAT As String, ByVal PrimaryEATHot As String, ByVal RadiatedFanLpLevels As String, ByVal RadiatedFanLwLevels As String, ByVal RadiatedFanNC As String, ByVal RadiatedLpLevels As String, ByVal RadiatedLwLevels As String, ByVal RadiatedNC As String, ByVal RadiatedPriFanLpLevels As String, ByVal RadiatedPriFanLwLevels As String, ByVal RadiatedPriFanNC As String, ByVal RadiatedPriLpLevels As String, ByVal RadiatedPriLwLevels As String, ByVal RadiatedPriNC As String, ByVal ReheatAirflow As String, ByVal RelHumidity As String, ByVal ReturnEAT As String, ByVal RowsWater As String, ByVal SelectedLining As String, ByVal SensorCold As String, ByVal SensorHot As String, ByVal SensorTotal As String, ByVal SoundProfile As String, ByVal SpaceFanSoundLevels As String, ByVal SpacePriSoundLevels As String, ByVal SpaceSoundLevels As String, ByVal StepsEDH As String, ByVal UnitSize As String, ByVal VoltsEDH As String, ByVal Weight As Global.System.Nullable(Of Integer), ByVal WpdWater As String) As Integer
            Me.Adapter.InsertCommand.Parameters(0).Value = CType(DeleteFlag,Boolean)
            If (ProjectID.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(1).Value = CType(ProjectID.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(1).Value = Global.System.DBNull.Value
            End If
            If (ProjectNumber Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(2).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(2).Value = CType(ProjectNumber,String)
            End If
            If (ConfigString Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(ConfigString,String)
            End If
            If (ConfigVersion.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(ConfigVersion.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
            End If
            If (DateAdded.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(5).Value = CType(DateAdded.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
            End If
            If (Description Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(6).Value = CType(Description,String)
            End If
            If (FamilyCode Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(FamilyCode,String)
            End If
            If (FloModel Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(8).Value = CType(FloModel,String)
            End If
            Me.Adapter.InsertCommand.Parameters(9).Value = CType(ImportFlag,Boolean)
            If (LineNumber.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(10).Value = CType(LineNumber.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(10).Value = Global.System.DBNull.Value
            End If
            If (Location Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(11).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(11).Value = CType(Location,String)
            End If
            If (ModelCode Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(12).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(12).Value = CType(ModelCode,String)
            End If
            If (ModelFamily Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(13).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(13).Value = CType(ModelFamily,String)
            End If
            If (ProductClass Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(14).Value = CType(ProductClass,String)
            End If
            If (Quantity.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(Quantity.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            End If
            If (Tag Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(Tag,String)
            End If
            If (AirFaceVel Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(AirFaceVel,String)
            End If
            If (AmpsEDH Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(18).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(18).Value = CType(AmpsEDH,String)
            End If
            If (ApdWater Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(ApdWater,String)
            End If
            If (AssyMinDeltaPs Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(AssyMinDeltaPs,String)
            End If
            If (AssyTotalAmps Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(AssyTotalAmps,String)
            End If
            If (CasingCode Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(CasingCode,String)
            End If
            If (CasingHeight Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(CasingHeight,String)
            End If
            If (CasingLength Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(CasingLength,String)
            End If
            If (CasingSize Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(CasingSize,String)
            End If
            If (CasingWidth Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(CasingWidth,String)
            End If
            If (CCMethod Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(CCMethod,String)
            End If
            If (CCapacity Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(28).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(28).Value = CType(CCapacity,String)
            End If
            If (CCAirFaceVel Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(29).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(29).Value = CType(CCAirFaceVel,String)
            End If
            If (CCAPD Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(30).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(30).Value = CType(CCAPD,String)
            End If
            If (CCConnDia Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(31).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(31).Value = CType(CCConnDia,String)
            End If
            If (CCConnSide Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(32).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(32).Value = CType(CCConnSide,String)
            End If
            If (CCEATWB Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(33).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(33).Value = CType(CCEATWB,String)
            End If
            If (CCEFT Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(34).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(34).Value = CType(CCEFT,String)
            End If
            If (CCFluidTubeVel Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(35).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(35).Value = CType(CCFluidTubeVel,String)
            End If
            If (CCFluidType Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(36).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(36).Value = CType(CCFluidType,String)
            End If
            If (CCLAT Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(37).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(37).Value = CType(CCLAT,String)
            End If
            If (CCLFT Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(38).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(38).Value = CType(CCLFT,String)
            End If
            If (CCNbrCircuits Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(39).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(39).Value = CType(CCNbrCircuits,String)
            End If
            If (CCNbrRows Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(40).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(40).Value = CType(CCNbrRows,String)
            End If
            If (CCPctGlycol Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(41).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(CCPctGlycol,String)
            End If
            If (CCWaterflow Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(42).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(CCWaterflow,String)
            End If
            If (CCWPD Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(43).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(CCWPD,String)
            End If
            If (CircWater Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(44).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(CircWater,String)
            End If
            If (CoilEAT Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(45).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(CoilEAT,String)
            End If
            If (ConnDiaWater Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(46).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(ConnDiaWater,String)
            End If
            If (ConnSideWater Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(47).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(47).Value = CType(ConnSideWater,String)
            End If
            If (ControlSide Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(48).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(48).Value = CType(ControlSide,String)
            End If
            If (ControlType Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(49).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(49).Value = CType(ControlType,String)
            End If
            If (Dewpoint Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(50).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(50).Value = CType(Dewpoint,String)
            End If
            If (DischargeFanLpLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(51).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(51).Value = CType(DischargeFanLpLevels,String)
            End If
            If (DischargeFanLwLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(52).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(52).Value = CType(DischargeFanLwLevels,String)
            End If
            If (DischargeFanNC Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(53).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(53).Value = CType(DischargeFanNC,String)
            End If
            If (DischargeLpLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(54).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(54).Value = CType(DischargeLpLevels,String)
            End If
            If (DischargeLwLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(55).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(55).Value = CType(DischargeLwLevels,String)
            End If
            If (DischargeNC Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(56).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(56).Value = CType(DischargeNC,String)
            End If
            If (DischargePriLpLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(57).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(57).Value = CType(DischargePriLpLevels,String)
            End If
            If (DischargePriLwLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(58).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(58).Value = CType(DischargePriLwLevels,String)
            End If
            If (DischargePriNC Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(59).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(59).Value = CType(DischargePriNC,String)
            End If
            If (DischDuctHeight Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(60).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(60).Value = CType(DischDuctHeight,String)
            End If
            If (DischDuctWidth Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(61).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(61).Value = CType(DischDuctWidth,String)
            End If
            If (DownStPress Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(62).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(62).Value = CType(DownStPress,String)
            End If
            If (ECMethod Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(63).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(63).Value = CType(ECMethod,String)
            End If
            If (EwtWater Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(64).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(64).Value = CType(EwtWater,String)
            End If
            If (FaceVelEDH Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(65).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(65).Value = CType(FaceVelEDH,String)
            End If
            If (FanAirflow Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(66).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(66).Value = CType(FanAirflow,String)
            End If
            If (FanMotorVolts Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(67).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(67).Value = CType(FanMotorVolts,String)
            End If
            If (FilterType Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(68).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(68).Value = CType(FilterType,String)
            End If
            If (FLA Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(69).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(69).Value = CType(FLA,String)
            End If
            If (FluidTubeVel Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(70).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(70).Value = CType(FluidTubeVel,String)
            End If
            If (FluidTypeWater Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(71).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(71).Value = CType(FluidTypeWater,String)
            End If
            If (GenericOptions Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(72).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(72).Value = CType(GenericOptions,String)
            End If
            If (GlycolWater Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(73).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(73).Value = CType(GlycolWater,String)
            End If
            If (GpmWater Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(74).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(74).Value = CType(GpmWater,String)
            End If
            If (HeaterType Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(75).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(75).Value = CType(HeaterType,String)
            End If
            If (HotSideDuct Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(76).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(76).Value = CType(HotSideDuct,String)
            End If
            If (HWCMethod Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(77).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(77).Value = CType(HWCMethod,String)
            End If
            If (InletSize Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(78).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(78).Value = CType(InletSize,String)
            End If
            If (InletSizeCold Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(79).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(79).Value = CType(InletSizeCold,String)
            End If
            If (InletSizeHot Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(80).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(80).Value = CType(InletSizeHot,String)
            End If
            If (InletStPress Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(81).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(81).Value = CType(InletStPress,String)
            End If
            If (KwEDH Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(82).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(82).Value = CType(KwEDH,String)
            End If
            If (LAT Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(83).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(83).Value = CType(LAT,String)
            End If
            If (LwtWater Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(84).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(84).Value = CType(LwtWater,String)
            End If
            If (MaxAirflow.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(85).Value = CType(MaxAirflow.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(85).Value = Global.System.DBNull.Value
            End If
            If (MaxAirflowHot Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(86).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(86).Value = CType(MaxAirflowHot,String)
            End If
            If (MaxdpSignalCold Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(87).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(87).Value = CType(MaxdpSignalCold,String)
            End If
            If (MaxdpSignalHot Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(88).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(88).Value = CType(MaxdpSignalHot,String)
            End If
            If (MaxdpSignalTot Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(89).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(89).Value = CType(MaxdpSignalTot,String)
            End If
            If (MBHWater Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(90).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(90).Value = CType(MBHWater,String)
            End If
            If (MCA Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(91).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(91).Value = CType(MCA,String)
            End If
            If (MinAirflow.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(92).Value = CType(MinAirflow.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(92).Value = Global.System.DBNull.Value
            End If
            If (MinAirflowHot Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(93).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(93).Value = CType(MinAirflowHot,String)
            End If
            If (MindpSignalCold Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(94).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(94).Value = CType(MindpSignalCold,String)
            End If
            If (MindpSignalHot Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(95).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(95).Value = CType(MindpSignalHot,String)
            End If
            If (MindpSignalTot Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(96).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(96).Value = CType(MindpSignalTot,String)
            End If
            If (MinMix Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(97).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(97).Value = CType(MinMix,String)
            End If
            If (MinOperPs Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(98).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(98).Value = CType(MinOperPs,String)
            End If
            If (MinOperPt Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(99).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(99).Value = CType(MinOperPt,String)
            End If
            If (MinOpPressCold Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(100).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(100).Value = CType(MinOpPressCold,String)
            End If
            If (MinOpPressHot Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(101).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(101).Value = CType(MinOpPressHot,String)
            End If
            If (MOP Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(102).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(102).Value = CType(MOP,String)
            End If
            If (MotorHP Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(103).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(103).Value = CType(MotorHP,String)
            End If
            If (PhaseEDH Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(104).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(104).Value = CType(PhaseEDH,String)
            End If
            If (PrimaryEAT Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(105).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(105).Value = CType(PrimaryEAT,String)
            End If
            If (PrimaryEATHot Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(106).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(106).Value = CType(PrimaryEATHot,String)
            End If
            If (RadiatedFanLpLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(107).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(107).Value = CType(RadiatedFanLpLevels,String)
            End If
            If (RadiatedFanLwLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(108).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(108).Value = CType(RadiatedFanLwLevels,String)
            End If
            If (RadiatedFanNC Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(109).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(109).Value = CType(RadiatedFanNC,String)
            End If
            If (RadiatedLpLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(110).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(110).Value = CType(RadiatedLpLevels,String)
            End If
            If (RadiatedLwLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(111).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(111).Value = CType(RadiatedLwLevels,String)
            End If
            If (RadiatedNC Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(112).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(112).Value = CType(RadiatedNC,String)
            End If
            If (RadiatedPriFanLpLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(113).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(113).Value = CType(RadiatedPriFanLpLevels,String)
            End If
            If (RadiatedPriFanLwLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(114).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(114).Value = CType(RadiatedPriFanLwLevels,String)
            End If
            If (RadiatedPriFanNC Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(115).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(115).Value = CType(RadiatedPriFanNC,String)
            End If
            If (RadiatedPriLpLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(116).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(116).Value = CType(RadiatedPriLpLevels,String)
            End If
            If (RadiatedPriLwLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(117).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(117).Value = CType(RadiatedPriLwLevels,String)
            End If
            If (RadiatedPriNC Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(118).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(118).Value = CType(RadiatedPriNC,String)
            End If
            If (ReheatAirflow Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(119).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(119).Value = CType(ReheatAirflow,String)
            End If
            If (RelHumidity Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(120).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(120).Value = CType(RelHumidity,String)
            End If
            If (ReturnEAT Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(121).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(121).Value = CType(ReturnEAT,String)
            End If
            If (RowsWater Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(122).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(122).Value = CType(RowsWater,String)
            End If
            If (SelectedLining Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(123).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(123).Value = CType(SelectedLining,String)
            End If
            If (SensorCold Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(124).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(124).Value = CType(SensorCold,String)
            End If
            If (SensorHot Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(125).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(125).Value = CType(SensorHot,String)
            End If
            If (SensorTotal Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(126).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(126).Value = CType(SensorTotal,String)
            End If
            If (SoundProfile Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(127).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(127).Value = CType(SoundProfile,String)
            End If
            If (SpaceFanSoundLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(128).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(128).Value = CType(SpaceFanSoundLevels,String)
            End If
            If (SpacePriSoundLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(129).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(129).Value = CType(SpacePriSoundLevels,String)
            End If
            If (SpaceSoundLevels Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(130).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(130).Value = CType(SpaceSoundLevels,String)
            End If
            If (StepsEDH Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(131).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(131).Value = CType(StepsEDH,String)
            End If
            If (UnitSize Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(132).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(132).Value = CType(UnitSize,String)
            End If
            If (VoltsEDH Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(133).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(133).Value = CType(VoltsEDH,String)
            End If
            If (Weight.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(134).Value = CType(Weight.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(134).Value = Global.System.DBNull.Value
            End If
            If (WpdWater Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(135).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(135).Value = CType(WpdWater,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
            If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.InsertCommand.Connection.Open
            End If
            Try 
                Dim returnValue As Integer = Me.Adapter.InsertCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.InsertCommand.Connection.Close
                End If
            End Try
        End Function
    End Class
    
End Namespace
