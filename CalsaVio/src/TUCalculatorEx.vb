Imports System.Windows
Imports GalaSoft.MvvmLight

Imports GalaSoft.MvvmLight.Messaging


Partial Public Class TUCalculatorEx


#Region "Properties and Variables"

    'Any other TUProperties and variables in other parts of Partial class

    Public OutputTable As DataTable
    Public EventLogger As List(Of String)

    Private Settings As TULineItemSettings
    Private CurrentIteration As TUCalcIteration
    Private CurrentResults As TUCalcResults
    Private UserCriteria As TUCalcIteration
    Private IterationsToSolve As List(Of TUCalcIteration)
    Private Calculations As List(Of PerformanceCalculation)

    Private Results As List(Of TUCalcResults)
    Private Interpolator As DataInterpolator

    Private LoggingEnabled As Boolean
    Private EnableTracking As Boolean
    Private FinishedSuccessfully As Boolean
    Private WorkerCancelled As Boolean

    Private iNumItemsToProcess As Integer
    Private iNumItemsProcessed As Integer
    ''' <summary>
    ''' The share of progress in percent that each iteration adds.
    ''' </summary>
    Private dcProgressDelta As Decimal
    Private CompletedCalculations As Int32

    Private worker As System.ComponentModel.BackgroundWorker
    Private ucProgress As ucProgressWindow
    Private vmProgress As ProgressWindowViewModel

#End Region

#Region "Initialization and Set up"
    Public Sub New(Optional ByVal bTrack As Boolean = True)
        EnableTracking = bTrack

        ResetData()

        ' Cancel messages reach HandleCancelTracking only when tracking is enabled.
        If EnableTracking Then
            'register messages 
            Messenger.Default.Register(Of CancelProgressTracking)(Me, AddressOf Me.HandleCancelTracking)
        End If

    End Sub

    Private Sub ResetData()
        Settings = New TULineItemSettings
        Results = New List(Of TUCalcResults)
        OutputTable = New UserDataDataSet.TUMasterScheduleDataTable
        EventLogger = New List(Of String)
        Interpolator = New DataInterpolator
        CurrentIteration = Nothing
        CurrentResults = Nothing

        worker = Nothing
        ucProgress = Nothing

        LoggingEnabled = True
        CompletedCalculations = 0
    End Sub

    Public Sub SaveLineItemSettings(ByVal vm As TUPerformanceViewModel)
        Dim NewSettings As New TULineItemSettings

        NewSettings.TUDataSet = vm.TUDataDataSet

        'Attenuation Profiles (used to get ceiling effect data)
        NewSettings.AttenuationProfileRow = Nothing
        If UtilityFunctions.IsValidViewSource(vm.AttenuationProfilesViewSource, True) Then
            NewSettings.AttenuationProfileRow = CType(vm.AttenuationProfilesViewSource.View.CurrentItem, DataRowView).Row
        End If
        NewSettings.AttenuationProfiles = vm.AttenuationProfiles

        'ModelFamily and Model Type
        NewSettings.ModelRow = CType(vm.ModelsViewSource.View.CurrentItem, DataRowView).Row

        'Default Fan Filter
        If UtilityFunctions.IsValidViewSource(vm.TUFanReturnFilterViewSource, True) Then
            NewSettings.FanFilterRow = CType(vm.TUFanReturnFilterViewSource.View.CurrentItem, DataRowView).Row
        Else
            NewSettings.FanFilterRow = Nothing
        End If

        'Default values (from current project defaults)
        NewSettings.IsMetric = gCurrentProject.Defaults.IsMetric
        NewSettings.DefaultAltitude = gCurrentProject.Defaults.Altitude
        NewSettings.DefaultSSPW = gCurrentProject.Defaults.SSPW
        NewSettings.DefaultReturnAirTemp = gCurrentProject.Defaults.ReturnAirTemp

        'initial settings for calculations
        NewSettings.Filled = True
        NewSettings.AutoMode = IsAutoModeSelected()
        NewSettings.DoCoilCalculations = True
        NewSettings.DoSoundCalculations = True
        NewSettings.LogCalculationsToFile = vm.LogCalculationsToFile

        'when SoundElbowAttached is set to NO and the model has a sound elbow that the customer CAN add to the default
        ' then for sound calculations we must adjust (* by 0.9). The calculator uses the select elbow true/false for this
        NewSettings.SoundElbowAttached = vm.SoundElbowAttached
        NewSettings.BellmouthAttached = vm.BellmouthAttached

        'model(s)
        NewSettings.FloModel = vm.FloModel
        NewSettings.ZenrodorModel = vm.ZenrodorModel
        NewSettings.ModelType = vm.ModelType
        NewSettings.ModelID = SafeGetInt(vm.ModelsViewSource.View.CurrentItem("ID"), 0)

        'Dual Duct Primary Inlet Side
        NewSettings.IsDualDuctTerminal = vm.IsDualDuctTerminal

        ' Customer input values
        NewSettings.InletSize = "Auto"
        ' InletSize is always "Auto" from this path, so the calculator always enumerates inlet,
        ' casing and unit combinations.
        NewSettings.InletSizeCode = 0
        NewSettings.UnitSize = SafeGet(vm.SelectedUnitSize, "")
        NewSettings.UnitSizeCode = vm.UnitSizeCode
        NewSettings.CasingCode = SafeGet(vm.CasingCode, "")
        NewSettings.CasingSize = SafeGet(vm.SelectedCasingSize, "")
        NewSettings.InsulationCode = SafeGet(vm.SelectedLining, "")
        NewSettings.InsulationID = vm.InsulationID
        NewSettings.ControlType = SafeGet(vm.SelectedControlType, "")
        NewSettings.ControlSide = SafeGet(vm.ControlSide, "")
        ' Sensor order is selected sensor, hot airflow sensor, then total airflow sensor.
        NewSettings.Sensors = New String() {vm.SelectedSensor, vm.HotAirflowSensor, vm.TotalAirflowSensor}
        NewSettings.SoundProfile = SafeGet(vm.SoundProfileName, "")
        NewSettings.PrimaryMaxAirflow = SafeGetInt(vm.SelectedMaxAirFlow, 0)
        NewSettings.PrimaryMinAirflow = SafeGetInt(vm.SelectedMinAirFlow, 0)
        NewSettings.PriMaxAirflowHot = SafeGetInt(vm.PriMaxAirflowHot, 0)
        NewSettings.PriMinAirflowHot = SafeGetInt(vm.PriMinAirflowHot, 0)
        NewSettings.ReheatAirflow = SafeGetInt(vm.SelectedReheatAirFlow, 0)
        ' PrimaryCFM is recomputed for each iteration in DoCalculations.
        NewSettings.PrimaryCFM = 0 'set this later
        NewSettings.MaxPrimaryCFM = CInt(vm.MaxPrimaryCFM)
        '-------------------------------------------------------
        'Below, if these values are not present from the calc engine, then just set to the current project defaults
        '-------------------------------------------------------
        Dim dblPrimary As Double = 0
        Dim dblReturn As Double = 0
        dblPrimary = SafeGetDbl(vm.PrimaryAirTemp, CDbl(vm.GetDefaultColdPrimaryTemp()))
        ' The return air fallback reads the new project default held in NewSettings.
        dblReturn = SafeGetDbl(vm.ReturnAirTemp, NewSettings.DefaultReturnAirTemp)
        NewSettings.PrimaryAirTemp = dblPrimary
        NewSettings.PrimaryAirTempHot = SafeGetDbl(vm.PrimaryAirTempHot, 0)
        NewSettings.ReturnAirTemp = dblReturn
        NewSettings.InletSP = SafeGetDbl(vm.SelectedInletSP, 0)
        NewSettings.DownstreamSP = SafeGetDbl(vm.SelectedDownstreamSP, 0)
        NewSettings.MinOperPS = SafeGetDbl(vm.Min_dPs, 0)
        NewSettings.MinOperPS_Cold = SafeGetDbl(vm.MinDPS_Cold, 0)
        NewSettings.DischargeNC = vm.DischargeNCMax
        NewSettings.RadiatedNC = vm.RadiatedNCMax
        NewSettings.OperatingPsMax = vm.OperatingPsMax
        NewSettings.SignalMaxDPLimit = vm.SignalMaxDPLimit
        NewSettings.SignalMinDPLimit = vm.SignalMinDPLimit
        NewSettings.SelectedCoil = SafeGet(vm.SelectedCoil, "")
        NewSettings.CoilLAT = SafeGetDbl(vm.MinLAT, 0)
        NewSettings.RowCalcTimeLimit = vm.RowCalcTimeLimit

        NewSettings.HWCMethod = SafeGet(vm.SelectedHWMethod, "")
        NewSettings.HWC_RowsText = vm.HW_NbrRows
        NewSettings.HWC_Rows = SafeGetInt(vm.HW_NbrRows, 0)
        NewSettings.Waterflow = vm.WaterFlow
        NewSettings.HW_EFT = vm.HW_EFT
        NewSettings.HW_LFT = vm.HW_LFT
        NewSettings.HWCapacity = vm.HWCapacity
        NewSettings.IsHWCapacityKW = vm.IsHWCapacityKW
        NewSettings.FluidType = vm.SelectedFluidType
        NewSettings.PctGlycol = vm.PctGlycol
        NewSettings.HWC_ConnSide = vm.ConnSideWater

        NewSettings.ECMethod = SafeGet(vm.SelectedElecMethod, "")
        NewSettings.ECVoltPhase = vm.SelectedECVoltPhase
        NewSettings.ECSteps = vm.SelectedSteps
        NewSettings.ECoilCapacity = vm.ECapacity
        NewSettings.IsECapacityKW = vm.IsECapacityKW
        NewSettings.SpaceHeatingLoadMBH = CDec(SafeGetDbl(vm.SpaceHeatingLoad, 0))
        If vm.IsSpaceHeatingLoadKW Then NewSettings.SpaceHeatingLoadMBH = Calculators.Convert_KWtoMBH(NewSettings.SpaceHeatingLoadMBH)
        NewSettings.FanAirflow = SafeGetInt(vm.FanFlow, 0)
        NewSettings.FanFilter = vm.SelectedFanFilter

        NewSettings.FanMotorFLA = vm.FanMotorFLA
        NewSettings.FanMotorHP = vm.FanHorsepower
        NewSettings.FanMotorVolts = vm.FanSupplyMotorVoltage

        NewSettings.CC_HeatMode = vm.CC_HeatMode
        NewSettings.ECPanelVisibility = vm.ECPanelVisibility
        NewSettings.HWPanelVisibility = vm.HWPanelVisibility
        NewSettings.FBPanelVisibility = vm.FBPanelVisibility
        NewSettings.CoolCoilPanelVisibility = vm.CoolCoilPanelVisibility

        'Default Current Project Settings
        NewSettings.Altitude = gCurrentProject.Defaults.Altitude
        NewSettings.MaxFluidFlow = gCurrentProject.Defaults.MaxFluidFlow
        NewSettings.MaxFluidPD = gCurrentProject.Defaults.MaxFluidPD

        'Attached Options
        Dim AttachedSettings As DataTable = New dsCalcOutput.TUItemOptionDataTable()
        AddAttachedSettingRow(AttachedSettings, "BellmouthAttached", vm.BellmouthAttached.ToString)
        AddAttachedSettingRow(AttachedSettings, "FanFilterCode", SafeGet(vm.FanFilterCode, ""))
        AddAttachedSettingRow(AttachedSettings, "SoundElbowAttached", vm.SoundElbowAttached.ToString)
        AddAttachedSettingRow(AttachedSettings, "ECMChecked", vm.ECMChecked.ToString)


        NewSettings.AttachedSettings = AttachedSettings

        ' Initialize resets the calculator, so any earlier results and output rows are discarded.
        Me.Initialize(NewSettings)
    End Sub
    '-------------------------------------------------------------------------------------------
    Public Shared Sub AddAttachedSettingRow(ByVal dt As System.Data.DataTable, ByVal strOptionName As String, ByVal strOptionValue As String)
        Dim newRow As DataRow = dt.NewRow
        newRow("OptionName") = strOptionName
        newRow("OptionValue") = strOptionValue
        ' The row is added from its ItemArray, so a new row holding copies of the values goes into
        ' the table and newRow itself stays detached.
        dt.Rows.Add(newRow.ItemArray)
        ' AcceptChanges marks every row in the table as unchanged, so row states cannot be used to
        ' find options added here.
        dt.AcceptChanges()

    End Sub


    Public Sub Initialize(ByVal newInputs As TULineItemSettings)
        ' ResetData replaces Settings, Results, OutputTable and EventLogger, so references to
        ' those objects taken before this call no longer see new results.
        ResetData()

        Me.Settings = newInputs

        'Setting the initial values on this iteration sets up the "rules" we will use for all other iterations (so that we send the right
        'primary flows, airflow and pressures to each of the equipment calculators
        Me.UserCriteria = New TUCalcIteration
        'this is mainly because the model and or type can be auto selected by this calculator
        Me.UserCriteria.Id = 1   'firstest
        Me.UserCriteria.FloModel = Me.Settings.FloModel
        Me.UserCriteria.ModelType = Me.Settings.ModelType

        Me.UserCriteria.InletSize = Me.Settings.InletSize
        Me.UserCriteria.UnitSize = Me.Settings.UnitSize
        Me.UserCriteria.CasingSize = Me.Settings.CasingSize
        Me.UserCriteria.PrimaryMaxAirflow = Me.Settings.PrimaryMaxAirflow
        Me.UserCriteria.PrimaryMinAirflow = Me.Settings.PrimaryMinAirflow
        Me.UserCriteria.PrimaryMaxAirflowHot = Me.Settings.PriMaxAirflowHot
        Me.UserCriteria.PrimaryMinAirflowHot = Me.Settings.PriMinAirflowHot

        Me.UserCriteria.DischargeNC = CDec(Me.Settings.DischargeNC)
        Me.UserCriteria.RadiatedNC = CDec(Me.Settings.RadiatedNC)
        Me.UserCriteria.OperatingPsMax = CDec(Me.Settings.OperatingPsMax)
        Me.UserCriteria.SignalMaxDPLimit = Me.Settings.SignalMaxDPLimit
        Me.UserCriteria.SignalMinDPLimit = Me.Settings.SignalMinDPLimit

        ' Codes are converted after the sizes above are copied into UserCriteria, because the
        ' conversions read them from there.
        Me.UserCriteria.InletSizeCode = ConvertInletSizeToInletSizeCode(Me.Settings.TUDataSet.TUInletSizeList, UserCriteria.InletSize, Me.Settings.IsMetric)
        Me.UserCriteria.UnitSizeCode = ConvertUnitSizeToUnitCode(Me.Settings.TUDataSet.TUUnitSize, UserCriteria.UnitSize, UserCriteria.FloModel)

        'Set min and max airflow based on user inputs (could be changed based on max user input by step below.
        Me.SetPrimaryAirflowLimits(Me.UserCriteria)
        ' The airflow limits are set before the DP signals for this iteration.
        Me.SetDPSignalsForIteration(Me.UserCriteria)

    End Sub
#End Region

#Region "Calculate"
    Public Sub Calculate()

        ClearProgressFields()
        DisposeOfWorker()

        ' With tracking, the calculation goes through Calculate_WithTracking instead of running
        ' directly here.
        If EnableTracking Then
            Calculate_WithTracking()
            Return
        End If

        CalculateTerminalData()
    End Sub

    Public Sub CalculateTerminalData()
        ' Nothing is calculated until settings have been filled, as SaveLineItemSettings does.
        If Not Settings.Filled Then Return

        ' The worker is Nothing when running without tracking, so every worker call below is
        ' null-guarded.
        If worker Is Nothing OrElse Not worker.CancellationPending Then

            'reset values
            CreateIterationsToSolve()
            iNumItemsToProcess = IterationsToSolve.Count
            dcProgressDelta = 100
            If iNumItemsToProcess > 0 Then
                ' Each finished iteration moves progress by 100 / count percent, e.g. 8 iterations
                ' gives 12.5, so after 3 items CInt(37.5) reports 38. With zero iterations the
                ' delta stays 100 and no division by zero happens.
                dcProgressDelta = CDec(100 / iNumItemsToProcess)
            End If


            If worker IsNot Nothing Then worker.ReportProgress(0)
            ' RunCalculationsForIteration must not add to or remove from IterationsToSolve while
            ' this For Each is running.
            For Each Iteration In IterationsToSolve

                ' A cancel through WorkerCancelled skips the remaining work, but the loop only
                ' exits early when the worker has a pending cancellation.
                If Not WorkerCancelled Then

                    CurrentIteration = Iteration
                    RunCalculationsForIteration(Iteration)
                    iNumItemsProcessed += 1
                    If iNumItemsToProcess > 0 Then

                        If worker IsNot Nothing AndAlso Not worker.CancellationPending Then
                            worker.ReportProgress(CInt(iNumItemsProcessed * dcProgressDelta))
                        End If

                    End If
                End If
                If worker IsNot Nothing AndAlso worker.CancellationPending Then Exit For
            Next
            'Completed Successfully
        End If
    End Sub

    Public Sub DoCalculations(ByVal NewResults As TUCalcResults)
        If CurrentIteration Is Nothing Then Return

        Calculations = New List(Of PerformanceCalculation)

        ProgramTracer.TraceOut("At DoCalculations")
        'Primary CFM is a member in many of these sound functions.
        'But earlier, it is NOT part of the UserInputs/design conditions.
        'primary is computed from the Auto Cooling Mode which is known 
        'AFTER we have found the valid operating point
        Settings.PrimaryCFM = GetPrimaryCFM()


        'Get Total Static pressure of the Terminal (SUM of the individual static Pressures at
        ' various points
        NewResults.DPS = GetTableLookupDPS()

        'Get Sound Data
        'If the header is not visible no need to do that calc either
        If Settings.DoSoundCalculations Then
            ProgramTracer.TraceOut("Getting Sound Attenuation data." & "  ModelType=" & Settings.ModelType & "; PrimaryCFM=" & Settings.PrimaryCFM & "; FanFlow=" & Settings.FanAirflow & "; dPS=" & NewResults.DPS)
            NewResults.SoundData.ClearValues()

            Dim NewCalc As New PerformanceCalculation
            NewCalc.IsSuccessful = True
            NewCalc.ProductClass = "TU"
            NewCalc.Type = "SOUND"
            Calculations.Add(NewCalc)

            SetSoundData(NewResults)
        End If

        ' calculate coil data
        If Settings.DoCoilCalculations Then
            ' The electric coil takes precedence: when both the electric and hot water panels are
            ' visible, only the electric coil is calculated.
            If Settings.ECPanelVisibility = Visibility.Visible Then
                Dim NewCalc As New PerformanceCalculation
                NewCalc.ProductClass = "TU"
                NewCalc.Type = "ELECTRIC COIL"
                NewCalc.Panel = TUPanel.ELECTRIC_COIL
                Me.DoEC_Calculations(NewCalc, NewResults)
                Calculations.Add(NewCalc)
            ElseIf Settings.HWPanelVisibility = Visibility.Visible Then
                Dim NewCalc As New PerformanceCalculation
                NewCalc.IsSuccessful = True
                NewCalc.ProductClass = "TU"
                NewCalc.Type = "HOT WATER COIL"
                NewCalc.Panel = TUPanel.HOT_WATER_COIL
                NewCalc.ShowResultsInPopup = False
                Calculations.Add(NewCalc)
                DoHW_Calculations(CurrentIteration)
            End If

            'TU HCOIL
            If Settings.CoolCoilPanelVisibility = Visibility.Visible Then
            End If
            'TU HCOIL --------

            'do this when electric coil is visible or fanbox module is visible
            If Settings.ECPanelVisibility = Visibility.Visible OrElse
                  Settings.FBPanelVisibility = Visibility.Visible Then
                Dim MCA As Double = 0
                Dim kWh_Capacity As Decimal = 0
                kWh_Capacity = 0
                If Settings.FBPanelVisibility = Visibility.Visible Then
                    SetHPAndMotorFLAFromUnitSize(CurrentIteration)
                End If

                Try
                    ' Capacity entered in MBH is converted to kW before the amp calculation;
                    ' capacity entered as kW is used as is.
                    If Settings.IsECapacityKW Then
                        kWh_Capacity = Convert.ToDecimal(Settings.ECoilCapacity)
                    Else
                        kWh_Capacity = Calculators.Convert_MBHtoKW(Convert.ToDecimal(Settings.ECoilCapacity))
                    End If
                    ' The unrounded MCA feeds Calculate_MCA_MOP; only the stored ECoilAmps is
                    ' rounded to one decimal.
                    MCA = Calculate_ElecCoil_Amps(Settings.ECVoltPhase, kWh_Capacity)

                    Dim MCA_MOP = Calculate_MCA_MOP(MCA, NewResults.FanMotorFLA, Settings.LogCalculationsToFile)
                    NewResults.MCA = MCA_MOP(0)       'Md calculated
                    NewResults.MOP = MCA_MOP(1)       'Md maximum overload protection
                    NewResults.ECoilAmps = Math.Round(MCA, 1)

                    Dim TotalAmps As Double = Calculate_TotalAmpDraw(Settings.IsECapacityKW, Settings.ECoilCapacity, Settings.ECVoltPhase, NewResults.FanMotorFLA)
                    NewResults.TotalAmpDraw = Math.Round(TotalAmps, 1)

                Catch ex As Exception

                    ProgramTracer.TraceOut("Error calculating MCA and MOP:  " & ex.Message)
                    HandleException(ex, False, True, "TUPerformanceModel DoCalculations, Error calculating MCA and MOP")

                End Try
            End If
        End If


        'Check Assembly Pressures by taking the derived values of the Single Duct valve DPs
        CalcAssemblyPressures(NewResults)


        ' SINGLEDUCT SERIES PARA:  SET DPSIGNALS AT EVERY ITERATION
        ' used to be in calculate(), but needed to Set for the Fan before Calculating Fan
        NewResults.MinDpSignals = CurrentIteration.MinDpSignals
        NewResults.MaxDpSignals = CurrentIteration.MaxDpSignals

        If Settings.FBPanelVisibility = Visibility.Visible Then
            'Set Fanflow range based on assembly
            SetFanFlowRange(CurrentIteration, NewResults)

            'Check fanbox operating point on Performance curve
            CheckFanboxOperatingPoint(CurrentIteration, NewResults, Settings.FanAirflow, CType(Settings.DownstreamSP, Decimal))


        End If

    End Sub


    ''' <summary>
    ''' Sound of the current iteration by the routine of its model type, into NewResults.SoundData.
    ''' </summary>
    Private Sub SetSoundData(ByVal NewResults As TUCalcResults)
        ' Sound is skipped when the hot water panel is shown and this combination has zero
        ' coil rows; SoundData then keeps its cleared values.
        Dim bHidden = False
        If Settings.HWPanelVisibility = Visibility.Visible AndAlso
            CurrentIteration.HWC_Rows = 0 Then
            bHidden = True
        End If

        If Not bHidden Then
            Dim newSoundData As TUSoundValues = Nothing
            ' SINGLEDUCT and DUALDUCT must match exactly and SERIES is matched
            ' case-sensitively, while PARALLEL ignores case. For any other model type
            ' newSoundData stays Nothing and SoundData is set to Nothing.
            If Settings.ModelType = "SINGLEDUCT" Then
                newSoundData = GetSingleDuctSoundData(Settings.PrimaryCFM, NewResults.DPS, CurrentIteration.InletSizeCode)
            ElseIf Settings.ModelType = "DUALDUCT" Then
                newSoundData = GetDualDuctSoundData(Settings.PrimaryCFM, NewResults.DPS)
            ElseIf Settings.ModelType.Contains("SERIES") Then
                newSoundData = GetSeriesSoundData(Settings.FanAirflow, NewResults.DPS)
            ElseIf Settings.ModelType.ToUpper.Contains("PARALLEL") Then
                newSoundData = GetParallelSoundData(Settings.PrimaryCFM, Settings.FanAirflow, NewResults.DPS)
            End If
            NewResults.SoundData = newSoundData
        End If
    End Sub

    ''' <summary>
    ''' Sound of the one unit configured on the screen (manual Calculate, no auto run): the
    ''' screen's settings and sound profile (SaveLineItemSettings, whose "Auto" inlet size only
    ''' steers CreateIterationsToSolve, not run here) with the configured sizes as the current
    ''' iteration, then the routine of the model type as in DoCalculations. Errors go to EventLogger.
    ''' </summary>
    Public Function GetConfiguredUnitSoundData(ByVal vm As TUPerformanceViewModel) As TUSoundValues
        SetConfiguredUnit(vm)
        Settings.PrimaryCFM = GetPrimaryCFM()
        Dim NewResults As New TUCalcResults
        NewResults.DPS = GetTableLookupDPS()
        SetSoundData(NewResults)
        Return NewResults.SoundData
    End Function

    ''' <summary>
    ''' The screen's settings and sound profile, with the sizes configured on the screen as the
    ''' current iteration, which is returned.
    ''' </summary>
    Public Function SetConfiguredUnit(ByVal vm As TUPerformanceViewModel) As TUCalcIteration
        SaveLineItemSettings(vm)
        CurrentIteration = CreateIterationFromVM(vm.FloModel, vm.ModelType, vm.HW_NbrRows, vm.SelectedCasingSize, vm.SelectedUnitSize, vm.SelectedInletSize)
        CurrentIteration.InletSizeCode = vm.InletSizeCode
        CurrentIteration.UnitSizeCode = vm.UnitSizeCode
        Return CurrentIteration
    End Function

    Private Sub RunCalculationsForIteration(ByVal newIteration As TUCalcIteration)
        Dim newRes As New TUCalcResults

        ' SetMinOperatingPressures decides newRes.Valid; if it fails, no performance calculations
        ' run for this iteration.
        Me.SetMinOperatingPressures(newIteration, newRes)

        If newRes.Valid Then
            ' CurrentResults must point at this result before DoCalculations runs.
            Me.CurrentResults = newRes
            DoCalculations(newRes)
            ' Validity is checked a second time because verification against the user criteria can
            ' reject a result after the calculations.
            VerifyResultsBasedOnCriteria(newIteration, newRes)


            'only add stuff to results if valid after doing calcs and verifying results
            If newRes.Valid Then

                'Add to results list
                Results.Add(newRes)
                ' add to output table
                Dim NewRow As DataRow
                NewRow = OutputTable.NewRow
                ' The row id is the count after the Add, so schedule ids run 1, 2, 3… over valid
                ' results only and do not match iteration Ids.
                Dim iId As Integer = Results.Count 'unique id from count
                FillOutputDatarow(NewRow, newIteration, newRes, iId)
                ' A new row is added from the values, as in AddAttachedSettingRow, and
                ' AcceptChanges leaves all schedule rows unchanged.
                OutputTable.Rows.Add(NewRow.ItemArray)
                OutputTable.AcceptChanges()

            End If
        End If
    End Sub
#End Region

#Region "Results and Summary Info"

    Public Function CanShowResults() As Boolean
        If Results.Count > 0 Then
            ' Partial results are not shown after a cancel.
            If ((worker IsNot Nothing AndAlso worker.CancellationPending) OrElse WorkerCancelled) Then
                Return False
            End If
            Return True
        End If

        Return False
    End Function

    Public Function CanShowSummary(ByVal bForce As Boolean) As Boolean
        If EventLogger Is Nothing Then Return False

        ' A forced summary is shown even after a cancel, as long as something was logged.
        If bForce Then
            Return (EventLogger.Count > 0)

        Else
            Return (EventLogger.Count > 0 AndAlso Not WorkerCancelled)


        End If

    End Function
#End Region

#Region "Iteration related Functions"

    Private Sub CreateIterationsToSolve()
        IterationsToSolve = New List(Of TUCalcIteration)
        'get combinations of inlet/casing/unit
        ' for Auto Inlet, we need a combination of inlets/casing/unit 
        ' plus coil rows if applicable.
        If UserCriteria.InletSize = "Auto" Then
            Dim Combos = GenerateCombinations()
            For Each listOfCombos In Combos
                ' Ids start at 1 and rise with each added iteration, which keeps them unique for
                ' removal by Id.
                Dim NewIteration = CreateNewIteration(listOfCombos, IterationsToSolve.Count + 1)
                IterationsToSolve.Add(NewIteration)
            Next

        Else
            'just use the entered inlet size (along with UnitSize and Casing Size)
            Me.IterationsToSolve.Add(UserCriteria)

        End If
        ' Iterations are pruned before any calculation, so invalid pressure signals never reach
        ' RunCalculationsForIteration.
        RemoveIterationBasedOnInitialData()
    End Sub


    ''' <summary>
    ''' Dual duct models, or a missing or empty inlet size table, give an empty list, so Auto mode
    ''' then has no iterations to solve.
    ''' </summary>
    Private Function GenerateCombinations() As List(Of MVIteration)
        'All Valid combinations of inlet/casing/unit for given Model and Control type

        Dim AllCombos As New List(Of MVIteration)
        Dim InletSizeTable = GetListOfInletSizes()
        Dim newCombo As MVIteration

        'verify that have a table with rows 
        If (InletSizeTable IsNot Nothing) AndAlso
           (InletSizeTable.Rows.Count > 0) AndAlso
            Not Settings.ModelType.Contains("DUALDUCT") Then

            'when WATER Coil Visible then both inlet, unit, casing size AND COIL_ROWS come from GenerateCombinations
            If Settings.HWPanelVisibility = Visibility.Visible Then
                Dim CoilRowsTable = ComplexQueryFiller.GetHWCRowsTable(Settings.ModelID)

                'Create combos for each combination of Inlet, unit, casing and coil rows
                For Each AirflowRow In InletSizeTable.Rows
                    For Each CoilRowsRow In CoilRowsTable.Rows


                        Dim strFromDB = SafeGet(CoilRowsRow("Description"), "").Trim.ToUpper

                        ' The AUTO coil row option is a placeholder and is not turned into a
                        ' combination; the description text itself is used as the row count.
                        If strFromDB <> "AUTO" Then
                            newCombo = New MVIteration
                            newCombo.InletSize = SafeGet(AirflowRow("InletSize"), "")
                            newCombo.CasingSize = SafeGet(AirflowRow("CasingSize"), "")
                            newCombo.UnitSize = SafeGet(AirflowRow("UnitSize"), "")


                            newCombo.HWC_Rows = SafeGetInt(strFromDB, 0)
                            AllCombos.Add(newCombo)
                        End If
                    Next
                Next

            Else
                For Each AirflowRow In InletSizeTable.Rows
                    newCombo = New MVIteration
                    newCombo.InletSize = SafeGet(AirflowRow("InletSize"), "")
                    newCombo.CasingSize = SafeGet(AirflowRow("CasingSize"), "")
                    newCombo.UnitSize = SafeGet(AirflowRow("UnitSize"), "")
                    newCombo.HWC_Rows = 0
                    AllCombos.Add(newCombo)

                Next
            End If

        End If

        Return AllCombos

    End Function


    Private Function CreateNewIteration(ByVal comb As MVIteration, ByVal Id As Integer) As TUCalcIteration
        Dim iteration As New TUCalcIteration
        iteration.Id = Id
        iteration.FloModel = Me.UserCriteria.FloModel
        iteration.ModelType = Me.UserCriteria.ModelType

        'new combination is the user entered value for the three or it is the combination being considered.
        'looks like we don't want the cfm put in the iteration when it is auto
        iteration.InletSize = comb.InletSize
        iteration.CasingSize = comb.CasingSize
        iteration.UnitSize = comb.UnitSize

        iteration.InletSizeCode = ConvertInletSizeToInletSizeCode(Settings.TUDataSet.TUInletSizeList, iteration.InletSize, Settings.IsMetric)
        iteration.UnitSizeCode = ConvertUnitSizeToUnitCode(Settings.TUDataSet.TUUnitSize, iteration.UnitSize, iteration.FloModel)

        iteration.DischargeNC = Me.UserCriteria.DischargeNC
        iteration.RadiatedNC = Me.UserCriteria.RadiatedNC
        iteration.SignalMaxDPLimit = Me.UserCriteria.SignalMaxDPLimit
        iteration.SignalMinDPLimit = Me.UserCriteria.SignalMinDPLimit
        iteration.OperatingPsMax = Me.UserCriteria.OperatingPsMax

        iteration.HWC_Rows = comb.HWC_Rows

        'Calculate Primary airflow range, and maybe DP Signals,  based on this particular combo? 
        SetPrimaryAirflowLimits(iteration)
        SetDPSignalsForIteration(iteration)

        Return iteration

    End Function


    Public Shared Function CreateIterationFromVM(ByVal FloModel As String, ByVal ModType As String, ByVal CoilRows As String, ByVal CasingSize As String, ByVal UnitSize As String, Optional ByVal InletSizeCold As String = "") As TUCalcIteration
        'used from VM when user selects to go from summary table on first panel to the next panel used to fill in remaining data
        Dim iteration As New TUCalcIteration
        Dim _CoilRows As Integer

        ' Coil rows that are not a whole number become 0.
        If Not Int32.TryParse(CoilRows, _CoilRows) Then
            _CoilRows = 0 'default
        End If
        iteration.FloModel = FloModel
        iteration.ModelType = ModType
        iteration.UnitSize = UnitSize
        iteration.InletSize = InletSizeCold
        iteration.CasingSize = CasingSize
        iteration.HWC_Rows = _CoilRows

        Return iteration

    End Function


    ''' <summary>
    ''' Only the model, sizes and coil rows are set from the row; ModelType and InletSize stay
    ''' unset.
    ''' </summary>
    Public Shared Function CreateIterationFromDR(dr As DataRow) As TUCalcIteration
        'used from VM when user selects row from Options Grid for chosen unit
        Dim iteration As New TUCalcIteration
        Dim _CoilRows As Integer
        Dim _strRows As String = SafeGet(dr("RowsWater"), "")
        If Not Int32.TryParse(_strRows, _CoilRows) Then
            _CoilRows = 0 'default
        End If
        iteration.FloModel = SafeGet(dr("FloModel"), "")
        iteration.UnitSize = SafeGet(dr("UnitSize"), "")
        iteration.CasingSize = SafeGet(dr("CasingSize"), "")
        iteration.HWC_Rows = _CoilRows

        Return iteration

    End Function
    Private Sub RemoveIterationBasedOnInitialData()
        Dim sb As New System.Text.StringBuilder

        Dim iterationsToRemove = New List(Of Integer)

        For idx As Integer = 0 To Me.IterationsToSolve.Count - 1
            Dim removeThis = False
            Dim iteration = Me.IterationsToSolve(idx)
            Dim bIsValid As Boolean = False
            Dim ErrorMessage As String = String.Empty

            'Step 1: Eliminate Iterations outside the constant volume limits.
            'Example: If Const airflow and pressure dependent,given limits on the unit (300 to 3600 CFM), 
            'then limit dp signals accordingly.

            'Step 2:  Determine dpSignals
            'Done in SetDPSignalsForIteration(), when iteration is created (AUTO), or in constructor when iteration is created (single)
            'Uses GetAirflowSensorSignal() to check if is outside the current table data and uses adjacent min or max table line if within 0.2"

            'Step 3:  Eliminate Iterations if dpSignals not Valid (are outside of the table range)
            If (iteration.MinDpSignals.Length = 3 AndAlso iteration.MaxDpSignals.Length = 3) Then

                ' Dual duct checks all three signal pairs and may record up to three errors for
                ' one iteration; other model types check only the first pair.
                If Settings.ModelType = "DUALDUCT" Then
                    For j As Integer = 0 To iteration.MinDpSignals.Length - 1
                        ' The message is cleared for each pair so an error from one pair is not
                        ' recorded again for the next.
                        ErrorMessage = String.Empty
                        ValidateDPSignalPair(iteration, iteration.MinDpSignals(j), iteration.MaxDpSignals(j), ErrorMessage, bIsValid)
                        If Not bIsValid Then
                            RecordError(iteration, ErrorMessage)
                            removeThis = True
                        End If
                    Next
                Else
                    'this is not correct for DUCT (loss of primary air idx 0 is Cooling sensor) but results in HEATING sensor
                    ValidateDPSignalPair(iteration, iteration.MinDpSignals(0), iteration.MaxDpSignals(0), ErrorMessage, bIsValid)
                    If Not bIsValid Then
                        RecordError(iteration, ErrorMessage)
                        removeThis = True
                    End If
                End If
            Else
                'This is NOT a valid iteration if no signals were recorded
                ErrorMessage = "No valid DP Signals found "
                RecordError(iteration, ErrorMessage)
                removeThis = True

            End If

            If removeThis Then
                iterationsToRemove.Add(iteration.Id)

            End If

        Next

        'Remove these iterations before performing calcs...they are invalid
        For Each id In iterationsToRemove
            For Each i In IterationsToSolve
                ' Removal matches on Id, so iteration Ids must be unique within IterationsToSolve;
                ' only the first iteration with a listed Id is removed.
                If id = i.Id Then
                    IterationsToSolve.Remove(i)
                    Exit For
                End If
            Next
        Next

    End Sub

    Private Sub SetPrimaryAirflowLimits(ByVal iteration As TUCalcIteration)
        Dim inletSizeCode = ConvertInletSizeToInletSizeCode(Settings.TUDataSet.TUInletSizeList, iteration.InletSize, Settings.IsMetric)
        Dim sb = New Text.StringBuilder

        sb.Append("[ControlType] ='" & Settings.ControlType & "'")
        ' InletSize is compared as a number, so the converted inlet size code must be numeric for
        ' this filter to parse.
        sb.Append(" AND ([InletSize] =" & inletSizeCode & ")")
        sb.Append(" AND ([ModelCode] ='" & Settings.FloModel & "')")

        Dim CFMS = FilterAndCopyToTable(Settings.TUDataSet.TUCFMsInletSize, "", sb.ToString(), "", False)
        ' Limits are set only when exactly one table row matches; with none or several,
        ' PrimaryAirflowLimits keeps whatever value it already had.
        If CFMS.Rows.Count = 1 Then
            Dim MinAirflow As Integer = SafeGetInt(CFMS.Rows(0)("MinCFM"), 0)
            Dim MaxAirflow As Integer = SafeGetInt(CFMS.Rows(0)("MaxCFM"), 0)
            iteration.PrimaryAirflowLimits = New Integer() {MinAirflow, MaxAirflow}
        End If

    End Sub

    Private Sub SetDPSignalsForIteration(ByVal iteration As TUCalcIteration)
        'Gets two Min and Max values to put into array (for each signal in the iteration. So for single duct is HEAT sensor (02. ANEM) and for dual duct is 01. HEAT (for loss of primary air) and 02. ANEM)
        iteration.MinDpSignals = GetAirflowSensorSignal(iteration, False)
        iteration.MaxDpSignals = GetAirflowSensorSignal(iteration, True)


    End Sub

    Public Function GetFanflowRangeFilter(ByVal iteration As TUCalcIteration) As String
        Dim filter As New Text.StringBuilder

        Dim HWC_Rows As Integer
        Dim strModelFamily As String
        ' The DOAS test reads Settings.FloModel, while the filter text uses the iteration's model
        ' with a LIKE match.
        If Settings.FloModel.Contains("DOAS") Then
            strModelFamily = iteration.FloModel
            filter.Append(String.Format("[ModelFamily] LIKE '%{0}%' ", strModelFamily))
        Else
            ' Non-DOAS models match on the first three characters of the model, e.g. "ABCDE"
            ' filters on 'ABC'; a model shorter than three characters makes Substring throw.
            strModelFamily = iteration.FloModel.Substring(0, 3)
            filter.Append(String.Format("[ModelFamily] = '{0}'", strModelFamily))
        End If

        ' An empty casing size is filtered as casing size 0.
        If String.IsNullOrEmpty(iteration.CasingSize) Then
            filter.Append(" AND [CasingSize] = 0")
        Else
            filter.Append(" AND [CasingSize] = " & iteration.CasingSize)

        End If

        filter.Append(" AND [UnitSizeCode] = " & iteration.UnitSizeCode)

        'Number of rows.
        If Settings.SelectedCoil.ToUpper.Contains("WATER") Then
            HWC_Rows = iteration.HWC_Rows

        Else
            HWC_Rows = 0
        End If

        filter.Append(" AND [NbrCoilRows] = " & HWC_Rows.ToString)

        Return filter.ToString
    End Function

#End Region


End Class
