Namespace UserDataDataSetTableAdapters
    
    Partial Public Class TUMasterScheduleTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
        Public Overloads Overridable Function Update(ByVal DeleteFlag As Boolean, ByVal ProjectID As Global.System.Nullable(Of Integer), ByVal ProjectNumber As String, ByVal ConfigString As String, ByVal ConfigVersion As Global.System.Nullable(Of Double), ByVal DateAdded As Global.System.Nullable(Of Date), ByVal Description As String, ByVal FamilyCode As String, ByVal FloModel As String, ByVal ImportFlag As Boolean, ByVal LineNumber As Global.System.Nullable(Of Integer), ByVal Location As String, ByVal ModelCode As String, ByVal ModelFamily As String, ByVal ProductClass As String, ByVal Quantity As Global.System.Nullable(Of Integer), ByVal Tag As String, ByVal AirFaceVel As String, ByVal AmpsEDH As String, ByVal ApdWater As String, ByVal AssyMinDeltaPs As String, ByVal AssyTotalAmps As String, ByVal CasingCode As String, ByVal CasingHeight As String, ByVal CasingLength As String, ByVal CasingSize As String, ByVal CasingWidth As String, ByVal CCMethod As String, ByVal CCapacity As String, ByVal CCAirFaceVel As String, ByVal CCAPD As String, ByVal CCConnDia As String, ByVal CCConnSide As String, ByVal CCEATWB As String, ByVal CCEFT As String, ByVal CCFluidTubeVel As String, ByVal CCFluidType As String, ByVal CCLAT As String, ByVal CCLFT As String, ByVal CCNbrCircuits As String, ByVal CCNbrRows As String, ByVal CCPctGlycol As String, ByVal CCWaterflow As String, ByVal CCWPD As String, ByVal CircWater As String, ByVal CoilEAT As String, ByVal ConnDiaWater As String, ByVal ConnSideWater As String, ByVal ControlSide As String, ByVal ControlType As String, ByVal Dewpoint As String, ByVal DischargeFanLpLevels As String, ByVal DischargeFanLwLevels As String, ByVal DischargeFanNC As String, ByVal DischargeLpLevels As String, ByVal DischargeLwLevels As String, ByVal DischargeNC As String, ByVal DischargePriLpLevels As String, ByVal DischargePriLwLevels As String, ByVal DischargePriNC As String, ByVal DischDuctHeight As String, ByVal DischDuctWidth As String, ByVal DownStPress As String, ByVal ECMethod As String, ByVal EwtWater As String, ByVal FaceVelEDH As String, ByVal FanAirflow As String, ByVal FanMotorVolts As String, ByVal FilterType As String, ByVal FLA As String, ByVal FluidTubeVel As String, ByVal FluidTypeWater As String, ByVal GenericOptions As String, ByVal GlycolWater As String, ByVal GpmWater As String, ByVal HeaterType As String, ByVal HotSideDuct As String, ByVal HWCMethod As String, ByVal InletSize As String, ByVal InletSizeCold As String, ByVal InletSizeHot As String, ByVal InletStPress As String, ByVal KwEDH As String, ByVal LAT As String, ByVal LwtWater As String, ByVal MaxAirflow As Global.System.Nullable(Of Integer), ByVal MaxAirflowHot As String, ByVal MaxdpSignalCold As String, ByVal MaxdpSignalHot As String, ByVal MaxdpSignalTot As String, ByVal MBHWater As String, ByVal MCA As String, ByVal MinAirflow As Global.System.Nullable(Of Integer), ByVal MinAirflowHot As String, ByVal MindpSignalCold As String, ByVal MindpSignalHot As String, ByVal MindpSignalTot As String, ByVal MinMix As String, ByVal MinOperPs As String, ByVal MinOperPt As String, ByVal MinOpPressCold As String, ByVal MinOpPressHot As String, ByVal MOP As String, ByVal MotorHP As String, ByVal PhaseEDH As String, ByVal PrimaryEAT As String, ByVal PrimaryEATHot As String, ByVal RadiatedFanLpLevels As String, ByVal RadiatedFanLwLevels As String, ByVal RadiatedFanNC As String, ByVal RadiatedLpLevels As String, ByVal RadiatedLwLevels As String, ByVal RadiatedNC As String, ByVal RadiatedPriFanLpLevels As String, ByVal RadiatedPriFanLwLevels As String, ByVal RadiatedPriFanNC As String, ByVal RadiatedPriLpLevels As String, ByVal RadiatedPriLwLevels As String, ByVal RadiatedPriNC As String, ByVal ReheatAirflow As String, ByVal RelHumidity As String, ByVal ReturnEAT As String, ByVal RowsWater As String, ByVal SelectedLining As String, ByVal SensorCold As String, ByVal SensorHot As String, ByVal SensorTotal As String, ByVal SoundProfile As String, ByVal SpaceFanSoundLevels As String, ByVal SpacePriSoundLevels As String, ByVal SpaceSoundLevels As String, ByVal StepsEDH As String, ByVal UnitSize As String, ByVal VoltsEDH As String, ByVal Weight As Global.System.Nullable(Of Integer), ByVal WpdWater As String, ByVal Original_ID As Integer, ByVal Original_DeleteFlag As Boolean, ByVal Original_ProjectID As Global.System.Nullable(Of Integer), ByVal Original_ProjectNumber As String, ByVal Original_ConfigString As String, ByVal Original_ConfigVersion As Global.System.Nullable(Of Double), ByVal Original_DateAdded As Global.System.Nullable(Of Date), ByVal Original_Description As String, ByVal Original_FamilyCode As String, ByVal Original_FloModel As String, ByVal Original_ImportFlag As Boolean, ByVal Original_LineNumber As Global.System.Nullable(Of Integer), ByVal Original_Location As String, ByVal Original_ModelCode As String, ByVal Original_ModelFamily As String, ByVal Original_ProductClass As String, ByVal Original_Quantity As Global.System.Nullable(Of Integer), ByVal Original_Tag As String, ByVal Original_AirFaceVel As String, ByVal Original_AmpsEDH As String, ByVal Original_ApdWater As String, ByVal Original_AssyMinDeltaPs As String, ByVal Original_AssyTotalAmps As String, ByVal Original_CasingCode As String, ByVal Original_CasingHeight As String, ByVal Original_CasingLength As String, ByVal Original_CasingSize As String, ByVal Original_CasingWidth As String, ByVal Original_CCMethod As String, ByVal Original_CCapacity As String, ByVal Original_CCAirFaceVel As String, ByVal Original_CCAPD As String, ByVal Original_CCConnDia As String, ByVal Original_CCConnSide As String, ByVal Original_CCEATWB As String, ByVal Original_CCEFT As String, ByVal Original_CCFluidTubeVel As String, ByVal Original_CCFluidType As String, ByVal Original_CCLAT As String, ByVal Original_CCLFT As String, ByVal Original_CCNbrCircuits As String, ByVal Original_CCNbrRows As String, ByVal Original_CCPctGlycol As String, ByVal Original_CCWaterflow As String, ByVal Original_CCWPD As String, ByVal Original_CircWater As String, ByVal Original_CoilEAT As String, ByVal Original_ConnDiaWater As String, ByVal Original_ConnSideWater As String, ByVal Original_ControlSide As String, ByVal Original_ControlType As String, ByVal Original_Dewpoint As String, ByVal Original_DischargeFanLpLevels As String, ByVal Original_DischargeFanLwLevels As String, ByVal Original_DischargeFanNC As String, ByVal Original_DischargeLpLevels As String, ByVal Original_DischargeLwLevels As String, ByVal Original_DischargeNC As String, ByVal Original_DischargePriLpLevels As String, ByVal Original_DischargePriLwLevels As String, ByVal Original_DischargePriNC As String, ByVal Original_DischDuctHeight As String, ByVal Original_DischDuctWidth As String, ByVal Original_DownStPress As String, ByVal Original_ECMethod As String, ByVal Original_EwtWater As String, ByVal Original_FaceVelEDH As String, ByVal Original_FanAirflow As String, ByVal Original_FanMotorVolts As String, ByVal Original_FilterType As String, ByVal Original_FLA As String, ByVal Original_FluidTubeVel As String, ByVal Original_FluidTypeWater As String, ByVal Original_GlycolWater As String, ByVal Original_GpmWater As String, ByVal Original_HeaterType As String, ByVal Original_HotSideDuct As String, ByVal Original_HWCMethod As String, ByVal Original_InletSize As String, ByVal Original_InletSizeCold As String, ByVal Original_InletSizeHot As String, ByVal Original_InletStPress As String, ByVal Original_KwEDH As String, ByVal Original_LAT As String, ByVal Original_LwtWater As String, ByVal Original_MaxAirflow As Global.System.Nullable(Of Integer), ByVal Original_MaxAirflowHot As String, ByVal Original_MaxdpSignalCold As String, ByVal Original_MaxdpSignalHot As String, ByVal Original_MaxdpSignalTot As String, ByVal Original_MBHWater As String, ByVal Original_MCA As String, ByVal Original_MinAirflow As Global.System.Nullable(Of Integer), ByVal Original_MinAirflowHot As String, ByVal Original_MindpSignalCold As String, ByVal Original_MindpSignalHot As String, ByVal Original_MindpSignalTot As String, ByVal Original_MinMix As String, ByVal Original_MinOperPs As String, ByVal Original_MinOperPt As String, ByVal Original_MinOpPressCold As String, ByVal Original_MinOpPressHot As String, ByVal Original_MOP As String, ByVal Original_MotorHP As String, ByVal Original_PhaseEDH As String, ByVal Original_PrimaryEAT As String, ByVal Original_PrimaryEATHot As String, ByVal Original_RadiatedFanLpLevels As String, ByVal Original_RadiatedFanLwLevels As String, ByVal Original_RadiatedFanNC As String, ByVal Original_RadiatedLpLevels As String, ByVal Original_RadiatedLwLevels As String, ByVal Original_RadiatedNC As String, ByVal Original_RadiatedPriFanLpLevels As String, ByVal Original_RadiatedPriFanLwLevels As String, ByVal Original_RadiatedPriFanNC As String, ByVal Original_RadiatedPriLpLevels As String, ByVal Original_RadiatedPriLwLevels As String, ByVal Original_RadiatedPriNC As String, ByVal Original_ReheatAirflow As String, ByVal Original_RelHumidity As String, ByVal Original_ReturnEAT As String, ByVal Original_RowsWater As String, ByVal Original_SelectedLining As String, ByVal Original_SensorCold As String, ByVal Original_SensorHot As String, ByVal Original_SensorTotal As String, ByVal Original_SoundProfile As String, ByVal Original_SpaceFanSoundLevels As String, ByVal Original_SpacePriSoundLevels As String, ByVal Original_SpaceSoundLevels As String, ByVal Original_StepsEDH As String, ByVal Original_UnitSize As String, ByVal Original_VoltsEDH As String, ByVal Original_Weight As Global.System.Nullable(Of Integer), ByVal Original_WpdWater As String) As Integer
            Me.Adapter.UpdateCommand.Parameters(0).Value = CType(DeleteFlag,Boolean)
            If (ProjectID.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(1).Value = CType(ProjectID.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(1).Value = Global.System.DBNull.Value
            End If
            If (ProjectNumber Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(2).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(2).Value = CType(ProjectNumber,String)
            End If
            If (ConfigString Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(3).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(3).Value = CType(ConfigString,String)
            End If
            If (ConfigVersion.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(4).Value = CType(ConfigVersion.Value,Double)
            Else
                Me.Adapter.UpdateCommand.Parameters(4).Value = Global.System.DBNull.Value
            End If
            If (DateAdded.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(5).Value = CType(DateAdded.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(5).Value = Global.System.DBNull.Value
            End If
            If (Description Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(6).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(6).Value = CType(Description,String)
            End If
            If (FamilyCode Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(7).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(7).Value = CType(FamilyCode,String)
            End If
            If (FloModel Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(8).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(8).Value = CType(FloModel,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(9).Value = CType(ImportFlag,Boolean)
            If (LineNumber.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(10).Value = CType(LineNumber.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(10).Value = Global.System.DBNull.Value
            End If
            If (Location Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(11).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(11).Value = CType(Location,String)
            End If
            If (ModelCode Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(12).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(12).Value = CType(ModelCode,String)
            End If
            If (ModelFamily Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(13).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(13).Value = CType(ModelFamily,String)
            End If
            If (ProductClass Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(14).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(14).Value = CType(ProductClass,String)
            End If
            If (Quantity.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(15).Value = CType(Quantity.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(15).Value = Global.System.DBNull.Value
            End If
            If (Tag Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(16).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(16).Value = CType(Tag,String)
            End If
            If (AirFaceVel Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(17).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(17).Value = CType(AirFaceVel,String)
            End If
            If (AmpsEDH Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(18).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(18).Value = CType(AmpsEDH,String)
            End If
            If (ApdWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(19).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(19).Value = CType(ApdWater,String)
            End If
            If (AssyMinDeltaPs Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(20).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(20).Value = CType(AssyMinDeltaPs,String)
            End If
            If (AssyTotalAmps Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(21).Value = CType(AssyTotalAmps,String)
            End If
            If (CasingCode Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(22).Value = CType(CasingCode,String)
            End If
            If (CasingHeight Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(23).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(23).Value = CType(CasingHeight,String)
            End If
            If (CasingLength Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(24).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(24).Value = CType(CasingLength,String)
            End If
            If (CasingSize Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(25).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(25).Value = CType(CasingSize,String)
            End If
            If (CasingWidth Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(26).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(26).Value = CType(CasingWidth,String)
            End If
            If (CCMethod Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(27).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(27).Value = CType(CCMethod,String)
            End If
            If (CCapacity Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(28).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(28).Value = CType(CCapacity,String)
            End If
            If (CCAirFaceVel Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(29).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(29).Value = CType(CCAirFaceVel,String)
            End If
            If (CCAPD Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(30).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(30).Value = CType(CCAPD,String)
            End If
            If (CCConnDia Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(31).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(31).Value = CType(CCConnDia,String)
            End If
            If (CCConnSide Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(32).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(32).Value = CType(CCConnSide,String)
            End If
            If (CCEATWB Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(33).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(33).Value = CType(CCEATWB,String)
            End If
            If (CCEFT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(34).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(34).Value = CType(CCEFT,String)
            End If
            If (CCFluidTubeVel Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(35).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(35).Value = CType(CCFluidTubeVel,String)
            End If
            If (CCFluidType Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(36).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(36).Value = CType(CCFluidType,String)
            End If
            If (CCLAT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(37).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(37).Value = CType(CCLAT,String)
            End If
            If (CCLFT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(38).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(38).Value = CType(CCLFT,String)
            End If
            If (CCNbrCircuits Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(39).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(39).Value = CType(CCNbrCircuits,String)
            End If
            If (CCNbrRows Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(40).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(40).Value = CType(CCNbrRows,String)
            End If
            If (CCPctGlycol Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(41).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(41).Value = CType(CCPctGlycol,String)
            End If
            If (CCWaterflow Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(42).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(42).Value = CType(CCWaterflow,String)
            End If
            If (CCWPD Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(43).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(43).Value = CType(CCWPD,String)
            End If
            If (CircWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(44).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(44).Value = CType(CircWater,String)
            End If
            If (CoilEAT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(45).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(45).Value = CType(CoilEAT,String)
            End If
            If (ConnDiaWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(46).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(46).Value = CType(ConnDiaWater,String)
            End If
            If (ConnSideWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(47).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(47).Value = CType(ConnSideWater,String)
            End If
            If (ControlSide Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(48).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(48).Value = CType(ControlSide,String)
            End If
            If (ControlType Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(49).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(49).Value = CType(ControlType,String)
            End If
            If (Dewpoint Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(50).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(50).Value = CType(Dewpoint,String)
            End If
            If (DischargeFanLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(51).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(51).Value = CType(DischargeFanLpLevels,String)
            End If
            If (DischargeFanLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(52).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(52).Value = CType(DischargeFanLwLevels,String)
            End If
            If (DischargeFanNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(53).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(53).Value = CType(DischargeFanNC,String)
            End If
            If (DischargeLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(54).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(54).Value = CType(DischargeLpLevels,String)
            End If
            If (DischargeLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(55).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(55).Value = CType(DischargeLwLevels,String)
            End If
            If (DischargeNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(56).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(56).Value = CType(DischargeNC,String)
            End If
            If (DischargePriLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(57).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(57).Value = CType(DischargePriLpLevels,String)
            End If
            If (DischargePriLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(58).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(58).Value = CType(DischargePriLwLevels,String)
            End If
            If (DischargePriNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(59).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(59).Value = CType(DischargePriNC,String)
            End If
            If (DischDuctHeight Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(60).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(60).Value = CType(DischDuctHeight,String)
            End If
            If (DischDuctWidth Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(61).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(61).Value = CType(DischDuctWidth,String)
            End If
            If (DownStPress Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(62).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(62).Value = CType(DownStPress,String)
            End If
            If (ECMethod Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(63).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(63).Value = CType(ECMethod,String)
            End If
            If (EwtWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(64).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(64).Value = CType(EwtWater,String)
            End If
            If (FaceVelEDH Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(65).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(65).Value = CType(FaceVelEDH,String)
            End If
            If (FanAirflow Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(66).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(66).Value = CType(FanAirflow,String)
            End If
            If (FanMotorVolts Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(67).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(67).Value = CType(FanMotorVolts,String)
            End If
            If (FilterType Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(68).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(68).Value = CType(FilterType,String)
            End If
            If (FLA Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(69).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(69).Value = CType(FLA,String)
            End If
            If (FluidTubeVel Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(70).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(70).Value = CType(FluidTubeVel,String)
            End If
            If (FluidTypeWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(71).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(71).Value = CType(FluidTypeWater,String)
            End If
            If (GenericOptions Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(72).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(72).Value = CType(GenericOptions,String)
            End If
            If (GlycolWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(73).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(73).Value = CType(GlycolWater,String)
            End If
            If (GpmWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(74).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(74).Value = CType(GpmWater,String)
            End If
            If (HeaterType Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(75).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(75).Value = CType(HeaterType,String)
            End If
            If (HotSideDuct Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(76).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(76).Value = CType(HotSideDuct,String)
            End If
            If (HWCMethod Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(77).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(77).Value = CType(HWCMethod,String)
            End If
            If (InletSize Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(78).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(78).Value = CType(InletSize,String)
            End If
            If (InletSizeCold Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(79).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(79).Value = CType(InletSizeCold,String)
            End If
            If (InletSizeHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(80).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(80).Value = CType(InletSizeHot,String)
            End If
            If (InletStPress Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(81).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(81).Value = CType(InletStPress,String)
            End If
            If (KwEDH Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(82).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(82).Value = CType(KwEDH,String)
            End If
            If (LAT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(83).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(83).Value = CType(LAT,String)
            End If
            If (LwtWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(84).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(84).Value = CType(LwtWater,String)
            End If
            If (MaxAirflow.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(85).Value = CType(MaxAirflow.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(85).Value = Global.System.DBNull.Value
            End If
            If (MaxAirflowHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(86).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(86).Value = CType(MaxAirflowHot,String)
            End If
            If (MaxdpSignalCold Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(87).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(87).Value = CType(MaxdpSignalCold,String)
            End If
            If (MaxdpSignalHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(88).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(88).Value = CType(MaxdpSignalHot,String)
            End If
            If (MaxdpSignalTot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(89).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(89).Value = CType(MaxdpSignalTot,String)
            End If
            If (MBHWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(90).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(90).Value = CType(MBHWater,String)
            End If
            If (MCA Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(91).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(91).Value = CType(MCA,String)
            End If
            If (MinAirflow.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(92).Value = CType(MinAirflow.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(92).Value = Global.System.DBNull.Value
            End If
            If (MinAirflowHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(93).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(93).Value = CType(MinAirflowHot,String)
            End If
            If (MindpSignalCold Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(94).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(94).Value = CType(MindpSignalCold,String)
            End If
            If (MindpSignalHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(95).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(95).Value = CType(MindpSignalHot,String)
            End If
            If (MindpSignalTot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(96).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(96).Value = CType(MindpSignalTot,String)
            End If
            If (MinMix Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(97).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(97).Value = CType(MinMix,String)
            End If
            If (MinOperPs Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(98).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(98).Value = CType(MinOperPs,String)
            End If
            If (MinOperPt Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(99).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(99).Value = CType(MinOperPt,String)
            End If
            If (MinOpPressCold Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(100).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(100).Value = CType(MinOpPressCold,String)
            End If
            If (MinOpPressHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(101).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(101).Value = CType(MinOpPressHot,String)
            End If
            If (MOP Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(102).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(102).Value = CType(MOP,String)
            End If
            If (MotorHP Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(103).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(103).Value = CType(MotorHP,String)
            End If
            If (PhaseEDH Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(104).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(104).Value = CType(PhaseEDH,String)
            End If
            If (PrimaryEAT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(105).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(105).Value = CType(PrimaryEAT,String)
            End If
            If (PrimaryEATHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(106).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(106).Value = CType(PrimaryEATHot,String)
            End If
            If (RadiatedFanLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(107).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(107).Value = CType(RadiatedFanLpLevels,String)
            End If
            If (RadiatedFanLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(108).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(108).Value = CType(RadiatedFanLwLevels,String)
            End If
            If (RadiatedFanNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(109).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(109).Value = CType(RadiatedFanNC,String)
            End If
            If (RadiatedLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(110).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(110).Value = CType(RadiatedLpLevels,String)
            End If
            If (RadiatedLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(111).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(111).Value = CType(RadiatedLwLevels,String)
            End If
            If (RadiatedNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(112).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(112).Value = CType(RadiatedNC,String)
            End If
            If (RadiatedPriFanLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(113).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(113).Value = CType(RadiatedPriFanLpLevels,String)
            End If
            If (RadiatedPriFanLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(114).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(114).Value = CType(RadiatedPriFanLwLevels,String)
            End If
            If (RadiatedPriFanNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(115).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(115).Value = CType(RadiatedPriFanNC,String)
            End If
            If (RadiatedPriLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(116).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(116).Value = CType(RadiatedPriLpLevels,String)
            End If
            If (RadiatedPriLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(117).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(117).Value = CType(RadiatedPriLwLevels,String)
            End If
            If (RadiatedPriNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(118).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(118).Value = CType(RadiatedPriNC,String)
            End If
            If (ReheatAirflow Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(119).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(119).Value = CType(ReheatAirflow,String)
            End If
            If (RelHumidity Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(120).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(120).Value = CType(RelHumidity,String)
            End If
            If (ReturnEAT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(121).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(121).Value = CType(ReturnEAT,String)
            End If
            If (RowsWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(122).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(122).Value = CType(RowsWater,String)
            End If
            If (SelectedLining Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(123).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(123).Value = CType(SelectedLining,String)
            End If
            If (SensorCold Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(124).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(124).Value = CType(SensorCold,String)
            End If
            If (SensorHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(125).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(125).Value = CType(SensorHot,String)
            End If
            If (SensorTotal Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(126).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(126).Value = CType(SensorTotal,String)
            End If
            If (SoundProfile Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(127).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(127).Value = CType(SoundProfile,String)
            End If
            If (SpaceFanSoundLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(128).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(128).Value = CType(SpaceFanSoundLevels,String)
            End If
            If (SpacePriSoundLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(129).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(129).Value = CType(SpacePriSoundLevels,String)
            End If
            If (SpaceSoundLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(130).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(130).Value = CType(SpaceSoundLevels,String)
            End If
            If (StepsEDH Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(131).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(131).Value = CType(StepsEDH,String)
            End If
            If (UnitSize Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(132).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(132).Value = CType(UnitSize,String)
            End If
            If (VoltsEDH Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(133).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(133).Value = CType(VoltsEDH,String)
            End If
            If (Weight.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(134).Value = CType(Weight.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(134).Value = Global.System.DBNull.Value
            End If
            If (WpdWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(135).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(135).Value = CType(WpdWater,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(136).Value = CType(Original_ID,Integer)
            Me.Adapter.UpdateCommand.Parameters(137).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(138).Value = CType(Original_DeleteFlag,Boolean)
            If (Original_ProjectID.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(139).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(140).Value = CType(Original_ProjectID.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(139).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(140).Value = Global.System.DBNull.Value
            End If
            If (Original_ProjectNumber Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(141).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(142).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(141).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(142).Value = CType(Original_ProjectNumber,String)
            End If
            If (Original_ConfigString Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(143).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(144).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(143).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(144).Value = CType(Original_ConfigString,String)
            End If
            If (Original_ConfigVersion.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(145).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(146).Value = CType(Original_ConfigVersion.Value,Double)
            Else
                Me.Adapter.UpdateCommand.Parameters(145).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(146).Value = Global.System.DBNull.Value
            End If
            If (Original_DateAdded.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(147).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(148).Value = CType(Original_DateAdded.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(147).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(148).Value = Global.System.DBNull.Value
            End If
            If (Original_Description Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(149).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(150).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(149).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(150).Value = CType(Original_Description,String)
            End If
            If (Original_FamilyCode Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(151).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(152).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(151).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(152).Value = CType(Original_FamilyCode,String)
            End If
            If (Original_FloModel Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(153).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(154).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(153).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(154).Value = CType(Original_FloModel,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(155).Value = CType(0,Object)
            Me.Adapter.UpdateCommand.Parameters(156).Value = CType(Original_ImportFlag,Boolean)
            If (Original_LineNumber.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(157).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(158).Value = CType(Original_LineNumber.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(157).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(158).Value = Global.System.DBNull.Value
            End If
            If (Original_Location Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(159).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(160).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(159).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(160).Value = CType(Original_Location,String)
            End If
            If (Original_ModelCode Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(161).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(162).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(161).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(162).Value = CType(Original_ModelCode,String)
            End If
            If (Original_ModelFamily Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(163).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(164).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(163).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(164).Value = CType(Original_ModelFamily,String)
            End If
            If (Original_ProductClass Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(165).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(166).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(165).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(166).Value = CType(Original_ProductClass,String)
            End If
            If (Original_Quantity.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(167).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(168).Value = CType(Original_Quantity.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(167).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(168).Value = Global.System.DBNull.Value
            End If
            If (Original_Tag Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(169).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(170).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(169).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(170).Value = CType(Original_Tag,String)
            End If
            If (Original_AirFaceVel Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(171).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(172).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(171).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(172).Value = CType(Original_AirFaceVel,String)
            End If
            If (Original_AmpsEDH Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(173).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(174).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(173).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(174).Value = CType(Original_AmpsEDH,String)
            End If
            If (Original_ApdWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(175).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(176).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(175).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(176).Value = CType(Original_ApdWater,String)
            End If
            If (Original_AssyMinDeltaPs Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(177).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(178).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(177).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(178).Value = CType(Original_AssyMinDeltaPs,String)
            End If
            If (Original_AssyTotalAmps Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(179).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(180).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(179).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(180).Value = CType(Original_AssyTotalAmps,String)
            End If
            If (Original_CasingCode Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(181).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(182).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(181).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(182).Value = CType(Original_CasingCode,String)
            End If
            If (Original_CasingHeight Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(183).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(184).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(183).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(184).Value = CType(Original_CasingHeight,String)
            End If
            If (Original_CasingLength Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(185).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(186).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(185).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(186).Value = CType(Original_CasingLength,String)
            End If
            If (Original_CasingSize Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(187).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(188).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(187).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(188).Value = CType(Original_CasingSize,String)
            End If
            If (Original_CasingWidth Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(189).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(190).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(189).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(190).Value = CType(Original_CasingWidth,String)
            End If
            If (Original_CCMethod Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(191).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(192).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(191).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(192).Value = CType(Original_CCMethod,String)
            End If
            If (Original_CCapacity Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(193).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(194).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(193).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(194).Value = CType(Original_CCapacity,String)
            End If
            If (Original_CCAirFaceVel Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(195).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(196).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(195).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(196).Value = CType(Original_CCAirFaceVel,String)
            End If
            If (Original_CCAPD Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(197).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(198).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(197).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(198).Value = CType(Original_CCAPD,String)
            End If
            If (Original_CCConnDia Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(199).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(200).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(199).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(200).Value = CType(Original_CCConnDia,String)
            End If
            If (Original_CCConnSide Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(201).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(202).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(201).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(202).Value = CType(Original_CCConnSide,String)
            End If
            If (Original_CCEATWB Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(203).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(204).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(203).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(204).Value = CType(Original_CCEATWB,String)
            End If
            If (Original_CCEFT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(205).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(206).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(205).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(206).Value = CType(Original_CCEFT,String)
            End If
            If (Original_CCFluidTubeVel Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(207).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(208).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(207).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(208).Value = CType(Original_CCFluidTubeVel,String)
            End If
            If (Original_CCFluidType Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(209).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(210).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(209).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(210).Value = CType(Original_CCFluidType,String)
            End If
            If (Original_CCLAT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(211).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(212).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(211).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(212).Value = CType(Original_CCLAT,String)
            End If
            If (Original_CCLFT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(213).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(214).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(213).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(214).Value = CType(Original_CCLFT,String)
            End If
            If (Original_CCNbrCircuits Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(215).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(216).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(215).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(216).Value = CType(Original_CCNbrCircuits,String)
            End If
            If (Original_CCNbrRows Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(217).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(218).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(217).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(218).Value = CType(Original_CCNbrRows,String)
            End If
            If (Original_CCPctGlycol Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(219).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(220).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(219).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(220).Value = CType(Original_CCPctGlycol,String)
            End If
            If (Original_CCWaterflow Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(221).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(222).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(221).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(222).Value = CType(Original_CCWaterflow,String)
            End If
            If (Original_CCWPD Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(223).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(224).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(223).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(224).Value = CType(Original_CCWPD,String)
            End If
            If (Original_CircWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(225).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(226).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(225).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(226).Value = CType(Original_CircWater,String)
            End If
            If (Original_CoilEAT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(227).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(228).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(227).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(228).Value = CType(Original_CoilEAT,String)
            End If
            If (Original_ConnDiaWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(229).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(230).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(229).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(230).Value = CType(Original_ConnDiaWater,String)
            End If
            If (Original_ConnSideWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(231).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(232).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(231).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(232).Value = CType(Original_ConnSideWater,String)
            End If
            If (Original_ControlSide Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(233).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(234).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(233).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(234).Value = CType(Original_ControlSide,String)
            End If
            If (Original_ControlType Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(235).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(236).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(235).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(236).Value = CType(Original_ControlType,String)
            End If
            If (Original_Dewpoint Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(237).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(238).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(237).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(238).Value = CType(Original_Dewpoint,String)
            End If
            If (Original_DischargeFanLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(239).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(240).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(239).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(240).Value = CType(Original_DischargeFanLpLevels,String)
            End If
            If (Original_DischargeFanLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(241).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(242).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(241).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(242).Value = CType(Original_DischargeFanLwLevels,String)
            End If
            If (Original_DischargeFanNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(243).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(244).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(243).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(244).Value = CType(Original_DischargeFanNC,String)
            End If
            If (Original_DischargeLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(245).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(246).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(245).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(246).Value = CType(Original_DischargeLpLevels,String)
            End If
            If (Original_DischargeLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(247).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(248).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(247).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(248).Value = CType(Original_DischargeLwLevels,String)
            End If
            If (Original_DischargeNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(249).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(250).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(249).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(250).Value = CType(Original_DischargeNC,String)
            End If
            If (Original_DischargePriLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(251).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(252).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(251).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(252).Value = CType(Original_DischargePriLpLevels,String)
            End If
            If (Original_DischargePriLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(253).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(254).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(253).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(254).Value = CType(Original_DischargePriLwLevels,String)
            End If
            If (Original_DischargePriNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(255).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(256).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(255).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(256).Value = CType(Original_DischargePriNC,String)
            End If
            If (Original_DischDuctHeight Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(257).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(258).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(257).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(258).Value = CType(Original_DischDuctHeight,String)
            End If
            If (Original_DischDuctWidth Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(259).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(260).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(259).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(260).Value = CType(Original_DischDuctWidth,String)
            End If
            If (Original_DownStPress Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(261).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(262).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(261).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(262).Value = CType(Original_DownStPress,String)
            End If
            If (Original_ECMethod Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(263).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(264).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(263).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(264).Value = CType(Original_ECMethod,String)
            End If
            If (Original_EwtWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(265).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(266).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(265).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(266).Value = CType(Original_EwtWater,String)
            End If
            If (Original_FaceVelEDH Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(267).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(268).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(267).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(268).Value = CType(Original_FaceVelEDH,String)
            End If
            If (Original_FanAirflow Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(269).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(270).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(269).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(270).Value = CType(Original_FanAirflow,String)
            End If
            If (Original_FanMotorVolts Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(271).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(272).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(271).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(272).Value = CType(Original_FanMotorVolts,String)
            End If
            If (Original_FilterType Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(273).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(274).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(273).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(274).Value = CType(Original_FilterType,String)
            End If
            If (Original_FLA Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(275).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(276).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(275).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(276).Value = CType(Original_FLA,String)
            End If
            If (Original_FluidTubeVel Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(277).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(278).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(277).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(278).Value = CType(Original_FluidTubeVel,String)
            End If
            If (Original_FluidTypeWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(279).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(280).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(279).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(280).Value = CType(Original_FluidTypeWater,String)
            End If
            If (Original_GlycolWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(281).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(282).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(281).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(282).Value = CType(Original_GlycolWater,String)
            End If
            If (Original_GpmWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(283).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(284).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(283).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(284).Value = CType(Original_GpmWater,String)
            End If
            If (Original_HeaterType Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(285).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(286).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(285).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(286).Value = CType(Original_HeaterType,String)
            End If
            If (Original_HotSideDuct Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(287).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(288).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(287).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(288).Value = CType(Original_HotSideDuct,String)
            End If
            If (Original_HWCMethod Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(289).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(290).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(289).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(290).Value = CType(Original_HWCMethod,String)
            End If
            If (Original_InletSize Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(291).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(292).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(291).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(292).Value = CType(Original_InletSize,String)
            End If
            If (Original_InletSizeCold Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(293).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(294).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(293).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(294).Value = CType(Original_InletSizeCold,String)
            End If
            If (Original_InletSizeHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(295).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(296).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(295).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(296).Value = CType(Original_InletSizeHot,String)
            End If
            If (Original_InletStPress Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(297).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(298).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(297).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(298).Value = CType(Original_InletStPress,String)
            End If
            If (Original_KwEDH Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(299).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(300).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(299).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(300).Value = CType(Original_KwEDH,String)
            End If
            If (Original_LAT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(301).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(302).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(301).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(302).Value = CType(Original_LAT,String)
            End If
            If (Original_LwtWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(303).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(304).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(303).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(304).Value = CType(Original_LwtWater,String)
            End If
            If (Original_MaxAirflow.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(305).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(306).Value = CType(Original_MaxAirflow.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(305).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(306).Value = Global.System.DBNull.Value
            End If
            If (Original_MaxAirflowHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(307).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(308).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(307).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(308).Value = CType(Original_MaxAirflowHot,String)
            End If
            If (Original_MaxdpSignalCold Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(309).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(310).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(309).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(310).Value = CType(Original_MaxdpSignalCold,String)
            End If
            If (Original_MaxdpSignalHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(311).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(312).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(311).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(312).Value = CType(Original_MaxdpSignalHot,String)
            End If
            If (Original_MaxdpSignalTot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(313).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(314).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(313).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(314).Value = CType(Original_MaxdpSignalTot,String)
            End If
            If (Original_MBHWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(315).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(316).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(315).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(316).Value = CType(Original_MBHWater,String)
            End If
            If (Original_MCA Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(317).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(318).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(317).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(318).Value = CType(Original_MCA,String)
            End If
            If (Original_MinAirflow.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(319).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(320).Value = CType(Original_MinAirflow.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(319).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(320).Value = Global.System.DBNull.Value
            End If
            If (Original_MinAirflowHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(321).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(322).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(321).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(322).Value = CType(Original_MinAirflowHot,String)
            End If
            If (Original_MindpSignalCold Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(323).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(324).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(323).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(324).Value = CType(Original_MindpSignalCold,String)
            End If
            If (Original_MindpSignalHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(325).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(326).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(325).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(326).Value = CType(Original_MindpSignalHot,String)
            End If
            If (Original_MindpSignalTot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(327).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(328).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(327).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(328).Value = CType(Original_MindpSignalTot,String)
            End If
            If (Original_MinMix Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(329).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(330).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(329).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(330).Value = CType(Original_MinMix,String)
            End If
            If (Original_MinOperPs Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(331).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(332).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(331).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(332).Value = CType(Original_MinOperPs,String)
            End If
            If (Original_MinOperPt Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(333).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(334).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(333).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(334).Value = CType(Original_MinOperPt,String)
            End If
            If (Original_MinOpPressCold Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(335).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(336).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(335).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(336).Value = CType(Original_MinOpPressCold,String)
            End If
            If (Original_MinOpPressHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(337).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(338).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(337).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(338).Value = CType(Original_MinOpPressHot,String)
            End If
            If (Original_MOP Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(339).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(340).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(339).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(340).Value = CType(Original_MOP,String)
            End If
            If (Original_MotorHP Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(341).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(342).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(341).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(342).Value = CType(Original_MotorHP,String)
            End If
            If (Original_PhaseEDH Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(343).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(344).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(343).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(344).Value = CType(Original_PhaseEDH,String)
            End If
            If (Original_PrimaryEAT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(345).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(346).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(345).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(346).Value = CType(Original_PrimaryEAT,String)
            End If
            If (Original_PrimaryEATHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(347).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(348).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(347).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(348).Value = CType(Original_PrimaryEATHot,String)
            End If
            If (Original_RadiatedFanLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(349).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(350).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(349).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(350).Value = CType(Original_RadiatedFanLpLevels,String)
            End If
            If (Original_RadiatedFanLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(351).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(352).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(351).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(352).Value = CType(Original_RadiatedFanLwLevels,String)
            End If
            If (Original_RadiatedFanNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(353).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(354).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(353).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(354).Value = CType(Original_RadiatedFanNC,String)
            End If
            If (Original_RadiatedLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(355).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(356).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(355).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(356).Value = CType(Original_RadiatedLpLevels,String)
            End If
            If (Original_RadiatedLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(357).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(358).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(357).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(358).Value = CType(Original_RadiatedLwLevels,String)
            End If
            If (Original_RadiatedNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(359).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(360).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(359).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(360).Value = CType(Original_RadiatedNC,String)
            End If
            If (Original_RadiatedPriFanLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(361).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(362).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(361).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(362).Value = CType(Original_RadiatedPriFanLpLevels,String)
            End If
            If (Original_RadiatedPriFanLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(363).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(364).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(363).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(364).Value = CType(Original_RadiatedPriFanLwLevels,String)
            End If
            If (Original_RadiatedPriFanNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(365).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(366).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(365).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(366).Value = CType(Original_RadiatedPriFanNC,String)
            End If
            If (Original_RadiatedPriLpLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(367).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(368).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(367).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(368).Value = CType(Original_RadiatedPriLpLevels,String)
            End If
            If (Original_RadiatedPriLwLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(369).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(370).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(369).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(370).Value = CType(Original_RadiatedPriLwLevels,String)
            End If
            If (Original_RadiatedPriNC Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(371).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(372).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(371).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(372).Value = CType(Original_RadiatedPriNC,String)
            End If
            If (Original_ReheatAirflow Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(373).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(374).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(373).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(374).Value = CType(Original_ReheatAirflow,String)
            End If
            If (Original_RelHumidity Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(375).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(376).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(375).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(376).Value = CType(Original_RelHumidity,String)
            End If
            If (Original_ReturnEAT Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(377).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(378).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(377).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(378).Value = CType(Original_ReturnEAT,String)
            End If
            If (Original_RowsWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(379).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(380).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(379).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(380).Value = CType(Original_RowsWater,String)
            End If
            If (Original_SelectedLining Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(381).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(382).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(381).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(382).Value = CType(Original_SelectedLining,String)
            End If
            If (Original_SensorCold Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(383).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(384).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(383).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(384).Value = CType(Original_SensorCold,String)
            End If
            If (Original_SensorHot Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(385).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(386).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(385).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(386).Value = CType(Original_SensorHot,String)
            End If
            If (Original_SensorTotal Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(387).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(388).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(387).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(388).Value = CType(Original_SensorTotal,String)
            End If
            If (Original_SoundProfile Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(389).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(390).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(389).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(390).Value = CType(Original_SoundProfile,String)
            End If
            If (Original_SpaceFanSoundLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(391).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(392).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(391).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(392).Value = CType(Original_SpaceFanSoundLevels,String)
            End If
            If (Original_SpacePriSoundLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(393).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(394).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(393).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(394).Value = CType(Original_SpacePriSoundLevels,String)
            End If
            If (Original_SpaceSoundLevels Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(395).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(396).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(395).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(396).Value = CType(Original_SpaceSoundLevels,String)
            End If
            If (Original_StepsEDH Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(397).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(398).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(397).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(398).Value = CType(Original_StepsEDH,String)
            End If
            If (Original_UnitSize Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(399).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(400).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(399).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(400).Value = CType(Original_UnitSize,String)
            End If
            If (Original_VoltsEDH Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(401).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(402).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(401).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(402).Value = CType(Original_VoltsEDH,String)
            End If
            If (Original_Weight.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(403).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(404).Value = CType(Original_Weight.Value,Integer)
            Else
                Me.Adapter.UpdateCommand.Parameters(403).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(404).Value = Global.System.DBNull.Value
            End If
            If (Original_WpdWater Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(405).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(406).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(405).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(406).Value = CType(Original_WpdWater,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.UpdateCommand.Connection.State
            If ((Me.Adapter.UpdateCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.UpdateCommand.Connection.Open
            End If
            Try 
                Dim returnValue As Integer = Me.Adapter.UpdateCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.UpdateCommand.Connection.Close
                End If
            End Try
        End Function
    End Class
    
End Namespace
