Imports System.Text
Imports System.Windows

Partial Public Class TUCalculatorEx

#Region " Common, Settings, Initialization and Related "
#End Region

#Region " Calculation Functions "

#Region " HP and FLA "
    Public Sub SetHPAndMotorFLAFromUnitSize(ByVal iteration As TUCalcIteration)
        Dim sMotorHP As String, sMotorVolts As String
        Dim strFilter As New System.Text.StringBuilder()
        Dim strSort As String

        Dim dData As DataTable
        Dim colItems As DataRowCollection

        Dim CFMRange As StringBuilder

        Dim motorFLA As Double = 0

        Dim sb As New StringBuilder()
        'RowFilter - [UnitSize] = '{0}' AND [CasingSize] = {1} AND [ModelCode] LIKE '%{2}%'

        strFilter.Append("[ModelCode] LIKE '%" & iteration.FloModel & "%'")
        ' CasingSize is compared as a number, so a value that does not parse filters on 0.
        strFilter.Append(" AND [CasingSize] = " & Globals.SafeGetInt(iteration.CasingSize, 0))
        strFilter.Append(" AND [UnitSize] = '" & iteration.UnitSize & "'")
        strSort = "Horsepower ASC"

        dData = New DataTable
        dData = Globals.FilterAndCopyToTable(Settings.TUDataSet.TUMotorFLA, "", strFilter.ToString, strSort, False)

        'If the user has selected a non-default HP, then check to see if it matches one of the rows in the motor FLA
        'table before overwriting with the default. Need a flag to indicate what to do when no match is found.
        Dim fDoSetDefaultHP As Boolean = True ' false when the user has entered an HP value that is in the table.
        motorFLA = 0 'Used as a flag.

        For Each drItem As DataRow In dData.Rows
            sMotorHP = Globals.SafeGet(drItem.Item("Horsepower"), "")
            motorFLA = Globals.SafeGetDbl(drItem.Item("MotorFLA"), 0)
            sMotorVolts = Globals.SafeGet(drItem.Item("SupplyMotorVoltage"), "")
            ' A row counts as the user's selection only when HP, FLA and voltage all match. On a
            ' match motorFLA keeps that row's value, which is the flag read below.
            If Settings.FanMotorHP = sMotorHP AndAlso Settings.FanMotorFLA = motorFLA AndAlso Settings.FanMotorVolts = sMotorVolts Then
                fDoSetDefaultHP = False
                Exit For
            End If
        Next

        ' With no match, the first row under the Horsepower ascending sort is the default. With no
        ' rows motorFLA stays 0 and the results are left unchanged.
        If fDoSetDefaultHP AndAlso dData.Rows.Count > 0 Then
            Dim drDefault As DataRow = dData.Rows(0)
            sMotorHP = Globals.SafeGet(drDefault.Item("Horsepower"), "")
            motorFLA = Globals.SafeGetDbl(drDefault.Item("MotorFLA"), 0)
            sMotorVolts = Globals.SafeGet(drDefault.Item("SupplyMotorVoltage"), "")
        End If

        ' A matched or default row whose MotorFLA is 0 or missing does not overwrite the previous
        ' motor results.
        If motorFLA > 0 Then
            CurrentResults.FanMotorHP = sMotorHP
            CurrentResults.FanMotorFLA = motorFLA
            CurrentResults.FanMotorVolts = sMotorVolts
        End If
    End Sub
#End Region

#Region " Hot Water Coil Calculations"
    Public Function DoHW_Calculations(ByVal iteration As TUCalcIteration) As Boolean
        Dim success As Boolean = False

        If iteration IsNot Nothing Then
            Dim strArea As String = GetHWCoilSize(iteration)

            ' An empty area makes DoSelectedHWMethod return immediately, so no coil calculation
            ' runs.
            success = CalculateHWCPanelUsingTimeLimit(strArea, Settings.RowCalcTimeLimit)
        End If

        Return success
    End Function

    Private Function GetHWCoilSize(ByVal iteration As TUCalcIteration) As String
        Dim strArea As String = String.Empty

        If Settings.TUDataSet.TUPerfParamSelector.Rows.Count > 0 Then
            ' Parallel models are matched by substring before the exact "SINGLEDUCT" comparison is
            ' tried.
            If Settings.IsDualDuctTerminal OrElse Settings.ModelType.Contains("PARALLEL") Then
                strArea = iteration.CasingSize
            Else
                If Settings.ModelType = "SINGLEDUCT" Then
                    Dim sb As New StringBuilder(), sbAll As New StringBuilder, rowFilter As String = "", sort As String = String.Empty
                    Dim dataTable As DataTable, fieldInName As String, strMotorType As String
                    Dim rows1() As DataRow, rows2() As DataRow, rows As DataRow(), fieldOutName As String

                    Dim inletSize As String = String.Empty

                    'Set up filter string for "All Models" before checking against the current model
                    sbAll.Append("([ModelCode] IS NULL OR [ModelCode] ='')")
                    sbAll.Append(" AND ([PerfType] ='HOT WATER')")


                    sb.Append("([ModelCode] ='" + iteration.FloModel + "') AND ([PerfType] ='HOT WATER')")

                    dataTable = Globals.FilterAndCopyToTable(Settings.TUDataSet.TUPerfParamSelector, "", sb.ToString, "", False)


                    ' Rules specific to the model take precedence. Rows with a null or empty
                    ' ModelCode apply only when none exist.
                    If dataTable.Rows.Count = 0 Then
                        'Use rules that apply to "All Models"
                        dataTable = Globals.FilterAndCopyToTable(Settings.TUDataSet.TUPerfParamSelector, "", sbAll.ToString, "", False)
                    End If


                    If dataTable.Rows.Count > 0 Then
                        fieldInName = Globals.SafeGet(dataTable.Rows(0).Item("InFieldName"), "")
                        inletSize = iteration.InletSize
                        rows = dataTable.Select("[InField] ='" & inletSize & "'")
                        ' Only a single matching inlet row sets the area. Zero or several matches
                        ' leave it empty.
                        If rows.Length = 1 Then
                            fieldOutName = Globals.SafeGet(rows(0).Item("OutField"), "")
                            strArea = fieldOutName
                        End If
                    End If
                Else
                    If Settings.ModelType.Contains("SERIES") Then
                        strArea = iteration.UnitSize
                    End If
                End If
            End If
        End If

        Return strArea
    End Function

    Private Function CalculateHWCPanelUsingTimeLimit(ByVal strSize As String, ByVal iTimeLimitSec As Integer) As Boolean
        ' Construct a span for the amount of seconds specified
        Dim span As New TimeSpan(0, 0, iTimeLimitSec)
        Return DoSelectedHWMethod(strSize, span)

    End Function

#Region " Coil Calculations "

    Public Function DoSelectedHWMethod(ByVal strSize As String, ByVal timeout As TimeSpan) As Boolean
        Dim retVal As Boolean = False

        'This calculation class can handle exceeding the time limit OR max iterations OR both time limit and max iterations.  Currently
        ' unlimited iterations can be entered so we will enforce the time limit as the first derived exit and disregard the max iterations
        ' until ths limit is changed to be non-numeric (no spaces).
        Dim objCalc As HWCoilCalculations = Nothing

        Dim fluidFlow As Double = 0.0
        Dim coilLAT As Decimal = 0
        Dim leavingFluidTemp As Decimal = 0
        Dim capacity As Double = 0


        'SeriesDuctHWC and parallel fan will get airflow information from the MIN values for now until we decide
        'on how we will handle coil data information.


        If CurrentResults Is Nothing OrElse String.IsNullOrEmpty(strSize) Then Return retVal

        ' CoilAirflow and CoilEAT are written to CurrentResults before any check can fail. They
        ' remain set even when no calculation runs.
        CurrentResults.CoilAirflow = GetCoilAirflow()

        If CurrentResults.CoilAirflow <= 0 Then Return retVal

        CurrentResults.CoilEAT = GetCoilEAT()

        Dim hwcMethod As String = Settings.HWCMethod.ToUpper

        Select Case hwcMethod
            Case "GPM"
                ' A zero waterflow is replaced by 0.1 so the calculation never receives zero fluid
                ' flow.
                If Settings.Waterflow = 0 Then
                    fluidFlow = 0.1
                Else
                    fluidFlow = Settings.Waterflow
                End If
            Case "LAT"
                coilLAT = Settings.CoilLAT
            Case "LWT"
                leavingFluidTemp = Settings.HW_LFT
            Case Else
                'We actually want to use the capacity defined by HWCMethod
                If hwcMethod.StartsWith("MBH") Then
                    If Settings.IsHWCapacityKW Then
                        capacity = Calculators.Convert_KWtoMBH(Settings.HWCapacity)
                    Else
                        capacity = Settings.HWCapacity
                    End If
                Else
                    ' An HWC method that is not GPM, LAT, LWT or MBH-prefixed returns False
                    ' without calculating.
                    Return retVal
                End If
        End Select

        If hwcMethod = "LAT" Then
            ' For heating, the leaving air temperature must exceed the entering air temperature,
            ' otherwise no coil calculation is run.
            If coilLAT <= CurrentResults.CoilEAT Then
                Return retVal
            End If
        End If

        'SETUP - Generate new class
        Try

            Dim hcInput As New HWCalcInputs

            'REQUIRED
            hcInput.FluidFlow = fluidFlow
            ' Only the input chosen by HWCMethod is nonzero. The other method inputs stay 0.
            hcInput.CoilLAT = coilLAT
            hcInput.LeavingFluidTemp = leavingFluidTemp
            hcInput.HWCapacity = capacity
            hcInput.NumberOfRows = CurrentIteration.HWC_Rows.ToString
            hcInput.MaxAirflow = Globals.SafeGetInt(Settings.PrimaryMaxAirflow, 0)
            hcInput.CoilAirflow = CurrentResults.CoilAirflow
            hcInput.CoilEAT = CurrentResults.CoilEAT
            hcInput.FluidType = Settings.FluidType
            hcInput.EnteringFluidTemp = Settings.HW_EFT
            hcInput.PctGlycol = Settings.PctGlycol
            hcInput.MaxFluidFlow = Settings.MaxFluidFlow
            hcInput.MaxFluidPD = Settings.MaxFluidPD
            hcInput.ModelName = Settings.FloModel
            hcInput.ModelType = Settings.ModelType
            hcInput.CaseSize = strSize
            hcInput.Altitude = Calculators.SafeConvertIfNeeded(Settings.Altitude, "AltitudeToImperial", Settings.IsMetric)

            hcInput.TimeLimit = timeout


            'DEBUG OPTIONS (don't impact calculation)
            hcInput.IsHeating = True
            hcInput.IsDebugMode = False

            objCalc = New HWCoilCalculations(hcInput)

            CurrentResults.HWCalcResults = objCalc.Calculate.ToList

            'If best result is null, check timeouts  TFS18673
            CurrentResults.CoilCalcTimeout(0) = objCalc.bExceededTimeout
            If Not String.IsNullOrEmpty(objCalc.CalculationMessage) Then
                RecordError(CurrentIteration, objCalc.CalculationMessage)
            End If

            ' An empty result list still counts as success here. FoundWaterCoilResults treats
            ' empty as no solution.
            If CurrentResults.HWCalcResults IsNot Nothing Then retVal = True

        Catch ex As Exception
            ProgramTracer.TraceOut("TUPerformanceViewModel DoSelectedWMethod, error in HWCalculations")
            Globals.HandleException(ex, False, True, "TUPerformanceViewModel DoSelectedWMethod, error in HWCalculations:  " & ex.Message)
        End Try

        Return retVal

    End Function

    Private Sub ReportWaterCoilResults(ByVal iteration As TUCalcIteration, ByVal result As TUCalcResults)

        Dim msg As String = String.Empty
        Dim cells As Boolean = FoundWaterCoilResults(result)

        If cells = False Then
            msg = String.Empty

            'Report on failure to converge
            If Settings.CoolCoilPanelVisibility <> Visibility.Visible AndAlso Settings.HWPanelVisibility = Visibility.Visible Then
                msg = "No solution found for given HWC input values."
                If result.CoilCalcTimeout(0) = True Then
                    msg = String.Format("No solution found within time limit ({0} sec) for given HWC input values.", Settings.RowCalcTimeLimit)
                End If
            ElseIf Settings.CoolCoilPanelVisibility = Visibility.Visible AndAlso Settings.HWPanelVisibility = Visibility.Visible Then
                msg = "No solution found for given HWC and Cooling Coil input values."
                ' The time-limit message for both coils is used only when both calculations timed
                ' out.
                If result.CoilCalcTimeout(0) = True AndAlso result.CoilCalcTimeout(1) = True Then
                    msg = String.Format("No solution found within time limit ({0} sec) for given HWC/Cool Coil input values.", Settings.RowCalcTimeLimit)
                End If
            ElseIf Settings.CoolCoilPanelVisibility = Visibility.Visible Then
                msg = "No solution found for given Cooling Coil input values."
                If result.CoilCalcTimeout(1) = True Then
                    msg = String.Format("No solution found within time limit ({0} sec) for given Cool Coil input values.", Settings.RowCalcTimeLimit)
                End If
            End If

            If Not String.IsNullOrEmpty(msg) Then
                RecordError(iteration, msg)
            End If
            ' Valid is cleared whenever results are missing, even when neither visibility case
            ' produced a message.
            result.Valid = False

        End If
    End Sub

    Private Function FoundWaterCoilResults(ByVal result As TUCalcResults) As Boolean
        Dim retVal As Boolean = True
        'Does this row contain Coil Panel items

        'HWC Panel Only
        If Settings.HWPanelVisibility = Visibility.Visible AndAlso Settings.CoolCoilPanelVisibility <> Visibility.Visible Then
            If result.HWCalcResults Is Nothing OrElse result.HWCalcResults.Count = 0 Then
                retVal = False
                Return retVal
            End If
        End If


        'Cool Coil Panel Only
        If Settings.CoolCoilPanelVisibility = Visibility.Visible AndAlso Settings.HWPanelVisibility <> Visibility.Visible Then
            If result.CCalcResults Is Nothing OrElse result.CCalcResults.Count = 0 Then
                retVal = False
                Return retVal
            End If
        End If

        'Both Panels
        If Settings.CoolCoilPanelVisibility = Visibility.Visible AndAlso Settings.HWPanelVisibility = Visibility.Visible Then
            ' When neither panel is visible, none of the checks apply and the function returns
            ' True.
            If result.HWCalcResults Is Nothing OrElse result.HWCalcResults.Count = 0 OrElse _
                    result.CCalcResults Is Nothing OrElse result.CCalcResults.Count = 0 Then
                retVal = False
            End If
        End If

        Return retVal
    End Function
#End Region 'Coil Calculations

#End Region 'Hot Water Coil Calculations

#Region " Min and Max Operating Pressures "
    ' Minimum Operating Pressures
    Private Sub SetMinOperatingPressures(ByVal input As TUCalcIteration, ByVal result As TUCalcResults)
        'Minimum Operating Pressures - MAINTAIN COMPATIBILITY WITH WF2000 GUI
        'The minimum operating pressures can be found by searching the MinDPS table.  For SINGLE DUCT WITH XEZTS,
        'the inlet size is plugged into the "Search Size" column.  For PARALLEL FAN with XTAR and XTQE, the casing size 
        '(which is the coil) plus inlet size is entered into the column.  For SERIES DUCT, the Unit Size (also coil) plus 
        'inlet size is entered in the correct column.

        'Depending on the Model Type, different criteria is used.  In the case of 2-stage, the unit and inlet are combined
        'into a correct search field.  Single duct requires only the inlet be listed in the Search Size column on the 
        'Dimensions table.


        'Verify data has values - cancel routine if no data for search
        If VerifySearchInputs(Settings.ModelType, input) = False Then Return

        ' Dual-duct pressures are left to CalcAssemblyPressures, so no min DPS is set here.
        If Settings.ModelType.Contains("DUALDUCT") Then Return 'handled in CalcAssemblyPressures()

        SetMinDPS_Standard(input, GetPrimaryCFM(), result)

    End Sub

    Private Function VerifySearchInputs(ByVal modelType As String, ByVal input As TUCalcIteration) As Boolean
        Dim d As Double

        If String.IsNullOrEmpty(modelType) Then Return False

        ' Model types are matched by substring, so one type name can satisfy more than one of
        ' these checks.
        If modelType.Contains("SINGLE") AndAlso String.IsNullOrEmpty(input.InletSize) Then Return False

        If modelType.Contains("SERIES") Then
            If String.IsNullOrEmpty(input.UnitSize) OrElse String.IsNullOrEmpty(input.InletSize) Then Return False
        End If

        If modelType.Contains("PARALLEL") AndAlso String.IsNullOrEmpty(input.InletSize) Then Return False

        If modelType.Contains("DUAL") Then
            If String.IsNullOrEmpty(input.InletSize) OrElse String.IsNullOrEmpty(input.CasingSize) Then Return False
        End If

        ' Both primary airflows must parse as numbers. The parsed value itself is discarded.
        If Double.TryParse(input.PrimaryMaxAirflow, d) = False OrElse Double.TryParse(input.PrimaryMinAirflow, d) = False Then Return False

        Return True
    End Function

    Public Sub SetMinDPS_Standard(ByVal iteration As TUCalcIteration, ByVal iMaxPrimaryCFM As Integer, ByVal result As TUCalcResults)
        Dim calcMinDPS_cold As Double = 0.01
        Dim calcMinDPS_cold_Neg As Double = -0.01

        Dim structMinDPS_Cold As Double = calcMinDPS_cold
        Dim errMsg As String = String.Empty
        Dim dBoundingFlanged As Double = 0, dBoundingNonFlanged As Double = 0
        Dim fUseToolCalc As Boolean = False
        Dim fUsedToolCalc As Boolean = False
        Dim iMinCFM As Integer


        Dim taMinDPS As New TUDataDataSetTableAdapters.TUMinDPSTableAdapter
        Dim dtMinDPS As New DataTable
        Dim objDS As New TUDataDataSet
        Dim sb As New StringBuilder
        Dim sort As String = "", dmpf As String = ""

        'DUAL INLET SIZED TERMINALS

        'This version of the product allows for inlet min dps values for single duct heating models.
        'Inlet min DPS was addded for the 2009 Jan release.  With this also included was a tool
        'calculation for the non-flanged version of the XEZTS.  



        'Update 6/24/2010 - 
        ' Implement a tool calculation for the non-flanged version of the XEZT-S model.
        ' This and all other calculations are set to retrieve values from the MinDPSCold table
        ' instead of MinDPS. 


        'MINIMUM OPERATING PRESSURES - Parallel Fan and Series Duct Terminals
        'The minimum pressure is now lookued up in the MinDPS table.

        sb.Length = 0

        If Settings.ModelType.Contains("SINGLEDUCT") Then

            If Settings.FloModel = "XEZTS" OrElse Settings.FloModel = "XEZTA" Then
                fUseToolCalc = True
                If (Settings.BellmouthAttached) Then
                    sb.Append("IncludeBellmouth")
                Else
                    sb.Append("Not IncludeBellmouth")
                End If
                sb.Append(" And UnitSizeCode =" & iteration.InletSizeCode)
                sb.Append(" And (LinerCode ='" & Settings.InsulationCode & "' OR LinerCode IS NULL)")

                dtMinDPS = Globals.FilterAndCopyToTable(Settings.TUDataSet.TUMinDPS_XEZT, "", sb.ToString, "", False)
            Else
                ' The tool calculation reads TUMinDPS_XEZT into dtMinDPS. Every other model fills
                ' objDS.TUMinDPS, and only the matching branch below reads each table.
                taMinDPS.FillBySingleDuctParameters(objDS.TUMinDPS, Settings.FloModel, CType(iteration.InletSizeCode, Short))
            End If
        Else
            If Settings.ModelType.Contains("SERIES") Then
                ' Metric series and parallel units are never filled. They end with an empty table
                ' and the "not supported" error.
                If Not Settings.IsMetric Then
                    'Cast for moment - check data type of sqlDB
                    taMinDPS.FillBySeriesParameters(objDS.TUMinDPS, Settings.ModelType, CType(iteration.UnitSizeCode, Short), CType(iteration.InletSizeCode, Short))
                End If
            ElseIf Settings.ModelType.Contains("PARALLEL") Then
                If Settings.IsMetric = False Then
                    taMinDPS.FillByParallelParameters(objDS.TUMinDPS, Settings.ModelType, Settings.FloModel, iteration.CasingSize, CType(iteration.InletSizeCode, Short), CDec(iteration.HWC_Rows))
                End If
            End If
        End If

        'Set min operating pressures - Min DPS table contains data
        If fUseToolCalc = False AndAlso objDS.TUMinDPS.Rows.Count > 0 Then
            ' Despite its name, this flag marks that either lookup produced a value. Only then is
            ' the result valid.
            fUsedToolCalc = True

            If iMaxPrimaryCFM > 0 Then
                iMinCFM = iMaxPrimaryCFM
                'Call with min and max point - problem cause when min value xEAT@50 is highlighted.
                'Use max value of 50)
                'FO-02759 "Low Comfort Warning" only occurs for Heat-Only models.
                'This kluge is retained in setting the minimum value for a small XEZT-S.
                Dim dbMinDPSColdInterp As Double = Math.Round(Interpolator.GetMinDPS_SingleInterp(iMinCFM, objDS.TUMinDPS), 2)
                ' The interpolated value is floored at 0.01. When iMaxPrimaryCFM is 0 or less, no
                ' interpolation runs and 0.01 is reported as valid.
                If dbMinDPSColdInterp < calcMinDPS_cold Then dbMinDPSColdInterp = calcMinDPS_cold
                structMinDPS_Cold = dbMinDPSColdInterp
            End If
        ElseIf fUseToolCalc = True AndAlso dtMinDPS.Rows.Count > 0 Then
            fUsedToolCalc = True

            ' A missing or zero KFactor, or zero CFM, yields -0.01 rather than a division by zero.
            Dim kFactor As Integer = Globals.SafeGetInt(dtMinDPS.Rows(0).Item("KFactor"), 0)
            If kFactor <> 0 AndAlso Globals.SafeGetInt(iMaxPrimaryCFM, 0) <> 0 Then
                'dPStot = (CFM / Kfactor)^2
                'Square the flow then divide by the square of k
                structMinDPS_Cold = CType(Math.Round(((iMaxPrimaryCFM / kFactor) ^ 2), 2), Double)
            Else
                structMinDPS_Cold = calcMinDPS_cold_Neg
            End If
        End If

        'Assign values to return structure
        If fUsedToolCalc Then
            result.MinOperatingPS_Cold = structMinDPS_Cold.ToString
            result.Valid = True
        Else
            ' Stored as 0 rather than a string, so CalculateAssyMinDPS later lifts it to 0.01.
            result.MinOperatingPS_Cold = 0
            result.Valid = False
            errMsg = "This combination not supported in FLO."
        End If

        If String.IsNullOrEmpty(errMsg) = False Then
            RecordError(CurrentIteration, errMsg)
            result.ErrorMessage = errMsg
        End If
    End Sub
#End Region

#Region "     Assembly Min and Max DPS and DPV  "

    Public Sub CalcAssemblyPressures(ByVal result As TUCalcResults)
        'Assembly Pressures
        Dim casingSize As String = CurrentIteration.CasingSize

        'Unit size may be stored in Casing Size for Dual Ducct Terminal
        Dim unitSize As String = Globals.SafeGet(CurrentIteration.UnitSize, "").Replace("x", "").Replace("E", "").Replace(" ", "")


        Dim hwDeltaPS As Decimal
        Dim hwDeltaPV As Decimal
        Dim hwDeltaPT As Decimal
        Dim maxAirFlow As Integer
        Dim airDeltaPS As Double = 0

        Dim minDPS_Hot As Decimal

        If Settings.IsDualDuctTerminal Then
            'use Cold for coil calc for now
            minDPS_Hot = CType(Globals.SafeGetDbl(result.MinOperatingPS_Cold, 0), Decimal)
        Else
            minDPS_Hot = CType(Globals.SafeGetDbl(result.MinOperatingPS_Cold, 0), Decimal)
        End If

        'Calculate Assembly Max CFM
        maxAirFlow = TUCalculator.CalculateAssyMaxCFM(New String() {Settings.PrimaryMaxAirflow, Settings.PrimaryMinAirflow, Settings.ReheatAirflow})

        'Calculate Assembly Min DPS - minimum air pressure is calculated
        If result.HWCalcResults IsNot Nothing AndAlso result.HWCalcResults.Count > 0 Then
            ' Only the first HW result's air pressure drop enters the assembly min DPS.
            airDeltaPS = CDbl(result.HWCalcResults.Item(0).APD)
        End If

        hwDeltaPS = CalculateAssyMinDPS(CStr(minDPS_Hot), CType(airDeltaPS, Decimal), Settings.SelectedCoil)
        ' Each part is rounded to 2 places away from zero, for example 0.125 becomes 0.13. dPT is
        ' the rounded sum of the already rounded parts.
        hwDeltaPS = Decimal.Round(hwDeltaPS, 2, MidpointRounding.AwayFromZero)

        'Calculate Assembly Min DPV
        Dim drDimension As DataRow = FindDimensionRow(casingSize, unitSize)
        hwDeltaPV = CalculateAssyMinDPV(drDimension, maxAirFlow, casingSize)
        hwDeltaPV = Decimal.Round(hwDeltaPV, 2, MidpointRounding.AwayFromZero)

        'Calculate Assembly dPT
        hwDeltaPT = Decimal.Round(hwDeltaPS + hwDeltaPV, 2, MidpointRounding.AwayFromZero)

        'Add results to ViewModel
        result.AssyDeltaPS = hwDeltaPS
        result.AssyDeltaPV = hwDeltaPV
        result.AssyDeltaPT = hwDeltaPT

        'New in 1.4.0 20111205
        If drDimension IsNot Nothing Then
            result.CasingHeight = Globals.SafeGetDbl(drDimension("CasingH"), 0)
            result.CasingWidth = Globals.SafeGetDbl(drDimension("CasingW"), 0)
            result.CasingLength = Globals.SafeGetDbl(drDimension("CasingL"), 0)
            result.DischDuctHeight = Globals.SafeGetDbl(drDimension("DischDuctH"), 0)
            result.DischDuctWidth = Globals.SafeGetDbl(drDimension("DischDuctW"), 0)
            If Globals.SafeGetDbl(drDimension("DischDuctDia"), 0) > 0 Then
                ' A nonzero discharge diameter replaces the width. The height keeps its
                ' rectangular value.
                result.DischDuctWidth = Globals.SafeGetDbl(drDimension("DischDuctDia"), 0)
            End If
            result.Weight = Globals.SafeGetInt(drDimension("Weight"), 0)
        End If
    End Sub

    Public Function FindDimensionRow(ByVal TableCaseSize As String, ByVal sUnitSize As String) As DataRow
        Dim drData As DataRow = Nothing

        ' TUDimensions is loaded from the database only when empty, so later calls reuse the
        ' filled table.
        If Settings.TUDataSet IsNot Nothing AndAlso Settings.TUDataSet.TUDimensions.Rows.Count = 0 Then
            Dim daMinDimensions As New CalsaVio.TUDataDataSetTableAdapters.TUDimensionsTableAdapter
            daMinDimensions.Fill(Settings.TUDataSet.TUDimensions)
        End If

        If Settings.TUDataSet IsNot Nothing AndAlso Settings.TUDataSet.TUDimensions.Rows.Count > 0 Then
            drData = GetItemDimensionRow(TableCaseSize, sUnitSize)
        End If
        Return drData
    End Function

    Public Function CalculateAssyMinDPS(ByVal MinDPS As String, ByVal AirPD As Decimal, ByVal Coil As String) As Decimal
        Dim decassyMinDPS As Decimal = New Decimal
        Dim decTerminalMinDPS As Decimal = New Decimal
        Dim decAirPD As Decimal = AirPD
        Dim sMsg As String

        ' An unparsable MinDPS leaves 0. Any negative value, such as the -0.01 default, is
        ' replaced by 0.01 below.
        Decimal.TryParse(MinDPS, decTerminalMinDPS)
        ' ERROR -Info from Terminal min DPS unset so prevent crash
        If decTerminalMinDPS < 0 Then
            decTerminalMinDPS = 0.01D
        End If

        Dim sb As New StringBuilder, msgInfo As String
        sb.Append("CALCULATING [AssyMinDPS], INPUTS (MinDPS=" & MinDPS & ", AirPD=" & AirPD & ", Coil=" & Coil & ", TerminalMinDPS=" & decTerminalMinDPS & ")" & vbCrLf)

        If Not String.IsNullOrEmpty(Settings.ModelType) Then
            If Settings.ModelType.Contains("SINGLE") OrElse Settings.ModelType.Contains("PARALLEL") OrElse Settings.ModelType.Contains("DUAL") Then
                'SINGLE AND PARALLEL Ducted Terminals - Min DPS from table
                'AssyMinDPS = MinDPS + AirPD
                If String.IsNullOrEmpty(Coil) OrElse Coil.ToUpper = "NONE" Then
                    decassyMinDPS = decTerminalMinDPS
                    msgInfo = "AssyMinDPS = TerminalDPS = " & decassyMinDPS
                Else
                    decassyMinDPS = decTerminalMinDPS + decAirPD
                    msgInfo = "AssyMinDPS = TerminalDPS + AirPD = " & decassyMinDPS
                End If
            Else
                decassyMinDPS = decTerminalMinDPS
                msgInfo = "AssyMinDPS = TerminalDPS = " & decassyMinDPS
            End If
        Else
            decassyMinDPS = decTerminalMinDPS
            msgInfo = "AssyMinDPS = TerminalDPS = " & decassyMinDPS
        End If

        'DEBUG logging
        sb.Append("CALCULATION RESULT [AssyMinDPS]: " & msgInfo & vbCrLf)
        ProgramTracer.TraceOut(sb.ToString)

        Return decassyMinDPS

    End Function

    Public Function CalculateAssyMinDPV(ByVal drDimension As DataRow, ByVal iMaxCFM As Integer, ByVal TableCaseSize As String) As Decimal
        Dim decassyMinDPV As Decimal = New Decimal

        'Where equivalent diameter is supplied, average velocity is AssyMaxCFM / Area
        'A1 = Pi(Dia/2)^2 / 144     ...equivalent diameter
        'Velocity1 = AssyMaxCFM / A1
        'dPv1 = (Velocity1 / 4005)^2

        Dim dPV1 As Double = 0
        Dim dPV2 As Double = 0
        Dim APD2 As Double = 0

        'DUCT 1 (Inlet) AND DUCT 2 (Discharge) VELOCITY PRESURE CACULATION
        Dim Velocity1, A1, Velocity2, A2, Dia As Double
        Dim sMsg As String

        'Log each step of calculation
        Dim sb As New StringBuilder
        sb.AppendLine("CALCULATING [AssyMinDPV], INPUTS (MaxCFM=" & iMaxCFM & ", CaseSize=" & TableCaseSize)

        'DUCT 1 (Inlet) VELOCITY PRESURE CACULATION

        'Get 'A1' duct area from input data row for given casesize and unitsize
        'If TUDimensions DataTable has rows
        If Settings.TUDataSet IsNot Nothing AndAlso Settings.TUDataSet.TUDimensions.Rows.Count > 0 Then
            'Find (one) duct area value
            A1 = GetInletDuctArea(drDimension, CurrentIteration)
            If A1 > 0 Then
                Velocity1 = iMaxCFM / A1
                ' Velocity pressure in in. wg from velocity in fpm for standard air. Example: 400
                ' CFM through an 8 in. round inlet gives A1 = 0.349 sq ft, Velocity1 = 1146 fpm
                ' and dPV1 = (1146 / 4005)^2 = 0.082.
                dPV1 = ((Velocity1 / 4005) ^ 2)
                sb.AppendLine("A1 = " & A1)
                sb.AppendLine("Velocity1 = MaxCFM / A1 = " & Velocity1)
                sb.AppendLine("dPV1 = (Velocity1 / 4005)^ 2 = " & dPV1)
            End If


            'DUCT 2 (Discharge) VELOCITY PRESURE CACULATION

            If String.IsNullOrEmpty(Settings.ModelType) OrElse String.IsNullOrEmpty(Settings.ZenrodorModel) Then
                'error if these variables are not set prior to call
                dPV2 = dPV1
                sb.AppendLine("dPV2 = dPV1")
            ElseIf Settings.FloModel = "XAFT" OrElse Settings.FloModel = "RF3" Then
                dPV2 = dPV1
                sb.AppendLine("dPV2 = dPV1")
            Else

                'SERIES DUCT SKIP SECTION
                If Settings.ModelType.Contains("SERIES") Then
                    ' Series units subtract nothing, so the assembly DPV equals the inlet velocity
                    ' pressure.
                    dPV2 = 0
                    sb.AppendLine("dPV2 = 0")
                Else


                    '20170620 change
                    ' discharge duct size can't smaller than header size , otherwise air duct friction pressure will be lower , bad result for diffuser search 
                    A2 = GetDisrchargeDuctArea(drDimension)

                    ' A missing dimension row gives A2 = 0, which leaves dPV2 at 0.
                    If A2 > 0 Then
                        Velocity2 = iMaxCFM / A2
                        dPV2 = ((Velocity2 / 4005) ^ 2)
                        sb.AppendLine("A2 = " & A2)
                        sb.AppendLine("Velocity2 = MaxCFM / A2 = " & Velocity2)
                        sb.AppendLine("dPV2 = (Velocity2 / 4005)^ 2 = " & dPV2)
                    End If

                End If
            End If
        End If

        ' The result is negative when the discharge velocity pressure exceeds the inlet's. It is 0
        ' when dPV2 was copied from dPV1, and 0 when TUDimensions is empty.
        decassyMinDPV = CType(dPV1 - dPV2, Decimal)

        'DEBUG - Logging of DPV calculations
        sb.AppendLine("CALCULATION RESULT [AssyMinDPV]: dPV1 - dPV2 = " & decassyMinDPV)
        ProgramTracer.TraceOut(sb.ToString)

        Return decassyMinDPV
    End Function

    Public Shared Function GetInletDuctArea(ByVal drDimension As DataRow, ByVal iteration As TUCalcIteration) As Double  '20170626 change, from private->public
        Dim dblInletDuctArea As Double = 0
        Dim Dia, DuctH, DuctW As Double
        Dia = 0 : DuctH = 0 : DuctW = 0

        Dim unitSize As String = iteration.UnitSize
        Dim inletSize As String = iteration.InletSize

        Dim fDiameterSpecified As Boolean = False

        ' ModelType and FloModel are read from the iteration, not Settings, because this method is
        ' shared.
        If iteration.ModelType.Contains("SINGLE") Then
            If iteration.FloModel = "XEZTA" OrElse iteration.FloModel = "XEZTS" Then
                'Get InletSize from corresponding DimensionsRow
                If drDimension IsNot Nothing Then
                    DuctH = Globals.SafeGetDbl(drDimension.Item("InletSizeHeight"), 0)
                    DuctW = Globals.SafeGetDbl(drDimension.Item("InletSize"), 0)
                End If
            Else
                'Else : all other models : use CurrentIteration.InletSize

                'For version of wf2000 the federal regulation for airflow through a round hole was used
                ' Area = pi * D^2/4 where D is diamter of circulare inlet size
                'This will keep backwards compatibility for values derive at a previous time of wf.

                If Not String.IsNullOrEmpty(inletSize) Then
                    If inletSize.Contains("x") Then
                        ' Only a lowercase "x" separates height from width.
                        Dim arr() As String = inletSize.Replace(" ", "").Split("x")
                        If arr.Length = 2 Then
                            DuctH = Globals.SafeGetDbl(arr(0), 0)
                            DuctW = Globals.SafeGetDbl(arr(1), 0)
                        End If
                    Else
                        fDiameterSpecified = True
                        ' A four-character inlet size has only its first two characters read as
                        ' the diameter.
                        If inletSize.Length = 4 Then
                            Dia = Globals.SafeGetDbl(inletSize.Substring(0, 2), 0)
                        Else
                            Dia = Globals.SafeGetDbl(inletSize, 0)
                        End If
                    End If
                End If
            End If
        Else
            'Other ModelTypes : use CurrentIteration.UnitSize OR CurrentIteration.InletSize
            If Not String.IsNullOrEmpty(inletSize) Then
                If inletSize.Contains("x") Then
                    Dim arr() As String = inletSize.Replace(" ", "").Split("x")
                    If arr.Length = 2 Then
                        DuctH = Globals.SafeGetDbl(arr(0), 0)
                        DuctW = Globals.SafeGetDbl(arr(1), 0)
                    End If
                Else
                    fDiameterSpecified = True
                    Dia = Globals.SafeGetDbl(inletSize, 0)
                End If
            End If
        End If

        ' A diameter that parses to 0 falls through to the rectangle formula with zero sides,
        ' giving area 0.
        If fDiameterSpecified = True AndAlso Dia > 0 Then
            dblInletDuctArea = Math.PI * ((Dia / 2) ^ 2) / 144
        Else
            ' Dimensions are in inches, and dividing by 144 gives square feet. Example: 12x8 gives
            ' 96 / 144 = 0.667 sq ft.
            dblInletDuctArea = (DuctH * DuctW) / 144
        End If

        Return dblInletDuctArea
    End Function

    Private Function GetItemDimensionRow(ByVal CaseSize As String, ByVal sUnitSize As String) As DataRow
        Dim drData As DataRow = Nothing

        'DimensionSearchSize is built from ModelCode, CasingSize (or InletSize) and CoilSize

        'Use composite variable for all outer input loops, can be casesize/unitSize or inletSize
        'So, use selected casesize -> get CoilSize for rowIndex -> if rowIndex != 0 then compute dimensionsearchsize = CaseSize + CoilSize

        If CurrentIteration IsNot Nothing Then

            Dim sb As New StringBuilder

            'Only add to filter when valued by Property
            sb.Append("[ModelCode] ='" & Settings.ZenrodorModel & "'")
            'SearchSize is unit size and casing size combined for a given applicated size
            'XEZT, S and L sizes
            'Default to inlet size or casing for safety
            If Settings.ModelType.Contains("SINGLE") Then
                sb.Append(" AND [SearchSize] ='" & CurrentIteration.InletSize & "'")
            ElseIf Settings.ModelType.Contains("SERIES") Then
                'XWCM series -> Use UnitSize
                sb.Append(" AND [CasingSize] ='" & sUnitSize & "'")
            ElseIf Settings.ModelType.Contains("PARALLEL") Then
                ' Parallel casing size is filtered as an integer, so a non-numeric size filters on
                ' "0".
                sb.Append(" AND [CasingSize] ='" & Globals.SafeGetInt(CaseSize, 0) & "'")
            ElseIf Settings.ModelType.Contains("DUAL") Then
                'Case size -> CasingSize except for DD00, where its SearchSize <- InletSize
                If Settings.ZenrodorModel = "DD00" Then
                    sb.Append(" AND [SearchSize] ='" & CurrentIteration.InletSize & "'")
                Else
                    sb.Append(" AND [CasingSize] ='" & CaseSize & "'")
                End If
            End If

            'Pick a match for all rows with matching models and casing or searchsize
            'Then pick from matching set, the match for unitSize = UnitSize (for series only)
            'i.e. only [CasingSize]

            Dim rowIndex As Integer = 0
            ' With the HW panel visible and 0 rows, no Coil filter is added. With the panel
            ' hidden, only rows with Coil = 0 match.
            If Settings.HWPanelVisibility = Visibility.Visible Then
                rowIndex = CurrentIteration.HWC_Rows
                If rowIndex > 0 Then
                    sb.Append(" AND [Coil] =" & rowIndex)
                End If
            Else
                'If HWC Visibility is Collapsed ie HW =0, then we can check if only one row is present
                'else select all possibilities
                ' if TablMinDimensions.Rows.count=2 only then we should be able to select the row we are looking for otherwise
                'It will return zero or several rows.
                'The try code also works under such conditions

                'This should only select a row if there is only one row present 
                sb.Append(" AND [Coil] =" & rowIndex)
            End If

            drData = UtilityFunctions.SafeGetRow(Settings.TUDataSet.TUDimensions, sb.ToString)
        End If

        Return drData
    End Function

    Public Shared Function GetDisrchargeDuctArea(ByVal dr As Object) As Double   '20170621 change, from private->public
        Dim retVal As Double = 0
        If (dr Is Nothing = False) Then

            ' If discharge duct dia is specified, use it for A calculation, else
            ' use discharge duct height and width for A calculation
            Dim Dia As Double = Globals.SafeGetDbl(dr("DischDuctDia"), 0)

            ' A discharge diameter takes precedence over height and width. A Nothing row gives
            ' area 0.
            If Dia > 0 Then
                retVal = Math.PI * ((Dia / 2) ^ 2) / 144
            Else
                Dim DuctH As Double = Globals.SafeGetDbl(dr("DischDuctH"), 0)
                Dim DuctW As Double = Globals.SafeGetDbl(dr("DischDuctW"), 0)
                retVal = (DuctH * DuctW) / 144
            End If
        End If
        Return retVal
    End Function
#End Region
#End Region 'Calculation Functions

End Class
