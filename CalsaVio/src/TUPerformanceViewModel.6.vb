' Fills an OleDb command's parameters with a terminal unit selection for the current project,
' reading everything from this view model's current screen state. A single method walks the
' selection group by group in a fixed order: project and identity fields, airflow and pressures,
' then electric heat, hot water, cooling coil, duct type, sensor signals, dimensions, sound, fan
' motor and configuration. Panel visibility decides whether a group carries real values or DBNull.
' Building the parameters also writes TotalAmpDraw, MinDpSignals, MaxDpSignals and ConfigString
' back onto the view model, so calling it changes state as well as filling the command.
Imports GalaSoft.MvvmLight.Messaging
Imports SpreadsheetGear
Imports System.Data.OleDb
Imports System.ComponentModel


Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase


#Region " Declarations "


    'Cabinet properties

#End Region 'Declarations


#Region "Methods"

    ''' <summary>
    ''' Appends parameters to myCommand without clearing any that are already there. OleDb binds
    ''' parameters by position rather than by name, so the order of these Add calls has to match the
    ''' placeholders of the command text. The parameter names only help readability. Where a panel
    ''' is hidden, its slots are usually kept and filled with DBNull.Value, which holds later
    ''' parameters in their positions.
    ''' </summary>
    Public Sub SetupSaveCommandParameters_SelectionMode(ByVal myCommand As OleDbCommand)
        ' The project fields come from Globals.gCurrentProject, so a current project must be set
        ' before saving.
        myCommand.Parameters.Add(New OleDbParameter("ProjectID", Globals.gCurrentProject.ProjectID))
        myCommand.Parameters.Add(New OleDbParameter("ProjectNumber", Globals.SafeGet(Globals.gCurrentProject.ProjectNumber, "")))
        myCommand.Parameters.Add(New OleDbParameter("Description", Globals.SafeGet(Me.ModelDescShort, "")))

        myCommand.Parameters.Add(New OleDbParameter("FamilyCode", Globals.SafeGet(Me.FamilyCode, "")))

        myCommand.Parameters.Add(New OleDbParameter("FloModel", Globals.SafeGet(Me.FloModel, "")))

        myCommand.Parameters.Add(New OleDbParameter("ImportFlag", ImportFlag))

        ' A line number is kept only when it is non-empty and numeric. For example, "12" is saved
        ' as given, while "" or "A1" gets a new number from the project instead.
        If Not Me.LineNumber = "" AndAlso IsNumeric(Me.LineNumber) Then
            myCommand.Parameters.Add(New OleDbParameter("LineNumber", Me.LineNumber))
        Else
            ' New line numbers are issued per terminal family of the current project.
            myCommand.Parameters.Add(New OleDbParameter("LineNumber", Globals.gCurrentProject.GetNextLineNumber(Globals.gCurrentProject.TerminalFamily)))
        End If

        myCommand.Parameters.Add(New OleDbParameter("Location", Globals.SafeGet(Me.Location, "")))

        myCommand.Parameters.Add(New OleDbParameter("ModelCode", Globals.SafeGet(Me.ZenrodorModel, "")))

        myCommand.Parameters.Add(New OleDbParameter("ProductClass", Globals.SafeGet(Me.ProductClass, "")))

        ' Quantity is read through SafeGetInt with 0 as the fallback, unlike the text fields
        ' around it, which fall back to "".
        myCommand.Parameters.Add(New OleDbParameter("Quantity", Globals.SafeGetInt(Me.Qty, 0)))
        myCommand.Parameters.Add(New OleDbParameter("Tag", Globals.SafeGet(Me.Tag, "")))

        'Next Save the Coil info
        myCommand.Parameters.Add(New OleDbParameter("MaxAirflow", Me.SelectedMaxAirFlow))
        myCommand.Parameters.Add(New OleDbParameter("MinAirflow", Me.SelectedMinAirFlow))
        myCommand.Parameters.Add(New OleDbParameter("UnitSize", Globals.SafeGet(Me.SelectedUnitSize, "")))


        ' Pressures are stored as strings formatted by Format_INWC_Pressure with False as the
        ' second argument. The sensor signal values further down pass True instead.
        myCommand.Parameters.Add(New OleDbParameter("InletStPress", FormatterAndConverter.Format_INWC_Pressure(SelectedInletSP, False)))

        myCommand.Parameters.Add(New OleDbParameter("DownStPress", FormatterAndConverter.Format_INWC_Pressure(SelectedDownstreamSP, False)))
        myCommand.Parameters.Add(New OleDbParameter("MinOperPs", FormatterAndConverter.Format_INWC_Pressure(Min_dPs, False)))
        myCommand.Parameters.Add(New OleDbParameter("AssyMinDeltaPs", FormatterAndConverter.Format_INWC_Pressure(Me.AssyMinDeltaPS, False)))


        myCommand.Parameters.Add(New OleDbParameter("MinOperPt", FormatterAndConverter.Format_INWC_Pressure(MinOperPT, False)))
        myCommand.Parameters.Add(New OleDbParameter("SelectedLining", Me.SelectedLining))

        ' Sensor and control type are saved as descriptions looked up from their codes, not as the
        ' selected codes themselves. The control type lookup uses the TUFieldOptions table of
        ' TUDataDataSet.
        myCommand.Parameters.Add(New OleDbParameter("SensorCold", Me.GetFieldDescFromCode_Default("ColdAirflowSensor", Me.SelectedSensor)))
        myCommand.Parameters.Add(New OleDbParameter("ControlType", Me.GetControlTypeDescFromCode(Me.TUDataDataSet.TUFieldOptions, Me.SelectedControlType)))
        myCommand.Parameters.Add(New OleDbParameter("HeaterType", Me.SelectedCoil))

        ' Fan airflow only applies when the fan box panel is shown. Otherwise the slot is still
        ' added, with DBNull.
        If Not Me.FBPanelVisibility = Windows.Visibility.Visible Then
            myCommand.Parameters.Add(New OleDbParameter("FanAirflow", DBNull.Value))
        Else
            myCommand.Parameters.Add(New OleDbParameter("FanAirflow", Globals.SafeGet(Me.FanFlow, "")))
        End If



        myCommand.Parameters.Add(New OleDbParameter("SoundProfile", Globals.SafeGet(Me.SoundProfileName, "")))

        myCommand.Parameters.Add(New OleDbParameter("CasingCode", Globals.SafeGet(Me.CasingCode, "")))
        myCommand.Parameters.Add(New OleDbParameter("CasingSize", Globals.SafeGet(Me.SelectedCasingSize, "")))
        myCommand.Parameters.Add(New OleDbParameter("ReheatAirflow", Me.SelectedReheatAirFlow))
        myCommand.Parameters.Add(New OleDbParameter("PrimaryEAT", Globals.EmptyToSpace(Me.PrimaryAirTemp)))
        ' MOP and MCA are saved when either the electric coil panel or the fan box panel is
        ' visible. They are null only when both panels are hidden.
        If Me.ECPanelVisibility = Windows.Visibility.Visible OrElse Me.FBPanelVisibility = Windows.Visibility.Visible Then
            myCommand.Parameters.Add(New OleDbParameter("MOP", MOP.ToString))
            myCommand.Parameters.Add(New OleDbParameter("MCA", MCA.ToString))
        Else
            myCommand.Parameters.Add(New OleDbParameter("MOP", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("MCA", DBNull.Value))
        End If
        If Me.FBPanelVisibility = Windows.Visibility.Visible Then
            myCommand.Parameters.Add(New OleDbParameter("FilterType", Me.SelectedFanFilter))
            myCommand.Parameters.Add(New OleDbParameter("ReturnEAT", Globals.SafeGet(Me.ReturnAirTemp, "")))
        Else
            myCommand.Parameters.Add(New OleDbParameter("FilterType", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("ReturnEAT", DBNull.Value))
        End If


        'Save EDH fields if they are showing
        If Me.ECPanelVisibility = Windows.Visibility.Visible Then
            ' The electric heat group is written only while its panel is visible. Its seven slots
            ' match the DBNull branch below in both name and order.
            myCommand.Parameters.Add(New OleDbParameter("ECMethod", Me.SelectedElecMethod))
            Dim ElecKw As Double
            ' Capacity may be entered in kW or in MBH, but it is always stored in kW. MBH input is
            ' converted through Decimal and then back to Double.
            If Me.IsECapacityKW Then
                ElecKw = Me.ECapacity
            Else
                ElecKw = CDbl(Calculators.Convert_MBHtoKW(CDec(Me.ECapacity)))
            End If
            myCommand.Parameters.Add(New OleDbParameter("KwEDH", ElecKw.ToString))

            Dim AmpDraw As Double
            Dim volts() As String
            ' Splits the voltage/phase text into its two parts. For example, "208v/3Ø" loses its
            ' spaces and the Ø, then "v/" becomes "/", which gives "208/3" and splits into "208"
            ' and "3". The text must contain a slash, because index 1 is read below as the phase.
            volts = Me.SelectedECVoltPhase.Replace(" ", "").Replace("Ø", "").Replace("v/", "/").Split("/"c)
            ' Amps are calculated from the original voltage/phase string, not from the split
            ' parts.
            AmpDraw = TUCalculator.Calculate_ElecCoil_Amps(Me.SelectedECVoltPhase, CDec(ElecKw))
            ' AwayFromZero rounds a tie such as 12.25 up to 12.3. The default banker's rounding
            ' would give 12.2.
            AmpDraw = Math.Round(AmpDraw, 1, MidpointRounding.AwayFromZero)
            ' Recomputes and stores TotalAmpDraw on the view model as a side effect, so the screen
            ' value changes whenever a save runs.
            Me.TotalAmpDraw = Math.Round(Me.GetTotalAmpDraw, 1, MidpointRounding.AwayFromZero)

            myCommand.Parameters.Add(New OleDbParameter("StepsEDH", Me.SelectedSteps))
            myCommand.Parameters.Add(New OleDbParameter("VoltsEDH", CStr(volts(0))))
            myCommand.Parameters.Add(New OleDbParameter("PhaseEDH", CStr(volts(1))))
            myCommand.Parameters.Add(New OleDbParameter("AmpsEDH", CStr(AmpDraw.ToString)))
            myCommand.Parameters.Add(New OleDbParameter("AssyTotalAmps", Me.TotalAmpDraw.ToString))

        Else
            ' The hidden branch writes the same seven names in the same order, which keeps the
            ' positional slots aligned.
            myCommand.Parameters.Add(New OleDbParameter("ECMethod", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("KwEDH", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("StepsEDH", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("VoltsEDH", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("PhaseEDH", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("AmpsEDH", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("AssyTotalAmps", DBNull.Value))
        End If

        ' Index 0 of AirPD, FluidPD and Nbr_Circuits holds the hot water heating coil. The cooling
        ' coil section reads index 1.
        If Me.HWPanelVisibility = Windows.Visibility.Visible Then
            myCommand.Parameters.Add(New OleDbParameter("HWCMethod", Me.SelectedHWMethod))
            myCommand.Parameters.Add(New OleDbParameter("ApdWater", FormatterAndConverter.Format_INWC_Pressure(CDbl(Me.AirPD(0)), False)))
            myCommand.Parameters.Add(New OleDbParameter("CircWater", Globals.EmptyToSpace(Me.Nbr_Circuits(0))))


            myCommand.Parameters.Add(New OleDbParameter("ConnSideWater", Me.ConnSideWater))
            myCommand.Parameters.Add(New OleDbParameter("ConnDiaWater", Me.ConnDiaWater))

            myCommand.Parameters.Add(New OleDbParameter("EwtWater", Me.HW_EFT))

            myCommand.Parameters.Add(New OleDbParameter("FluidTypeWater", Me.SelectedFluidType))
            myCommand.Parameters.Add(New OleDbParameter("GlycolWater", Me.PctGlycol))

            myCommand.Parameters.Add(New OleDbParameter("GpmWater", Me.WaterFlow))
            myCommand.Parameters.Add(New OleDbParameter("LwtWater", Me.HW_LFT))
            ' Capacity is stored in MBH. A kW entry is converted first and saved as a string,
            ' while an MBH entry is passed through unchanged.
            If Me.IsHWCapacityMBH Then
                myCommand.Parameters.Add(New OleDbParameter("MBHWater", Me.HWCapacity))
            Else
                Dim MBH As Decimal
                MBH = CType(Me.HWCapacity, Decimal)
                MBH = Calculators.Convert_KWtoMBH(MBH)
                myCommand.Parameters.Add(New OleDbParameter("MBHWater", MBH.ToString))
            End If
            myCommand.Parameters.Add(New OleDbParameter("RowsWater", Globals.EmptyToSpace(Me.HW_NbrRows)))
            myCommand.Parameters.Add(New OleDbParameter("WpdWater", FluidPD(0).ToString))
            myCommand.Parameters.Add(New OleDbParameter("AirFaceVel", Me.AirFaceVelocity.ToString))
            myCommand.Parameters.Add(New OleDbParameter("FluidTubeVel", Me.FluidTubeVelocity.ToString))

            'Save shared EAT/LAT
            myCommand.Parameters.Add(New OleDbParameter("CoilEAT", Globals.EmptyToSpace(Me.CoilEAT)))
            ' The leaving air temperature is taken from MinLAT. Together with CoilEAT it is shared
            ' by the hot water and electric coils, so it is saved here for hot water and again in
            ' the branch below for electric heat.
            myCommand.Parameters.Add(New OleDbParameter("LAT", Globals.EmptyToSpace(Me.MinLAT)))

        Else
            myCommand.Parameters.Add(New OleDbParameter("HWCMethod", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("ApdWater", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("CircWater", DBNull.Value))


            myCommand.Parameters.Add(New OleDbParameter("ConnSideWater", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("ConnDiaWater", DBNull.Value))

            myCommand.Parameters.Add(New OleDbParameter("EwtWater", DBNull.Value))

            myCommand.Parameters.Add(New OleDbParameter("FluidTypeWater", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("GlycolWater", DBNull.Value))

            myCommand.Parameters.Add(New OleDbParameter("GpmWater", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("LwtWater", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("MBHWater", DBNull.Value))

            myCommand.Parameters.Add(New OleDbParameter("RowsWater", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("WpdWater", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("AirFaceVel", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("FluidTubeVel", DBNull.Value))
            ' When hot water is hidden but electric heat is shown, the shared coil temperatures
            ' are still saved, using SafeGet rather than EmptyToSpace. With both panels hidden
            ' they become DBNull.
            If Me.ECPanelVisibility = Windows.Visibility.Visible Then
                myCommand.Parameters.Add(New OleDbParameter("CoilEAT", Globals.SafeGet(Me.CoilEAT, "")))
                myCommand.Parameters.Add(New OleDbParameter("LAT", Globals.SafeGet(Me.MinLAT, "")))
            Else
                myCommand.Parameters.Add(New OleDbParameter("CoilEAT", DBNull.Value))
                myCommand.Parameters.Add(New OleDbParameter("LAT", DBNull.Value))
            End If

        End If
        ' Cooling coil parameters are added only while the panel is visible, and there is no
        ' DBNull branch. The number of parameters in the command therefore depends on this panel's
        ' visibility.
        If Me.CoolCoilPanelVisibility = Windows.Visibility.Visible Then
            myCommand.Parameters.Add(New OleDbParameter("CCMethod", Me.CCMethod))
            myCommand.Parameters.Add(New OleDbParameter("CCapacity", Me.CCapacity.ToString))
            myCommand.Parameters.Add(New OleDbParameter("CCAirFaceVel", Me.CC_AirFaceVelocity.ToString))
            ' The cooling coil reads index 1 of AirPD, FluidPD and Nbr_Circuits.
            myCommand.Parameters.Add(New OleDbParameter("CCAPD", FormatterAndConverter.Format_INWC_Pressure(CDbl(Me.AirPD(1)), False)))
            myCommand.Parameters.Add(New OleDbParameter("CCWPD", Me.FluidPD(1).ToString))
            myCommand.Parameters.Add(New OleDbParameter("CCConnDia", Globals.SafeGet(Me.CC_ConnDia, "")))
            myCommand.Parameters.Add(New OleDbParameter("CCConnSide", Globals.SafeGet(Me.CC_ConnSide, "")))
            myCommand.Parameters.Add(New OleDbParameter("CCEATWB", Globals.SafeGet(Me.CC_CoilEAT_WB, "")))
            myCommand.Parameters.Add(New OleDbParameter("CCEFT", Me.CC_EFT.ToString))
            myCommand.Parameters.Add(New OleDbParameter("CCFluidTubeVel", Me.CC_FluidTubeVelocity.ToString))
            myCommand.Parameters.Add(New OleDbParameter("CCFluidType", Globals.SafeGet(Me.CC_FluidType, "")))
            myCommand.Parameters.Add(New OleDbParameter("CCLAT", Globals.SafeGet(Me.CC_CoilLAT, "")))
            myCommand.Parameters.Add(New OleDbParameter("CCLFT", Me.CC_LFT.ToString))
            myCommand.Parameters.Add(New OleDbParameter("CCNbrCircuits", Me.Nbr_Circuits(1)))
            myCommand.Parameters.Add(New OleDbParameter("CCNbrRows", Globals.SafeGet(Me.CC_NbrRows, "")))
            myCommand.Parameters.Add(New OleDbParameter("CCPctGlycol", Me.CC_PctGlycol.ToString))
            myCommand.Parameters.Add(New OleDbParameter("CCWaterflow", Me.CC_WaterFlow.ToString))
            myCommand.Parameters.Add(New OleDbParameter("Dewpoint", Globals.SafeGet(Me.Dewpoint, "")))
            myCommand.Parameters.Add(New OleDbParameter("RelHumidity", Globals.SafeGet(Me.RelHumidity, "")))

        End If

        ' Dual duct and single duct terminals add different parameter sets: nine for dual duct and
        ' two for single duct. The command text has to suit the terminal type that is being saved.
        If Me.IsDualDuctTerminal Then
            'Dual Duct Terminal
            myCommand.Parameters.Add(New OleDbParameter("InletSizeCold", Globals.SafeGet(Me.SelectedInletSize, "")))
            myCommand.Parameters.Add(New OleDbParameter("InletSizeHot", Globals.SafeGet(Me.InletSizeHot, "")))
            myCommand.Parameters.Add(New OleDbParameter("MaxAirflowHot", Globals.SafeGet(Me.PriMaxAirflowHot, "")))
            myCommand.Parameters.Add(New OleDbParameter("MinAirflowHot", Globals.SafeGet(Me.PriMinAirflowHot, "")))
            myCommand.Parameters.Add(New OleDbParameter("PrimaryEATHot", Globals.SafeGet(Me.PrimaryAirTempHot, "")))

            myCommand.Parameters.Add(New OleDbParameter("SensorHot", Me.GetFieldDescFromCode_Default("HotAirflowSensor", Me.HotAirflowSensor)))
            myCommand.Parameters.Add(New OleDbParameter("SensorTotal", Me.GetFieldDescFromCode_Default("TotalAirflowSensor", Me.TotalAirflowSensor)))

            ' The hot side duct value comes from the same ControlSide property that single duct
            ' terminals save as ControlSide.
            myCommand.Parameters.Add(New OleDbParameter("HotSideDuct", Globals.SafeGet(Me.ControlSide, "")))
            myCommand.Parameters.Add(New OleDbParameter("MinOpPressHot", FormatterAndConverter.Format_INWC_Pressure(Me.MinDPS_Hot, False)))
            myCommand.Parameters.Add(New OleDbParameter("MinOpPressCold", FormatterAndConverter.Format_INWC_Pressure(Me.MinDPS_Cold, False)))
        Else
            'Single Duct Terminal
            myCommand.Parameters.Add(New OleDbParameter("InletSize", Globals.SafeGet(Me.SelectedInletSize, "")))
            myCommand.Parameters.Add(New OleDbParameter("ControlSide", Globals.SafeGet(Me.ControlSide, "")))
        End If

        ' GetAirflowSensorSignal returns the minimum-flow signals when passed False and the
        ' maximum-flow signals when passed True. Both results are kept in class fields, and each
        ' array is read as 0 = cold, 1 = hot and 2 = total flow sensor.
        MinDpSignals = TUCalculator.GetAirflowSensorSignal(Me, False)
        MaxDpSignals = TUCalculator.GetAirflowSensorSignal(Me, True)

        myCommand.Parameters.Add(New OleDbParameter("MaxdpSignalCold", FormatterAndConverter.Format_INWC_Pressure(MaxDpSignals(0), True))) 'maxdp for COLD SENSOR
        myCommand.Parameters.Add(New OleDbParameter("MindpSignalCold", FormatterAndConverter.Format_INWC_Pressure(MinDpSignals(0), True))) 'mindp for COLD SENSOR
        myCommand.Parameters.Add(New OleDbParameter("MaxdpSignalHot", FormatterAndConverter.Format_INWC_Pressure(MaxDpSignals(1), True))) 'maxdp for HOT SENSOR
        myCommand.Parameters.Add(New OleDbParameter("MindpSignalHot", FormatterAndConverter.Format_INWC_Pressure(MinDpSignals(1), True))) 'mindp for HOT SENSOR

        myCommand.Parameters.Add(New OleDbParameter("MaxdpSignalTot", FormatterAndConverter.Format_INWC_Pressure(MaxDpSignals(2), True))) 'maxdp for TOTAL FLOW SENSOR
        myCommand.Parameters.Add(New OleDbParameter("MindpSignalTot", FormatterAndConverter.Format_INWC_Pressure(MinDpSignals(2), True))) 'mindp for TOTAL FLOW SENSOR


        ' Zero dimensions go through ReturnEmptyIfZero instead of being saved as 0.
        myCommand.Parameters.Add(New OleDbParameter("CasingHeight", Globals.ReturnEmptyIfZero(Me.CasingHeight)))
        myCommand.Parameters.Add(New OleDbParameter("CasingWidth", Globals.ReturnEmptyIfZero(Me.CasingWidth)))
        myCommand.Parameters.Add(New OleDbParameter("CasingLength", Globals.ReturnEmptyIfZero(Me.CasingLength)))
        myCommand.Parameters.Add(New OleDbParameter("DischDuctHeight", Globals.ReturnEmptyIfZero(Me.DischDuctHeight)))
        myCommand.Parameters.Add(New OleDbParameter("DischDuctWidth", Globals.ReturnEmptyIfZero(Me.DischDuctWidth)))
        ' The sound parameters from SaveSoundParameters_SelectionMode are appended right after
        ' Weight. Their position therefore falls between Weight and MotorHP.
        myCommand.Parameters.Add(New OleDbParameter("Weight", Me.Weight))

        'Save sound data
        SaveSoundParameters_SelectionMode(myCommand)

        ' Fan motor data is saved only with the fan box panel visible. Otherwise its three slots
        ' are DBNull.
        If Me.FBPanelVisibility = Windows.Visibility.Visible Then
            myCommand.Parameters.Add(New OleDbParameter("MotorHP", Globals.SafeGet(Me.FanHorsepower, "")))
            myCommand.Parameters.Add(New OleDbParameter("FanMotorVolts", Globals.SafeGet(Me.FanSupplyMotorVoltage, "")))

            myCommand.Parameters.Add(New OleDbParameter("FLA", Me.FanMotorFLA.ToString))
        Else
            myCommand.Parameters.Add(New OleDbParameter("MotorHP", DBNull.Value))
            myCommand.Parameters.Add(New OleDbParameter("FanMotorVolts", DBNull.Value))

            myCommand.Parameters.Add(New OleDbParameter("FLA", DBNull.Value))

        End If

        Dim ValueString As String

        ' Reads the FLOConfigDefinition column of the model currently selected in
        ' ModelsViewSource, so a current item must exist when this runs.
        ValueString = Globals.SafeGet(Me.ModelsViewSource.View.CurrentItem("FLOConfigDefinition"), "")
        myCommand.Parameters.Add(New OleDbParameter("GenericOptions", Me.GetGenericOptionsString(ValueString)))

        ' The configuration string is rebuilt from the screen, passing the previous ConfigString
        ' as input. The result is stored back on the view model before it is saved, so the saved
        ' and displayed values match.
        Me.ConfigString = Me.ConfigMaker.MakeConfigFromScreen(Me, Me.ZenrodorModel, Me.ImportFlag, Me.ConfigString).Value
        myCommand.Parameters.Add(New OleDbParameter("ConfigString", Globals.SafeGet(Me.ConfigString, "")))
        myCommand.Parameters.Add(New OleDbParameter("ConfigVersion", Me.ConfigVersion))

    End Sub


#End Region 'Methods

End Class
