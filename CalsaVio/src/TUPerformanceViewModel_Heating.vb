' Drives the hot water heating coil panel: it chooses editable inputs for the selected method,
' loads coil row choices, runs the coil calculation under a time limit, copies results back, and
' derives coil entering air temperature and airflow from the terminal type. DoHW_Calculations
' finds the coil size with GetHWCoilSize and passes it through CalculateHWCPanelUsingTimeLimit to
' DoSelectedHWMethod. That method validates the inputs, refreshes CoilAirflow and hands an
' HWCalcInputs to HWCoilCalculations, storing the output in HWCalcResults.
' PopulateHWPanelFromCalcs writes one result back into the fields the method did not take as
' input. Slot 0 of FluidPD, AirPD, Nbr_Circuits and CoilCalcTimeout holds heating values, while
' the cooling panel writes slot 1 of FluidPD and Nbr_Circuits.
Imports GalaSoft.MvvmLight
Imports SpreadsheetGear
Imports SpreadsheetGear.Windows.Controls
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Input


Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo
    Implements IScheduleItem
    Implements ITerminalItem
    Implements IMessageReceiver

    ''' <summary>
    ''' All four method inputs are disabled and both hints cleared first; the matching branch then
    ''' enables one input and zeroes the outputs the calculation will fill.
    ''' </summary>
    Public Sub DisableHWPropertiesByMethod()
        MinLATEnabled = False
        HW_LFTEnabled = False
        HWCapacityEnabled = False
        WaterFlowEnabled = False
        HWMethodInfoMsg1 = ""
        HWMethodInfoMsg2 = ""
        If SelectedHWMethod.ToUpper = "GPM" Then
            MinLAT = 0
            HW_LFT = 0
            HWCapacity = 0
            WaterFlowEnabled = True
            ' A zero flow becomes 1 GPM; a flow the user typed is kept.
            If WaterFlow = 0 Then
                WaterFlow = 1  'assume 1
            End If
            HWMethodInfoMsg1 = "(Input GPM / Max GPM Limit)"
        End If
        If SelectedHWMethod.ToUpper = "LAT" Then
            HWMethodInfoMsg1 = "(Input Leaving Air Temp / Max GPM Limit)"
            WaterFlow = 0
            HW_LFT = 0
            HWCapacity = 0
            MinLATEnabled = True
            ' A default is set only when the field is empty or holds the 0 the other methods leave,
            ' so a value the user entered is kept. The default is one degree above the coil
            ' entering air temperature, e.g. 55.0 gives 56. With no coil EAT, the project EFT is used.
            If (MinLAT Is Nothing OrElse MinLAT = "" OrElse SafeGetDbl(MinLAT, 0) = 0) Then
                If Not String.IsNullOrEmpty(CoilEAT) Then
                    MinLAT = CDbl(CoilEAT) + 1
                Else
                    MinLAT = gCurrentProject.Defaults.EFT
                End If
            End If
        End If
        If SelectedHWMethod.ToUpper = "LWT" Then
            HWMethodInfoMsg1 = "(Input Leaving Water Temp / Max GPM Limit)"
            WaterFlow = 0
            MinLAT = 0
            HWCapacity = 0
            HW_LFTEnabled = True
            ' A zero leaving water temperature defaults to CoilEAT, or to the entering water
            ' temperature HW_EFT when CoilEAT is empty; a nonzero value is kept.
            If HW_LFT = 0 Then
                If Not String.IsNullOrEmpty(CoilEAT) Then
                    HW_LFT = CDbl(CoilEAT)   'for heating, assume approach temp
                Else
                    HW_LFT = HW_EFT
                End If
            End If
        End If

        ' The prefix test covers all MBH variants; MBH/WPD additionally sets slot 0 of FluidPD to
        ' the project's maximum fluid pressure drop and shows the pressure drop hint.
        If SelectedHWMethod.ToUpper.StartsWith("MBH") Then
            HWMethodInfoMsg1 = "(Input Coil Capacity MBH / Max GPM Limit)"
            WaterFlow = 0
            HW_LFT = 0
            MinLAT = 0
            HWCapacityEnabled = True
            If HWCapacity = 0 Then
                HWCapacity = 0.1  'assume value just over 0
            End If
            If SelectedHWMethod.ToUpper = "MBH/WPD" Then
                FluidPD(0) = gCurrentProject.Defaults.MaxFluidPD
                HWMethodInfoMsg1 = "(Input Coil Capacity MBH / Water PD Limit)"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the hot water row choices for the selected model through GetHWCRowsTable. As with the
    ''' cooling list, an empty table leaves the earlier list bound, and the first row is selected
    ''' when a view exists and nothing is current.
    ''' </summary>
    Private Sub PopulateHWCRows()
        Dim tbl As DataTable

        If IsValidViewSource(ModelsViewSource, True) Then
            tbl = GetHWCRowsTable(SafeGetInt(ModelsViewSource.View.CurrentItem("ID"), 0))
            If tbl.Rows.Count > 0 Then
                TU_HWCRowsViewSource.Source = tbl
            End If
            If TU_HWCRowsViewSource.View IsNot Nothing Then
                If TU_HWCRowsViewSource.View.CurrentItem Is Nothing Then
                    TU_HWCRowsViewSource.View.MoveCurrentToFirst()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Turns a limit in seconds into a TimeSpan, e.g. 30 gives 00:00:30, and runs the cooling coil
    ''' calculation with it; the hot water wrapper below does the same.
    ''' </summary>
    Private Sub CalculateCCoilPanelUsingTimeLimit(strSize As String, iTimeLimitSec As Integer)
        Dim timeout As TimeSpan = New TimeSpan(0,0,iTimeLimitSec)
        DoSelectedCCoilMethod(strSize, timeout)
    End Sub
    Private Sub CalculateHWCPanelUsingTimeLimit(strSize As String, iTimeLimitSec As Integer)
        Dim timeout As TimeSpan = New TimeSpan(0,0,iTimeLimitSec)
        DoSelectedHWMethod(strSize, timeout)
    End Sub

    ''' <summary>
    ''' Validates the panel, turns the selected method's input into its calculation input, and runs
    ''' HWCoilCalculations for the given coil size. Only the selected method's input is filled; the
    ''' other three stay 0 when passed to the calculation.
    ''' </summary>
    Public Function DoSelectedHWMethod(strSize As String, timeout As TimeSpan) As Boolean
        Dim bIsValid As Boolean = False

        Dim hwcCalcs As HWCoilCalculations
        Dim dblFluidFlow As Double = 0
        Dim dLWT As Decimal = 0
        Dim dLAT As Decimal = 0
        Dim dblMBH As Double = 0


        'If validation fails, then bail
        bIsValid = CheckRequiredFields()

        ' A False from CheckRequiredFields ends the call before any calculation.
        If Not bIsValid Then
            Return bIsValid
        End If

        ' An empty coil size, which GetHWCoilSize returns when no size can be found, ends the call
        ' with False.
        If String.IsNullOrEmpty(strSize) Then
            bIsValid = False
            Exit Function
        End If

        If SelectedHWMethod.ToUpper() = "GPM" Then
            If WaterFlow = 0 Then
                ' A zero flow is sent as 0.1 GPM, a value just above zero.
                dblFluidFlow = 0.1 'assume value just over 0
            Else
                dblFluidFlow = WaterFlow
            End If

        ElseIf SelectedHWMethod.ToUpper() = "LAT" Then
            dLAT = Convert.ToDecimal(MinLAT)

        ElseIf SelectedHWMethod.ToUpper() = "LWT" Then
            dLWT = HW_LFT

        ElseIf SelectedHWMethod.ToUpper.StartsWith("MBH") Then
            If IsHWCapacityKW Then
                ' Capacity entered in kW is converted to MBH for the calculation;
                ' PopulateHWPanelFromCalcs converts results back the other way.
                dblMBH = Convert_KWtoMBH(HWCapacity)
            Else
                dblMBH = HWCapacity
            End If
        Else
            Return False    'should never get here
        End If
        'set this here since its used both coils
        SetCoilAirflow()
        ' CoilAirflow was just refreshed from GetCoilAirflow; an unparsable or non-positive
        ' airflow stops the calculation.
        Dim airFlow As Integer
        Integer.TryParse(CoilAirflow, airFlow)
        If airFlow <= 0 Then
            bIsValid = False
            Return bIsValid
        End If

        Try

            Dim calcInputs As New HWCalcInputs
            calcInputs.FluidFlow = dblFluidFlow
            calcInputs.CoilLAT = dLAT
            calcInputs.LeavingFluidTemp = dLWT
            calcInputs.HWCapacity = dblMBH
            calcInputs.NumberOfRows = HW_NbrRows
            calcInputs.MaxAirflow = SafeGetInt(SelectedMaxAirFlow, 0)
            calcInputs.CoilAirflow = airFlow
            calcInputs.CoilEAT = CDec(SafeGetDbl(CoilEAT, 0))
            calcInputs.FluidType = SelectedFluidType
            calcInputs.EnteringFluidTemp = HW_EFT
            calcInputs.PctGlycol = PctGlycol
            calcInputs.MaxFluidFlow = gCurrentProject.Defaults.MaxFluidFlow
            calcInputs.MaxFluidPD = gCurrentProject.Defaults.MaxFluidPD
            calcInputs.ModelName = FloModel
            calcInputs.ModelType = ModelType
            calcInputs.CaseSize = strSize
            calcInputs.Altitude = ConvertIfNeeded(gCurrentProject.Defaults.Altitude, "AltitudeToImperial")
            ' Whether the calculation ran past this limit comes back in bExceededTimeout.
            calcInputs.TimeLimit = timeout
            calcInputs.IsHeating = True
            calcInputs.IsDebugMode = EnablePerfLogging
            hwcCalcs = New HWCoilCalculations(calcInputs)

            HWCalcResults = hwcCalcs.Calculate()
            ' The heating timeout flag goes into slot 0, and the calculator's message goes into
            ' WaterCoilStatusMessage.
            CoilCalcTimeout(0) = hwcCalcs.bExceededTimeout
            WaterCoilStatusMessage = hwcCalcs.CalculationMessage
            If HWCalcResults IsNot Nothing Then
                bIsValid = True
            End If

        Catch ex As Exception
            ' Failures inside the calculator are logged and reported through HandleException
            ' rather than rethrown.
            TraceOut("TUPerformanceViewModel DoSelectedWMethod, error in HWCalculations")
            HandleException(ex,False,True, "TUPerformanceViewModel DoSelectedWMethod, error in HWCalculations:  " & ex.Message)
            Return bIsValid
        End Try

        Return bIsValid
    End Function



    ''' <summary>
    ''' Runs the hot water calculation under the wait cursor, passing RowCalcTimeLimit on as the
    ''' limit in seconds, and puts back the previous cursor afterwards.
    ''' </summary>
    Public Function DoHW_Calculations() As Boolean
        Dim oldCursor As Cursor = Mouse.OverrideCursor
        Mouse.OverrideCursor = Cursors.Wait
        Dim bIsValid As Boolean = False

        ' HWCalcResults is replaced by an empty collection first, so a calculation that throws
        ' leaves it empty instead of holding an earlier run's results.
        HWCalcResults = New ObservableCollection(Of CoilCalcResults)
        Dim iRowTimeLimitMS As Integer = RowCalcTimeLimit

        Dim strSize As String = ""
        'get coil size - the size of the cabinate, determined during Cabinet Selection
        strSize = GetHWCoilSize()
        CalculateHWCPanelUsingTimeLimit(strSize, iRowTimeLimitMS)

        Mouse.OverrideCursor = oldCursor

        Return bIsValid
    End Function
    ''' <summary>
    ''' Copies one calculation result into the panel. Pressure drops, circuits, rows, connection
    ''' size and velocities are copied in every case, plus the values the selected method did not
    ''' take as input. When the result is Nothing, nothing is changed and False is returned.
    ''' </summary>
    Private Function PopulateHWPanelFromCalcs(hwcItem As CoilCalcResults) As Boolean
        Dim bIsValid As Boolean = False

        If hwcItem IsNot nothing then

            bIsValid = True

            AirPD(0) = hwcItem.APD
            FluidPD(0) = hwcItem.WPD
            Nbr_Circuits(0) = hwcItem.NbrCircuits.ToString()

            HW_NbrRows = hwcItem.NbrCoilRows.ToString
            Dim dblMBH As Double = 0

            ' Results arrive in MBH and are converted when the panel works in kW.
            If IsHWCapacityKW Then
                dblMBH = Convert_MBHtoKW(hwcItem.MBH)
            Else
                dblMBH = hwcItem.MBH
            End If
            ' Each branch fills the outputs of its method; e.g. GPM fills capacity, leaving air
            ' and leaving water temperatures, while LAT leaves the typed MinLAT alone.
            If SelectedHWMethod.ToUpper() = "GPM" Then 'WaterFlow entered so calc Capacity and EFT
                HWCapacity = dblMBH
                MinLAT = hwcItem.LAT
                HW_LFT = hwcItem.LWT
            End If

            If SelectedHWMethod.ToUpper() = "LAT" Then
                WaterFlow = hwcItem.FluidFlow
                HWCapacity = dblMBH
                HW_LFT = hwcItem.LWT
            End If

            If SelectedHWMethod.ToUpper() = "LWT" Then
                WaterFlow = hwcItem.FluidFlow
                HWCapacity = dblMBH
                MinLAT = hwcItem.LAT
            End If

            ' The MBH methods are matched here by exact name, unlike the prefix test elsewhere, so
            ' only MBH, MBH/GPM and MBH/WPD copy flow and temperatures.
            If SelectedHWMethod.ToUpper() = "MBH" Then
                WaterFlow = hwcItem.FluidFlow
                MinLAT = hwcItem.LAT
                HW_LFT = hwcItem.LWT
            End If
            If SelectedHWMethod.ToUpper() = "MBH/GPM" Then
                WaterFlow = hwcItem.FluidFlow
                MinLAT = hwcItem.LAT
                HW_LFT = hwcItem.LWT
            End If

            If SelectedHWMethod.ToUpper() = "MBH/WPD" Then
                WaterFlow = hwcItem.FluidFlow
                MinLAT = hwcItem.LAT
                HW_LFT = hwcItem.LWT
            End If

            ConnDiaWater = hwcItem.FluidConnDiameter
            AirFaceVelocity = hwcItem.AirFaceVelocity
            FluidTubeVelocity = hwcItem.FluidTubeVelocity

            ' Sound data is recomputed once the result values are written.
            RecalculateSoundData()
        End If

        Return bIsValid
    End Function

    ''' <summary>
    ''' Reads the Reheat flag of the model's heating coil row; having no row, or an unreadable flag,
    ''' gives False.
    ''' </summary>
    Private Function ModelSupportsReheat() As Boolean
        Dim bIsModelWithReheat As Boolean = False
        Dim HeatCoilRow As DataRow = GetHeatCoilRow()

        If HeatCoilRow IsNot Nothing Then
            bIsModelWithReheat = SafeGetBln(HeatCoilRow("Reheat"), False)
        End If

        Return bIsModelWithReheat
    End Function

    ''' <summary>
    ''' Returns the airflow through the heating coil by terminal type, testing SINGLE, PARALLEL,
    ''' SERIES and DUALDUCT in that order on the upper-cased ModelType; unknown or empty types give
    ''' 0. Single duct takes the larger of reheat and minimum airflow, e.g. 400 and 300 give 400,
    ''' and falls back to the maximum when both are 0. Parallel adds minimum and fan flow, e.g. 300
    ''' + 500 = 800. Series uses fan flow, and dual duct adds minimum and hot primary maximum.
    ''' </summary>
    Public Overloads Function GetCoilAirflow() As Integer
        Dim dOrig As Integer = 0
        If String.IsNullOrEmpty(ModelType) Then
            Return dOrig
        End If
        Dim strType As String = ModelType.ToUpper()
        If strType.Contains("SINGLE") Then
            dOrig = Math.Max(SafeGetInt(SelectedReheatAirFlow, 0), SafeGetInt(SelectedMinAirFlow, 0))
            If dOrig = 0 Then
                dOrig = SafeGetInt(SelectedMaxAirFlow, 0)
            End If
        ElseIf strType.Contains("PARALLEL") Then
            dOrig = (SafeGetInt(SelectedMinAirFlow, 0)) + SafeGetInt(FanFlow, 0)
        ElseIf strType.Contains("SERIES") Then
            dOrig = SafeGetInt(FanFlow, 0)
        ElseIf strType.Contains("DUALDUCT") Then
            dOrig = SafeGetInt(SelectedMinAirFlow, 0) + SafeGetInt(PriMaxAirflowHot, 0)
        End If

        Return dOrig
    End Function
    Private Sub SetCoilEAT()
        CoilEAT = GetCoilEAT.ToString()
    End Sub

    Private Sub SetCoilAirflow()
        CoilAirflow = GetCoilAirflow.ToString()
    End Sub

    ''' <summary>
    ''' Returns the mixed air temperature entering the heating coil, weighted by airflow and rounded
    ''' to one decimal. Empty primary or return air temperatures are first filled from defaults,
    ''' which writes those properties. Series units weight primary air by minimum over fan flow and
    ''' return air by the rest, e.g. minimum 300, fan 1000, PAT 55 and RAT 75 give 16.5 + 52.5 =
    ''' 69.0. Parallel units use minimum plus fan flow as the total, and dual duct weights cold and
    ''' hot primary temperatures by minimum and hot airflows. Single duct, or a zero total, gives
    ''' PAT.
    ''' </summary>
    Public Overloads Function GetCoilEAT() As Double
        If string.IsNullOrEmpty(PrimaryAirTemp) Then
            PrimaryAirTemp = GetDefaultColdPrimaryTemp()
        End If
        If String.IsNullOrEmpty(ReturnAirTemp) Then
            ReturnAirTemp = Convert.ToString(gCurrentProject.Defaults.ReturnAirTemp)
        End If
        Dim PAT As Double = SafeGetDbl(PrimaryAirTemp, 0)
        Dim RAT As Double = SafeGetDbl(ReturnAirTemp, 0)
        Dim MA As Integer = SafeGetInt(SelectedMinAirFlow, 0)
        Dim FF  As Integer = SafeGetInt(FanFlow, 0)
        Dim HA As Integer = SafeGetInt(PriMaxAirflowHot, 0)
        Dim SEAT As Double = PAT

        If String.IsNullOrEmpty(ModelType) Then
            Return PAT
        End If
        Dim strType As String = ModelType.ToUpper()
        If strType.Contains("SINGLE") Then
            SEAT = PAT
        ElseIf strType.Contains("SERIES") Then
            Dim calcPAT As Double
            Dim calcRAT As Double
            Dim PA As Integer = FF
            If PA > 0 Then
                ' The / operator yields a Double here, so the fractions are not truncated even
                ' though both airflows are Integers.
                calcPAT = (MA/PA)*PAT
                calcRAT = (PA - MA)/PA*RAT
                SEAT = calcPAT + calcRAT
            End If
        ElseIf strType.Contains("PARALLEL") Then
            Dim calcPAT As Double
            Dim calcRAT As Double

            Dim PA As Integer = MA + FF
            If PA > 0 Then
                calcPAT = (MA/PA)*PAT
                calcRAT = (PA - MA)/PA*RAT
                SEAT = calcPAT + calcRAT
            End If
        ElseIf strType.Contains("DUALDUCT") Then
            Dim PA As Integer = MA + HA
            If PA > 0 Then
                SEAT = (SafeGetDbl(PrimaryAirTemp, 0))*(MA/PA)
                SEAT += (SafeGetDbl(PrimaryAirTempHot, 0))*(HA/PA)
            End If
        End If

        SEAT = Math.Round(SEAT,1)

        Return SEAT
    End Function

    ''' <summary>
    ''' Returns the coil size used by the calculation, which is empty when no parameter rows are
    ''' loaded or no size is found. Dual duct and parallel units use the casing size, and series
    ''' units use the unit size. Single duct units look up hot water rows for this model code,
    ''' falling back to rows with no model code. The first row's InFieldName names a property of
    ''' this view model whose value must match exactly one row's InField; that row's OutField is the
    ''' size, and zero or several matches leave the size empty.
    ''' </summary>
    Private Function GetHWCoilSize() As String
        Dim CoilSize As String = String.Empty

        If Me.TUDataDataSet.TUPerfParamSelector.Rows.Count > 0 Then
            ' These tests on ModelType are case-sensitive, unlike GetCoilAirflow, which
            ' upper-cases it first.
            If IsDualDuctTerminal OrElse ModelType.Contains("PARALLEL") Then
                CoilSize = SelectedCasingSize
            ElseIf ModelType = "SINGLEDUCT" Then
                Dim strCriteriaCode As New Text.StringBuilder
                Dim strCriteriaNull As New Text.StringBuilder
                Dim tblCodeItems As DataTable
                Dim aryCoilCodes() As DataRow
                Dim strColName As String = String.Empty
                Dim strColValue As String = String.Empty

                strCriteriaNull.Append("([ModelCode] IS NULL OR [ModelCode] ='')")
                strCriteriaNull.Append(" AND ([PerfType] ='" & "HOT WATER" & "')")
                strCriteriaCode.Append("([ModelCode] ='" & FloModel & "')" & " AND ([PerfType] ='" & "HOT WATER" & "')")
                tblCodeItems = FilterAndCopyToTable(TUDataDataSet.TUPerfParamSelector, "", strCriteriaCode.ToString, "", False)
                If tblCodeItems.Rows.Count = 0 Then
                    tblCodeItems = FilterAndCopyToTable(TUDataDataSet.TUPerfParamSelector, "", strCriteriaNull.ToString, "", False)
                End If

                If tblCodeItems.Rows.Count > 0 Then
                    strColName = SafeGet(tblCodeItems.Rows(0)("InFieldName"), "")
                    strColValue = GetPropertyValue(Me, strColName)

                    aryCoilCodes = tblCodeItems.Select("[InField] ='" & strColValue & "'")

                    If aryCoilCodes.Length = 1 Then
                        CoilSize = SafeGet(aryCoilCodes(0)("OutField"), "")
                    End If
                End If


            ElseIf ModelType.Contains("SERIES") Then
                CoilSize = SelectedUnitSize

            End If
        End If
        Return CoilSize
    End Function


    ''' <summary>
    ''' After a row change, the primary and fan airflows are rederived and their bindings notified,
    ''' the save check is rerun, and sound data is cleared; the fan chart button follows
    ''' CanCreateChart.
    ''' </summary>
    Private Sub HWCoilRows_Changed()
        SetPrimaryAndFanAirFlows()

        RaisePropertyChanged("SelectedMinAirFlow")
        RaisePropertyChanged("SelectedMaxAirFlow")

        CanSaveItemToSchedule = CheckRequiredSaveFields()
        ClearSoundData()
        If CanCreateChart() Then
            FanChartButtonEnabled = True
        Else
            FanChartButtonEnabled = False
        End If
    End Sub

End Class
